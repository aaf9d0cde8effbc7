Imports System.Configuration
Imports System.Web

Namespace Cylaza.Mediware.CAS.Domain

    Public Class GenFunction

        ''' <summary>A request without a signed-in user goes to the sign-in page, which sends it back here.</summary>
        Public Sub CheckSession()
            Dim context = HttpContext.Current
            If context.Session("UserCode") Is Nothing Then
                context.Response.Redirect(ConfigurationManager.AppSettings("SignInUrl") & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
            End If
        End Sub

        Public Function ConvertToDate(text As String, ByRef value As Date, format As String) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Function GetClientIPAddress() As String
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
