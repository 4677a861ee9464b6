Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction

        ''' <summary>
        ''' A session with no UserCode counts as signed out, because CStr(Nothing) is "" just like
        ''' an empty code.
        ''' </summary>
        Public Sub CheckSession()
            Dim Context As HttpContext = HttpContext.Current
            If CStr(Context.Session("UserCode")) = "" Then
                ' The one-argument Redirect ends the response, so no code after CheckSession runs
                ' for that request. The raw URL, query string included, is encoded into ReturnUrl.
                Context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(Context.Request.RawUrl))
            End If
        End Sub

        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception, ByVal UserCode As String, ByVal PageName As String)
            Dim LogFile As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFile"))
            ' CreateDirectory does nothing if the folder already exists, so each call can safely
            ' ensure it.
            Directory.CreateDirectory(Path.GetDirectoryName(LogFile))
            ' Each entry holds the time, user, page and message, followed by ex.ToString(). A
            ' Nothing ex throws here.
            File.AppendAllText(LogFile, GetDateString(DateTime.Now, "yyyy-MM-dd HH:mm:ss") & " " & UserCode & " " & PageName & " " & Message & Environment.NewLine & ex.ToString() & Environment.NewLine)
        End Sub

        Public Function GetDateString(ByVal Value As Date, ByVal Format As String) As String
            ' Using the invariant culture keeps the separators fixed whatever the server's culture
            ' is.
            Return Value.ToString(Format, CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
