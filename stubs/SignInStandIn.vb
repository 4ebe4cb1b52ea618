''' <summary>
''' Stand-in for the hospital system's sign-in service, which is not part of this page. It signs in
''' without a password: it stores the user and hospital codes it is given (UserCode, HoCode) in
''' Session("UserCode") and Session("HoCode") and returns to ReturnUrl. Without a user code it shows a
''' form that asks for both. web.config maps it to SignIn.axd; GenFunction.CheckSession sends requests
''' without a session here through the SignInUrl setting.
''' </summary>
Public Class SignInStandIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim returnUrl As String = context.Request("ReturnUrl")
        If context.Request("UserCode") <> "" Then
            context.Session("UserCode") = context.Request("UserCode")
            context.Session("HoCode") = context.Request("HoCode")
            context.Response.Redirect(If(returnUrl = "", "~/", returnUrl))
        Else
            context.Response.ContentType = "text/html"
            context.Response.Write("<html><body><h1>Sign in (stand-in)</h1><form method=""get"">" &
                "<input type=""hidden"" name=""ReturnUrl"" value=""" & HttpUtility.HtmlAttributeEncode(returnUrl) & """/>" &
                "<p>User code <input name=""UserCode""/></p><p>Hospital code <input name=""HoCode""/></p>" &
                "<p><input type=""submit"" value=""Sign in""/></p></form></body></html>")
        End If
    End Sub

End Class
