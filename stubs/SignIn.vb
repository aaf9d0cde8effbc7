' Stand-in for the hospital system's sign-in, which this project does not hold. It only asks for the
' codes that the Pending Credit Settlement page reads from the session, with no password and no check.
Imports System.Web
Imports System.Web.SessionState

Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Private Const Form As String = "<!DOCTYPE html><html><head><title>Sign in</title></head><body>" &
        "<form method=""post""><p>User code <input name=""UserCode"" /></p><p>Hospital code <input name=""HoCode"" /></p>" &
        "<p><input type=""submit"" value=""Sign in"" /></p></form></body></html>"

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    ''' <summary>A posted user code signs in and goes back to ReturnUrl; anything else shows the form.</summary>
    Public Sub ProcessRequest(context As HttpContext) Implements IHttpHandler.ProcessRequest
        If context.Request.Form("UserCode") <> "" Then
            context.Session("UserCode") = context.Request.Form("UserCode")
            context.Session("HoCode") = context.Request.Form("HoCode")
            context.Response.Redirect(If(context.Request.QueryString("ReturnUrl"), "~/Collection/PendingCreditSettlement.aspx"))
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write(Form)
    End Sub

End Class
