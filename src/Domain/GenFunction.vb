Imports System.Configuration
Imports System.Globalization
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

        ''' <summary>Parses text exactly in format (invariant culture) into value; False when it does not fit.</summary>
        Public Function ConvertToDate(text As String, ByRef value As Date, format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        ''' <summary>The request's client: the first address in X-Forwarded-For, else the remote address.</summary>
        Public Function GetClientIPAddress() As String
            Dim request = HttpContext.Current.Request
            Dim forwarded = request.Headers("X-Forwarded-For")
            If forwarded <> "" Then Return forwarded.Split(","c)(0).Trim()
            Return request.UserHostAddress
        End Function

    End Class

End Namespace
