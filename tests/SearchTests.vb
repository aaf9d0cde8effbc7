Imports System.Net.Http
Imports System.Text
Imports Xunit

''' <summary>
''' Each test runs against a freshly reset site with a new signed-in Browser.
''' </summary>
<Collection("Site")>
Public Class SearchTests

    Private ReadOnly browser As New Browser

    Public Sub New(site As Site)
        site.Reset()
        browser.SignIn()
    End Sub

    <Fact>
    Public Sub SearchByAShortPatientNumberListsThatPatientsBillsWithABalanceAndLocksTheFilters()
        ' ab12 is padded to AB00000012, and only that patient's bills with a balance are listed.
        Assert.Equal({"B101", "B102"}, browser.Search(patientNo:="ab12"))

        Assert.Equal("AB00000012", browser.Tag("txtSearchPatientID")("value"))
        ' After a successful search every filter comes back disabled, so Clear is needed before
        ' another search.
        For Each box In {"txtSearchPatientID", "txtFDate", "txtTDate", "txtCustomer", "drpBIlltype", "txtBillNo"}
            Assert.True(browser.Tag(box).ContainsKey("disabled"), box)
        Next
    End Sub

    <Fact>
    Public Sub SearchByCustomerCodeListsThatCustomersBillsOfBothPatients()
        ' The list is ordered by bill date then bill number, so the other patient's B201 falls
        ' between B101 and B102.
        Assert.Equal({"B101", "B201", "B102"}, browser.Search(customer:="CU1"))
        Assert.Equal({"AB00000012", "AB00000034", "AB00000012"}, browser.Rows("grCreditData").Select(Function(cells) cells(1)))
    End Sub

    <Fact>
    Public Sub ClearEmptiesAndUnlocksTheFiltersAndTheList()
        browser.Search(patientNo:="ab12", fromDate:="01/11/2026")

        ' Clear fires through __doPostBack, so it is posted as the event target rather than
        ' clicked.
        browser.PostBack("btnClear")

        Assert.Empty(browser.Rows("grCreditData"))
        For Each box In {"txtSearchPatientID", "txtFDate", "txtTDate", "txtCustomer", "txtBillNo"}
            Assert.False(browser.Tag(box).ContainsKey("disabled"), box)
            Assert.Equal("", browser.Tag(box)("value"))
        Next
        Assert.False(browser.Tag("drpBIlltype").ContainsKey("disabled"))
    End Sub

    <Fact>
    Public Sub TheWebMethodConvertsAPatientNumber()
        Using client As New HttpClient
            ' The surrounding spaces are trimmed by PatientNumberConvert, as the reply shows.
            Dim request As New StringContent("{""ptno"":"" ab12 ""}", Encoding.UTF8, "application/json")
            ' No sign-in is made here: the page method is called with a plain HttpClient and a
            ' JSON body.
            Dim response = client.PostAsync(Site.Address & Browser.PagePath & "/PatientNumberConvert", request).Result
            ' ASP.NET wraps a page method's result in a "d" property.
            Assert.Equal("{""d"":""AB00000012""}", response.Content.ReadAsStringAsync().Result)
        End Using
    End Sub

    ''' <summary>
    ''' 31/11 is no real day, and 2026-12-01 does not fit the dd/MM/yyyy form. zz99 matches no bill
    ''' with a balance.
    ''' </summary>
    <Theory>
    <InlineData("", "", "", "Customer Or Patient Number Cannot Be Blank")>
    <InlineData("ab12", "31/11/2026", "", "Error in From Date")>
    <InlineData("ab12", "", "2026-12-01", "Error in To Date")>
    <InlineData("ab12", "02/12/2026", "01/12/2026", "From Date Cannot Be Greater Than To Date")>
    <InlineData("zz99", "", "", "No Data Found")>
    Public Sub ASearchThatCannotRunSaysWhy(patientNo As String, fromDate As String, toDate As String, message As String)
        Assert.Empty(browser.Search(patientNo:=patientNo, fromDate:=fromDate, toDate:=toDate))
        Assert.Equal({message}, browser.Messages())
    End Sub

    <Theory>
    <InlineData("06/11/2026", "", "ALL", "B201,B102")>
    <InlineData("", "20/11/2026", "ALL", "B101,B201")>
    <InlineData("20/11/2026", "20/11/2026", "ALL", "B201")>
    <InlineData("", "", "PBL", "B102")>
    Public Sub TheDateRangeAndTheBillTypeNarrowTheList(fromDate As String, toDate As String, billType As String, bills As String)
        Assert.Equal(bills.Split(","c), browser.Search(customer:="CU1", fromDate:=fromDate, toDate:=toDate, billType:=billType))
    End Sub

End Class
