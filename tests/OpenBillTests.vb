Imports Xunit

''' <summary>
''' Every test class in the "Site" collection shares the one Site fixture, and xUnit runs them one
''' after another, never in parallel.
''' </summary>
<Collection("Site")>
Public Class OpenBillTests

    Private ReadOnly browser As New Browser

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from site.Reset() and a
    ''' fresh sign-in.
    ''' </summary>
    Public Sub New(site As Site)
        site.Reset()
        browser.SignIn()
    End Sub

    Private Function Value(id As String) As String
        Return browser.Tag(id)("value")
    End Function

    <Fact>
    Public Sub EditOnTheSecondRowShowsThatRowsBillAndItsPatientsAdvances()
        Assert.Equal({"B101", "B201", "B102"}, browser.Search(customer:="CU1"))

        ' ctl02 names the first listed row, so ctl03 opens the second, B201.
        browser.ClickImage("grCreditData$ctl03$DietListingimgEdit")

        ' The bill's fields are copied into the read-only panel. Credit and balance are both 700
        ' because nothing has been collected on B201 yet.
        Assert.Equal({"Star Health", "AB00000034", "Binu Thomas", "15/11/2026", "15/12/2026", "AP88", "Discharge Bill", "20/11/2026", "B201", "700", "700"},
                     {"txtCustomerFetch", "txtPatNoFetch", "txtpatNamFetch", "txtApprovalPeriodFrom", "txtApprovalPeriodTo", "txtApprovalNo",
                      "txtBillTypFetch", "txtBIllDateFetch", "txtBillNoFetch", "txtCreditFetch", "txtBalanceFetch"}.Select(AddressOf Value))
        ' Only advances of the opened bill's patient, AB00000034, are listed here, not those of
        ' the other patient in the search.
        Assert.Equal({"16/11/2026 ADV3 OP advance 250"}, browser.Rows("grdDataAdvance").Select(Function(cells) String.Join(" ", cells).Trim()))
        Assert.Equal("grdTrans", browser.Tag("dgTransactData")("class"))
        ' With a bill open, the detail grid shows and the search bar is hidden.
        Assert.Equal("Display:none", browser.Tag("AppSearch")("style"))
        Assert.False(browser.Tag("btSave").ContainsKey("disabled"))
        Assert.NotNull(browser.Tag("btnCancel"))
        Assert.Equal("3", Value("hdnDecimal"))
    End Sub

    <Fact>
    Public Sub CancelGoesBackToTheListWithTheDetailPanelGone()
        browser.Search(customer:="CU1")
        browser.ClickImage("grCreditData$ctl03$DietListingimgEdit")

        browser.Click("btnCancel")

        Assert.Equal({"B101", "B201", "B102"}, browser.Rows("grCreditData").Select(Function(cells) cells(6)))
        Assert.False(browser.Tag("AppSearch").ContainsKey("style"))
        ' After Cancel the detail grid is not rendered at all, whereas on first load it is
        ' rendered with display:none.
        Assert.Null(browser.Tag("dgTransactData"))
        Assert.Null(browser.Tag("btSave"))
        Assert.Null(browser.Tag("btnCancel"))
    End Sub

    <Fact>
    Public Sub APatientWithNoAdvanceGetsTheMessageAndADisabledSave()
        browser.Search(patientNo:="cd56")

        browser.ClickImage("grCreditData$ctl02$DietListingimgEdit")

        ' The message is read from the ShowError script the server registered, and it comes alone.
        Assert.Equal({"No Advance Found For This Patient..."}, browser.Messages())
        Assert.Empty(browser.Rows("grdDataAdvance"))
        Assert.True(browser.Tag("btSave").ContainsKey("disabled"))
    End Sub

End Class
