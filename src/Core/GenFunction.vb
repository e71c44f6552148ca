Imports System.Configuration
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Functions the CRM pages share: the session check, client scripts and the log file.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Without a CRM session (no user code) the browser goes to the sign-in page, which
        ''' returns to this page.
        ''' </summary>
        Public Sub CheckCRMSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect("~/Login.aspx?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        ''' <summary>
        ''' Registers the script with the page's ScriptManager, so it runs after a full load and
        ''' after an UpdatePanel postback. Each script gets its own key and ends with ';' so that
        ''' scripts joined together stand alone. The ids written as '#ContentPlaceHolder1_' are
        ''' pointed at the placeholder's client id as it renders. Every caller hands over bare
        ''' script, so it always gets its script tags, whatever addScriptTags says.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
            Dim placeHolder As Control = page.Master.FindControl("ContentPlaceHolder1")
            script = script.Replace("#ContentPlaceHolder1_", "#" & placeHolder.ClientID & "_") & ";" & vbCrLf
            ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, True)
        End Sub

        ''' <summary>
        ''' Appends the message and the exception to the log file named by the LogFile setting.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal moduleName As String, ByVal userCode As String)
            Dim path As String = HttpContext.Current.Server.MapPath(ConfigurationManager.AppSettings("LogFile"))
            File.AppendAllText(path, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", DateTime.Now, moduleName, userCode, message, vbCrLf, ex))
        End Sub

    End Class

End Namespace
