Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

<Collection("Site")>
Public Class OpenPageTests

    Private ReadOnly browser As New Browser

    <Fact>
    Public Sub SignedOutUserIsSentToSignInAndBackToThePage()
        ' Browser does not follow redirects, so the 302 itself is visible.
        Dim response = browser.Open(Browser.PagePath)

        Assert.Equal(HttpStatusCode.Found, response.StatusCode)
        ' HttpUtility.UrlEncode writes lower-case hex escapes and WebUtility upper-case ones,
        ' hence ignoreCase.
        Assert.Equal("/SignIn.aspx?ReturnUrl=" & WebUtility.UrlEncode(Browser.PagePath), response.Headers.Location.OriginalString, ignoreCase:=True)
        browser.SignIn()
        Assert.Contains("Pending Credit Settlement", browser.Html)
    End Sub

    <Fact>
    Public Sub SignedInUserGetsTheSearchBarWithTheDetailPanelHidden()
        browser.SignIn()

        ' This takes the text from the AppSearch div up to its first row's end, with tags and
        ' spacing collapsed.
        Dim searchRow = Words(Between(browser.Html, "<div id=""AppSearch""", "</tr>"))
        Assert.Equal("Patient # From To Customer Bill Type All Discharge Bill OP Receipt OP Consolidate Pharmacy Billing Lab And General Billing Bill No Clear", searchRow)
        Assert.NotNull(browser.Tag("btnSearch"))
        ' Before any bill is opened, the detail panel is rendered but hidden.
        Assert.Equal("Display:none", browser.Tag("dgTransactData")("style"))
        Assert.Null(browser.Tag("btSave"))
        Assert.Null(browser.Tag("btnCancel"))
    End Sub

    Private Shared Function Between(html As String, start As String, [end] As String) As String
        Dim from = html.IndexOf(start)
        ' Both markers must be present; a missing one makes Substring throw.
        Return html.Substring(from, html.IndexOf([end], from) - from)
    End Function

    Private Shared Function Words(html As String) As String
        ' Tags become spaces so that neighbouring words do not merge, and decoding comes before
        ' the split so that &nbsp; ends up as ChrW(160) and is split out.
        Return String.Join(" ", WebUtility.HtmlDecode(Regex.Replace(html, "<[^>]*>", " ")).Split({" "c, ChrW(160), vbCr, vbLf, vbTab}, StringSplitOptions.RemoveEmptyEntries))
    End Function

End Class
