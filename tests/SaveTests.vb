Imports Xunit

<Collection("Site")>
Public Class SaveTests

    ''' <summary>
    ''' This field is kept for reading and changing the database directly.
    ''' </summary>
    Private ReadOnly site As Site
    Private ReadOnly browser As New Browser

    Public Sub New(site As Site)
        Me.site = site
        site.Reset()
        browser.SignIn()
        ' Each test starts with ab12's bills listed: B101 in row 2 and B102 in row 3.
        browser.Search(patientNo:="ab12")
    End Sub

    ''' <summary>Opens the listed bill in this grid row (2 for the first), fills the panel and presses Save.</summary>
    Private Sub Save(row As Integer, collection As String, tickedAdvances As String,
                     Optional discount As String = "", Optional authority As String = "", Optional category As String = "")
        ' The row is pasted after "ctl0", so only rows 2 to 9 can be addressed.
        browser.ClickImage($"grCreditData$ctl0{row}$DietListingimgEdit")
        browser.Fields("txtCollectionFetch") = collection
        browser.Fields("txtDiscountFetch") = discount
        browser.Fields("txtDiscAuthority") = authority
        ' Authority and category each fill both the visible box and its hidden twin, as customer
        ' does in Search.
        browser.Fields("hdnDiscAuth") = authority
        browser.Fields("txtDisccatg") = category
        browser.Fields("hdnDiscctg") = category
        ' Each character is a grid row: "23" ticks the first two advances (ctl02, ctl03), "2" only
        ' the first, and "" none.
        For Each advanceRow In tickedAdvances
            browser.Fields($"grdDataAdvance$ctl0{advanceRow}$chkSelectAdvance") = "on"
        Next
        browser.Click("btSave")
    End Sub

    <Fact>
    Public Sub ACollectionIsTakenFromTheTickedAdvancesInOrderAndLowersTheBalance()
        ' This collects 500 on B101, whose balance is 800, from the first two advances.
        Save(2, "500", "23")

        Assert.Equal({"Updation Over."}, browser.Messages())
        ' The first advance gives its whole 300 and the second only the remaining 200, so advances
        ' are drawn in tick order.
        Assert.Equal({"1 300", "2 200"}, site.Sql("SELECT ARSLNO || ' ' || oac_Amt FROM ADVANCE_ALLOCATION ORDER BY ARSLNO").Rows.Cast(Of DataRow)().Select(Function(r) r(0)))
        Dim settlement = site.Sql("SELECT * FROM CREDIT_SETTLEMENT").Rows.Cast(Of DataRow)().Single()
        ' This is the April-to-March rule that GetFinancialYear applies.
        Dim firstYear = If(Date.Today.Month >= 4, Date.Today.Year, Date.Today.Year - 1)
        Assert.Equal({"440", "300", "500", "U01", "H01", $"{firstYear}-{firstYear + 1}", "127.0.0.1", "1", "AB00000012"},
                     {"rcn_acAmt", "rcn_PendingAmt", "rcn_advsettled", "rcn_UserCode", "MultiHospitalCode", "rcn_Finyr", "rpc_Machine", "ModuleSlno", "ptNo"}.
                     Select(Function(column) Convert.ToString(settlement(column))))

        Assert.Equal({"B101", "B102"}, browser.Search(patientNo:="AB00000012"))
        ' Cell 8 is the balance, now 800 − 500 = 300.
        Assert.Equal("300.00", browser.Rows("grCreditData")(0)(8))
        browser.ClickImage("grCreditData$ctl02$DietListingimgEdit")
        ' Once the allocations are subtracted, only ADV2 is left, with 200.
        Assert.Equal({"15/10/2026 ADV2 OP advance 200"}, browser.Rows("grdDataAdvance").Select(Function(cells) String.Join(" ", cells).Trim()))
    End Sub

    ''' <summary>A write that fails, and a collection above what a partly settled bill still owes.</summary>
    <Theory>
    <InlineData("CREATE TRIGGER RefuseAllocation BEFORE INSERT ON ADVANCE_ALLOCATION BEGIN SELECT RAISE(ABORT, 'refused'); END", 800, "Can Not Update...")>
    <InlineData("UPDATE CREDIT_BILL SET BALANCE = 300 WHERE BILL_SLNO = 1", 300, "Entered Amount Is Greater Than The Credit Amount")>
    Public Sub ASaveRefusedAfterTheAdvanceChecksKeepsNothingAndSaysWhy(setup As String, balance As Integer, message As String)
        ' Either a trigger rejects every allocation insert, so the write fails after the balance
        ' update and the settlement row, or the bill is already down to 300 before saving.
        site.Sql(setup)

        Save(2, "500", "23")

        Assert.Equal({message}, browser.Messages())
        Assert.Equal(0L, site.Sql("SELECT COUNT(*) FROM CREDIT_SETTLEMENT").Rows(0)(0))
        ' The balance is still 800 after the trigger case, so the earlier UPDATE was rolled back,
        ' and still the set-up 300 in the other case.
        Assert.Equal(CDec(balance), site.Sql("SELECT BALANCE FROM CREDIT_BILL WHERE BILL_SLNO = 1").Rows(0)(0))
    End Sub

    ''' <summary>
    ''' Row 3 is B102 with balance 500, so 600 is too much. One ticked advance gives 300, below 350.
    ''' A discount needs both an authority and a category.
    ''' </summary>
    <Theory>
    <InlineData(2, "500", "", "", "", "", "Please Select The Advance.")>
    <InlineData(2, "", "23", "", "", "", "Collection Amount Not Entered")>
    <InlineData(2, "350", "2", "", "", "", "Entered Amount Is Greater Than The Advance")>
    <InlineData(3, "600", "23", "", "", "", "Entered Amount Is Greater Than The Credit Amount")>
    <InlineData(2, "500", "23", "10", "", "DC1", "Please Select The Discount Authority")>
    <InlineData(2, "500", "23", "10", "DA1", "", "Please Select The Discount Category")>
    Public Sub ASaveThatCannotGoThroughSaysWhyAndKeepsNothing(row As Integer, collection As String, tickedAdvances As String,
                                                            discount As String, authority As String, category As String, message As String)
        Save(row, collection, tickedAdvances, discount, authority, category)

        Assert.Equal({message}, browser.Messages())
        ' Save stays enabled so that the entry can be corrected and sent again.
        Assert.False(browser.Tag("btSave").ContainsKey("disabled"))
        Assert.Equal(0L, site.Sql("SELECT (SELECT COUNT(*) FROM CREDIT_SETTLEMENT) + (SELECT COUNT(*) FROM ADVANCE_ALLOCATION)").Rows(0)(0))
        ' Both listed bills keep their starting balances.
        Assert.Equal({"800", "500"}, site.Sql("SELECT BALANCE FROM CREDIT_BILL WHERE BILL_SLNO IN (1, 2) ORDER BY BILL_SLNO").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()))
    End Sub

End Class
