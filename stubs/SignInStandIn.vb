' Stand-in for the program's sign-in page (Login.aspx), which belongs to the wider program and is not here.
' It takes the session's fields from the query string, stores them and sends the browser back to ReturnUrl.
Public Class SignInStandIn
    Implements IHttpHandler, SessionState.IRequiresSessionState

    Private Shared ReadOnly Fields() As String = {"UserCode", "UserName", "HoCode", "DoCode"}

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal Context As HttpContext) Implements IHttpHandler.ProcessRequest
        If CStr(Context.Request.QueryString("UserCode")) = "" Then
            Context.Response.StatusCode = 400
            Context.Response.Write("Sign in with the query string fields " & String.Join(", ", Fields) & " and ReturnUrl.")
            Return
        End If
        For Each Field As String In Fields
            Context.Session(Field) = Context.Request.QueryString(Field)
        Next
        Context.Response.Redirect(If(Context.Request.QueryString("ReturnUrl"), "~/"), False)
    End Sub
End Class
