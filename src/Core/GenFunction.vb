Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Helpers the pages share: the sign-in check, client scripts, the log file and date parsing.
    ''' </summary>
    Public Class GenFunction

        Private Shared ReadOnly logLock As New Object

        ''' <summary>
        ''' A request with no user in the session is sent to the page named by the SignInUrl setting,
        ''' with its own address as ReturnUrl. The redirect ends the request.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If Convert.ToString(context.Session("UserCode")) = "" Then
                context.Response.Redirect(VirtualPathUtility.ToAbsolute(ConfigurationManager.AppSettings("SignInUrl")) & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>
        ''' Runs the script in the browser once the response has loaded. It goes through the
        ''' ScriptManager, so it runs after full and partial postbacks alike, and each call gets its
        ''' own key, so several scripts of one request all run in the order they were registered. The
        ''' flag its callers pass changes nothing: both kinds of call need the ScriptManager.
        ''' </summary>
        Public Sub RunScript(ByVal page As System.Web.UI.Page, ByVal script As String, ByVal inUpdatePanel As Boolean)
            System.Web.UI.ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        ''' <summary>
        ''' Appends a line to the log file named by the LogFile setting, relative to the site root.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal moduleName As String, ByVal formName As String, ByVal ex As Exception)
            Dim line As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message
            If moduleName <> "" Or formName <> "" Then
                line = line & " [" & moduleName & " " & formName & "]"
            End If
            If Not IsNothing(ex) Then
                line = line & " " & ex.ToString()
            End If
            SyncLock logLock
                File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFile")), line & Environment.NewLine)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Parses text written in exactly the given format, such as "dd/MM/yyyy hh:mm tt". Returns
        ''' False, and leaves the date at Date.MinValue, when it does not match.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, result)
        End Function

    End Class

End Namespace
