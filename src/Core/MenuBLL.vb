Namespace Cylaza.Mediware.CAS.Core
    Public Class MenuBLL

        ''' <summary>The menu items of a module that the user holds rights to at the hospital, ordered by group and item.</summary>
        Public Function GetUserMenuData(ByVal HoCode As String, ByVal UserCode As String, ByVal UserName As String, ByVal ModuleCode As String, ByVal AppType As String, ByVal MenuType As String) As DataTable
            Return DataHelper.GetTable("SELECT g.menugroupid, g.menugroup, m.menuid, m.menuname, m.menuurl FROM usermenurights r" &
                                       " JOIN menu m ON m.menuid = r.menuid JOIN menugroup g ON g.menugroupid = m.menugroupid" &
                                       " WHERE r.hocode = @p0 AND r.usercode = @p1 AND m.module = @p2 AND m.apptype = @p3 AND m.menutype = @p4" &
                                       " ORDER BY g.menugroupid, m.menuid", HoCode, UserCode, ModuleCode, AppType, MenuType)
        End Function
    End Class
End Namespace
