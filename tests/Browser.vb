Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions

''' <summary>
''' A browser's part against the page: it keeps the cookies, and a postback sends every enabled field of
''' the last page with its value, as changed in Fields, and what the clicked control adds.
''' </summary>
Public Class Browser

    Public Const PagePath As String = "/Collection/PendingCreditSettlement.aspx"
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False}) With {.BaseAddress = New Uri(Site.Address)}
    Public Property Html As String
    Public Property Fields As Dictionary(Of String, String)

    Public Function Open(path As String) As HttpResponseMessage
        Dim response = client.GetAsync(path).Result
        Load(response)
        Return response
    End Function

    ''' <summary>Opens the page signed out, signs in where it is sent, and follows the way back.</summary>
    Public Sub SignIn()
        Dim signInUrl = Open(PagePath).Headers.Location.OriginalString
        Dim form As New FormUrlEncodedContent({Pair("UserCode", "U01"), Pair("HoCode", "H01")})
        Open(client.PostAsync(signInUrl, form).Result.Headers.Location.OriginalString)
    End Sub

    ''' <summary>Fills the search bar as given and presses Search; the bill numbers listed.</summary>
    Public Function Search(Optional patientNo As String = "", Optional customer As String = "", Optional fromDate As String = "",
                           Optional toDate As String = "", Optional billType As String = "ALL") As String()
        Fields("txtSearchPatientID") = patientNo
        Fields("txtCustomer") = customer
        Fields("hidCustName") = customer
        Fields("txtFDate") = fromDate
        Fields("txtTDate") = toDate
        Fields("drpBIlltype") = billType
        PostBack("btnSearch")
        Return Rows("grCreditData").Select(Function(cells) cells(6)).ToArray()
    End Function

    ''' <summary>What __doPostBack(target, '') sends: a button of type "button".</summary>
    Public Sub PostBack(target As String)
        Fields("__EVENTTARGET") = target
        Post()
    End Sub

    ''' <summary>A submit button adds its name and value, an image button the point clicked.</summary>
    Public Sub Click(name As String)
        Post(Pair(name, Tag(name)("value")))
    End Sub

    Public Sub ClickImage(name As String)
        Post(Pair(name & ".x", "5"), Pair(name & ".y", "5"))
    End Sub

    Private Sub Post(ParamArray extra() As KeyValuePair(Of String, String))
        Load(client.PostAsync(PagePath, New FormUrlEncodedContent(Fields.Concat(extra))).Result)
    End Sub

    Private Sub Load(response As HttpResponseMessage)
        Html = response.Content.ReadAsStringAsync().Result
        Fields = New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim a = Attributes(input.Value)
            Dim type = If(a.ContainsKey("type"), a("type"), "text")
            If a.ContainsKey("disabled") OrElse {"submit", "button", "image"}.Contains(type) OrElse
               (type = "checkbox" AndAlso Not a.ContainsKey("checked")) Then Continue For
            Fields(a("name")) = If(a.ContainsKey("value"), a("value"), If(type = "checkbox", "on", ""))
        Next
        For Each list As Match In Regex.Matches(Html, "<select\b([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim a = Attributes(list.Groups(1).Value)
            If a.ContainsKey("disabled") Then Continue For
            Dim options = Regex.Matches(list.Groups(2).Value, "<option\b[^>]*>").Cast(Of Match)().Select(Function(o) Attributes(o.Value))
            Fields(a("name")) = If(options.FirstOrDefault(Function(o) o.ContainsKey("selected")), options.First())("value")
        Next
    End Sub

    ''' <summary>The attributes of the element with this id (or name), or Nothing when it is not rendered.</summary>
    Public Function Tag(id As String) As Dictionary(Of String, String)
        Dim found = Regex.Match(Html, "<\w+\b[^>]*\b(id|name)=""" & Regex.Escape(id) & """[^>]*>")
        Return If(found.Success, Attributes(found.Value), Nothing)
    End Function

    ''' <summary>The ShowError calls the server registered in the last page.</summary>
    Public Function Messages() As List(Of String)
        Return Regex.Matches(Html, "ShowError\('\w+','((?:[^'\\]|\\.)*)'\)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    ''' <summary>The text of each data row's cells in the grid with this id.</summary>
    Public Function Rows(gridId As String) As List(Of String())
        Dim grid = Regex.Match(Html, "<table[^>]*id=""" & gridId & """.*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(grid, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().
            Select(Function(row) Regex.Matches(row.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().
                Select(Function(cell) WebUtility.HtmlDecode(Regex.Replace(cell.Groups(1).Value, "<[^>]*>", "")).Trim()).ToArray()).
            Where(Function(cells) cells.Length > 0).ToList()
    End Function

    Private Shared Function Attributes(tag As String) As Dictionary(Of String, String)
        Return Regex.Matches(tag, "([\w-]+)=""([^""]*)""").Cast(Of Match)().
            ToDictionary(Function(m) m.Groups(1).Value.ToLower(), Function(m) WebUtility.HtmlDecode(m.Groups(2).Value))
    End Function

    Private Shared Function Pair(name As String, value As String) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(name, value)
    End Function

End Class
