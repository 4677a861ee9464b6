Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Declares no members, so instances carry no state or behaviour.
    ''' </summary>
    Public Class MandatoryPageParameterSettingBLL
    End Class
End Namespace
