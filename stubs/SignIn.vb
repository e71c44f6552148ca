Imports System.Web
Imports System.Web.SessionState

''' <summary>
''' Stand-in for the CRM's sign-in page, which is not part of this code: it takes a user code,
''' opens the CRM session with it (Session("UserCode")) and returns to the page it came from.
''' </summary>
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        If context.Request.HttpMethod = "POST" AndAlso context.Request.Form("UserCode") <> "" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "~/CRM/CRMBusinessHours.aspx"))
        Else
            context.Response.ContentType = "text/html"
            context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body><form method=""post"">" &
                "User code: <input name=""UserCode"" /> <input type=""submit"" value=""Sign in"" /></form></body></html>")
        End If
    End Sub

End Class
