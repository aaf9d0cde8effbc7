' Lists bills whose credit is still pending for a customer or patient, then settles a chosen bill
' by drawing on the patient's outpatient advances. The search handler checks the criteria, fills
' the bill grid and locks the search fields. A grid row command then re-queries that one bill,
' fills the read-only detail fields and the advance grid, and swaps the search panels for the
' detail panel. Save re-reads the bill, spreads the collection amount over the checked advances,
' validates it, and sends one CollectionCreditDto to UpdateCreditCollectionCustomer. Cancel
' restores the panels and reruns the search with the criteria still in the boxes.
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.Services.WebService
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class Collection_PendingCreditSettlement
    Inherits System.Web.UI.Page

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents updateProgress1 As Global.System.Web.UI.UpdateProgress
    Protected WithEvents divPatientTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtSearchPatientID As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtFDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtTDate As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtCustomer As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hidCustName As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents drpBIlltype As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txtBillNo As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents btnSearch As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents btnClear As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents AppSearch As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents grCreditData As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents DivGrdData As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents txtCustomerFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtPatNoFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtpatNamFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtApprovalPeriodFrom As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtApprovalPeriodTo As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtApprovalNo As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtBillTypFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtBIllDateFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtBillNoFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtCreditFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtBalanceFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hdnBalance As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtCollectionFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtDiscountFetch As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents txtDiscAuthority As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hdnDiscAuth As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents txtDisccatg As Global.System.Web.UI.HtmlControls.HtmlInputText
    Protected WithEvents hdnDiscctg As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents grdDataAdvance As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents dgTransactData As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btSave As Global.System.Web.UI.HtmlControls.HtmlInputSubmit
    Protected WithEvents btnCancel As Global.System.Web.UI.HtmlControls.HtmlInputSubmit
    Protected WithEvents hdnDecimal As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnSaleTaxAmt As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdncessAmt As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnBillNoBmc As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divFooterTools As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Page fields live for one request only, because a new page instance handles each postback;
    ''' every handler that needs the dates parses them again from the text boxes.
    ''' </summary>
    Private _genFun As New GenFunction
    Dim _ptNo, patName As String
    Private _dt As DataTable
    Dim _CollectionBLL As New CollectionBLL
    ''' <summary>
    ''' Initialized to Nothing, which for Date is Date.MinValue; an empty date box leaves that
    ''' value, and it is passed to the query as is.
    ''' </summary>
    Dim FromDate As Date = Nothing
    Dim ToDate As Date = Nothing
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs before anything else on every request, postbacks included.
        _genFun.CheckSession()

        ' Refreshed on every request so the hospital's decimal setting is always present in the
        ' page's hidden field.
        hdnDecimal.Value = CStr(New IndentBLL().GetHospitalSettings().HospitalDecimal)

        If Not IsPostBack Then

            ' On first load only the search area shows; the detail panel, footer and Save/Cancel
            ' buttons appear once a bill is picked in the grid.
            dgTransactData.Attributes.Add("Style", "Display:none")
            divFooterTools.Visible = False

            btSave.Visible = False
            btnCancel.Visible = False


        End If
    End Sub

    ''' <summary>
    ''' Validates the criteria, loads the pending-credit grid and locks the search inputs until
    ''' Clear is pressed.
    ''' </summary>
    Protected Sub btnSearch_ServerClick(sender As Object, e As EventArgs) Handles btnSearch.ServerClick

        ' Any detail panel left from an earlier selection is hidden before the new search runs.
        dgTransactData.Attributes.Add("Style", "Display:none")
        divFooterTools.Visible = False
        ' At least one of customer or patient number is required; dates, bill type and bill number
        ' only narrow the search.
        If txtCustomer.Value = "" And txtSearchPatientID.Value = "" Then
            RunScript("ShowError('Warning','Customer Or Patient Number Cannot Be Blank');")
            txtSearchPatientID.Focus()
            Exit Sub
        End If

        If txtSearchPatientID.Value <> "" Then
            Dim _PatientBll As New PatientBLL
            ' The typed value is replaced by the converted patient number, so the query and the
            ' later row lookup both use the converted form.
            txtSearchPatientID.Value = _PatientBll.PatientNumberConvert(txtSearchPatientID.Value)
        End If

        If txtFDate.Value <> "" Then
            ' Dates must match dd/MM/yyyy; on a parse failure the handler stops with a warning and
            ' focuses the bad box.
            If _genFun.ConvertToDate(txtFDate.Value, FromDate, "dd/MM/yyyy") = False Then
                RunScript("ShowError('Warning','Error in From Date');")
                txtFDate.Focus()
                Exit Sub
            End If
        End If

        If txtTDate.Value <> "" Then
            If _genFun.ConvertToDate(txtTDate.Value, ToDate, "dd/MM/yyyy") = False Then
                RunScript("ShowError('Warning','Error in To Date');")
                txtTDate.Focus()
                Exit Sub
            End If
        End If

        ' Both dates have already passed the checks above, so this only enforces the order; for
        ' example 10/05/2024 to 01/05/2024 is rejected.
        If txtFDate.Value <> "" And txtTDate.Value <> "" Then
            If _genFun.ConvertToDate(txtFDate.Value, FromDate, "dd/MM/yyyy") = True And _genFun.ConvertToDate(txtTDate.Value, ToDate, "dd/MM/yyyy") = True Then
                If FromDate > ToDate Then
                    RunScript("ShowError('Warning','From Date Cannot Be Greater Than To Date');")
                    Exit Sub
                End If
            End If
        End If
        Try
            ' The customer criterion comes from the hidden hidCustName field, not from the visible
            ' customer text.
            _dt = _CollectionBLL.GetPendingCreditSettlements(hidCustName.Value, FromDate, ToDate, txtSearchPatientID.Value, drpBIlltype.SelectedValue, txtBillNo.Value)

            If Not IsNothing(_dt) AndAlso _dt.Rows.Count > 0 Then
                _ptNo = IIf(IsDBNull(_dt.Rows(0)("pt_no")), "", _dt.Rows(0)("pt_no"))
                patName = IIf(IsDBNull(_dt.Rows(0)("PTC_PTNAME")), "", _dt.Rows(0)("PTC_PTNAME"))

                grCreditData.DataSource = _dt
                grCreditData.DataBind()


                ' Locking the criteria keeps the grid and the inputs in step until btnClear
                ' unlocks them.
                txtCustomer.Disabled = True
                txtBillNo.Disabled = True
                txtFDate.Disabled = True
                txtTDate.Disabled = True
                txtSearchPatientID.Disabled = True
                drpBIlltype.Enabled = False
            Else
                ' Binding Nothing empties any grid left from an earlier search.
                grCreditData.DataSource = Nothing
                grCreditData.DataBind()

                RunScript("ShowError('Warning','No Data Found');")
                Exit Sub
            End If
        Catch ex As Exception
            ' The exception text is JavaScript-encoded so quotes or line breaks in it cannot break
            ' the ShowError call.
            RunScript("ShowError('Warning','" + System.Web.HttpUtility.JavaScriptStringEncode(ex.Message) + "');")
        End Try

    End Sub

    ''' <summary>
    ''' Exposed as a page method for client script; the input is trimmed and upper-cased before
    ''' conversion.
    ''' </summary>
    <Web.Services.WebMethod> _
    Public Shared Function PatientNumberConvert(ptno As String) As String
        Return New Cylaza.Mediware.CAS.Domain.PatientBLL().PatientNumberConvert(ptno.Trim.ToUpper())
    End Function

    ''' <summary>
    ''' Registers a script that runs after the partial postback; every call on this page leaves
    ''' addScriptTag False, so no document-ready wrapper is added.
    ''' </summary>
    Private Sub RunScript(Script As String, Optional addScriptTag As Boolean = False)

        If addScriptTag Then
            Script = "$(document).ready(function() {   " + Script + "});"
        End If

        ' The key joins a timestamp with a Rnd value so that several scripts registered in the
        ' same second get distinct keys; the ScriptManager drops a second block that has the same
        ' type and key.
        ScriptManager.RegisterClientScriptBlock(Page, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") + CStr(Rnd(1500)), Script, True)
    End Sub

    ''' <summary>
    ''' Resets and unlocks every search criterion and empties the result grid; the detail panel and
    ''' advance grid are left as they are.
    ''' </summary>
    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick

        txtBillNo.Value = ""
        txtSearchPatientID.Value = ""
        txtCustomer.Value = ""
        txtFDate.Value = ""
        txtTDate.Value = ""
        drpBIlltype.SelectedIndex = 0

        txtCustomer.Disabled = False
        txtBillNo.Disabled = False
        txtFDate.Disabled = False
        txtTDate.Disabled = False
        txtSearchPatientID.Disabled = False
        drpBIlltype.Enabled = True
        grCreditData.DataSource = Nothing
        grCreditData.DataBind()

    End Sub

    ''' <summary>
    ''' CommandArgument carries the bill number; rows without one are ignored.
    ''' </summary>
    Protected Sub grCreditData_RowCommand(sender As Object, e As GridViewCommandEventArgs) Handles grCreditData.RowCommand
        If e.CommandArgument <> "" Then
            btSave.Disabled = False
            btSave.Visible = True
            divFooterTools.Visible = True
            btnCancel.Visible = True
            Try

                ' The bill number is also copied into hdnBillNoBmc so that btSave can re-query the
                ' same bill on a later postback.
                Dim hdnBillNo As New HtmlInputHidden
                hdnBillNo.Value = e.CommandArgument
                hdnBillNoBmc.Value = hdnBillNo.Value
                ' The control that raised the command sits inside a GridViewRow, so its
                ' NamingContainer gives the clicked row and its hidden patient number.
                Dim clickedRow As GridViewRow = CType(e.CommandSource, Control).NamingContainer

                Dim hdnptno As New HtmlInputHidden


                hdnptno.Value = CType(clickedRow.FindControl("hdnptno"), HtmlInputHidden).Value
                ' Dates are parsed again because FromDate and ToDate do not carry over from the
                ' search postback.
                If txtFDate.Value <> "" Then
                    If _genFun.ConvertToDate(txtFDate.Value, FromDate, "dd/MM/yyyy") = False Then
                        RunScript("ShowError('Warning','Error in From Date');")
                        txtFDate.Focus()
                        Exit Sub
                    End If
                End If

                If txtTDate.Value <> "" Then
                    If _genFun.ConvertToDate(txtTDate.Value, ToDate, "dd/MM/yyyy") = False Then
                        RunScript("ShowError('Warning','Error in To Date');")
                        txtTDate.Focus()
                        Exit Sub
                    End If
                End If

                ' Uses the converted search patient number when one was entered, otherwise the
                ' row's own patient number; the customer is left empty, so the bill number and
                ' patient identify the row.
                If txtSearchPatientID.Value = "" Then
                    _dt = _CollectionBLL.GetPendingCreditSettlements("", FromDate, ToDate, hdnptno.Value, drpBIlltype.SelectedValue, hdnBillNo.Value)
                Else
                    _dt = _CollectionBLL.GetPendingCreditSettlements("", FromDate, ToDate, txtSearchPatientID.Value, drpBIlltype.SelectedValue, hdnBillNo.Value)
                End If

                If Not IsNothing(_dt) AndAlso _dt.Rows.Count > 0 Then
                    txtCustomerFetch.Value = IIf(IsDBNull(_dt.Rows(0)("CUC_NAME")), "", _dt.Rows(0)("CUC_NAME"))
                    txtBillNoFetch.Value = hdnBillNo.Value
                    txtBIllDateFetch.Value = IIf(IsDBNull(_dt.Rows(0)("BILLDATE")), "", _dt.Rows(0)("BILLDATE"))

                    ' Missing credit or balance values show as 0, not blank.
                    txtCreditFetch.Value = IIf(IsDBNull(_dt.Rows(0)("CREDIT")), 0, _dt.Rows(0)("CREDIT"))
                    txtBalanceFetch.Value = IIf(IsDBNull(_dt.Rows(0)("BALANCE")), 0, _dt.Rows(0)("BALANCE"))

                    Dim typeCode As String
                    typeCode = IIf(IsDBNull(_dt.Rows(0)("TYPE")), "", _dt.Rows(0)("TYPE"))
                    ' Maps the bill type code to a display name; any other code leaves the bill
                    ' type box unchanged.
                    If typeCode = "IPC" Then
                        txtBillTypFetch.Value = "Discharge Bill"
                    ElseIf typeCode = "OPR" Then
                        txtBillTypFetch.Value = "OP Receipt"
                    ElseIf typeCode = "OPC" Then
                        txtBillTypFetch.Value = "OP Consolidate"
                    ElseIf typeCode = "PBL" Then
                        txtBillTypFetch.Value = "Pharmacy Bill"
                    ElseIf typeCode = "BIL" Then
                        txtBillTypFetch.Value = "Lab And Gen Bill"
                    End If

                    txtpatNamFetch.Value = IIf(IsDBNull(_dt.Rows(0)("PTC_PTNAME")), "", _dt.Rows(0)("PTC_PTNAME"))
                    txtPatNoFetch.Value = IIf(IsDBNull(_dt.Rows(0)("PT_NO")), "", _dt.Rows(0)("PT_NO"))
                    txtApprovalPeriodFrom.Value = IIf(IsDBNull(_dt.Rows(0)("APPROVALDATFRM")), "", _dt.Rows(0)("APPROVALDATFRM"))

                    txtApprovalPeriodTo.Value = IIf(IsDBNull(_dt.Rows(0)("APPROVALDATTO")), "", _dt.Rows(0)("APPROVALDATTO"))

                    txtApprovalNo.Value = IIf(IsDBNull(_dt.Rows(0)("APPROVALNO")), "", _dt.Rows(0)("APPROVALNO"))
                    ' Keeps a hidden copy of the fetched balance next to the visible one.
                    hdnBalance.Value = txtBalanceFetch.Value

                End If

                ' Hides the search area and the bill grid and shows the detail panel, switching
                ' its inline style for the grdTrans class.
                DivGrdData.Attributes.Add("Style", "Display:none")
                AppSearch.Attributes.Add("Style", "Display:none")

                dgTransactData.Attributes.Remove("Style")
                dgTransactData.Attributes.Add("Class", "grdTrans")
                dgTransactData.Visible = True
                divFooterTools.Visible = True

                'fetching Advance Details 
                Dim _dtOPAdvance As DataTable = _CollectionBLL.GetOPAdvanceDetails(txtPatNoFetch.Value, "")


                ' With no advances Save stays visible but disabled, since the settlement can only
                ' be paid from advances.
                If _dtOPAdvance.Rows.Count = 0 Then
                    grdDataAdvance.DataSource = Nothing
                    grdDataAdvance.DataBind()
                    RunScript("ShowError('Warning','No Advance Found For This Patient...');")
                    btSave.Disabled = True
                    Exit Sub
                Else
                    grdDataAdvance.DataSource = _dtOPAdvance
                    grdDataAdvance.DataBind()
                    btSave.Disabled = False
                End If

            Catch ex As Exception
                RunScript("ShowError('Warning','" + System.Web.HttpUtility.JavaScriptStringEncode(ex.Message) + "');")
            End Try

        End If

    End Sub

    Protected Sub btnCancel_ServerClick(sender As Object, e As EventArgs) Handles btnCancel.ServerClick

        DivGrdData.Attributes.Remove("Style")
        AppSearch.Attributes.Remove("Style")
        dgTransactData.Attributes.Remove("Style")
        dgTransactData.Visible = False
        Clear()
        btnCancel.Visible = False
        btSave.Visible = False
        btnSearch_ServerClick("", New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Builds and submits the settlement. Save is disabled at the start, and every rejection path
    ''' turns it back on before leaving.
    ''' </summary>
    Protected Sub btSave_ServerClick(sender As Object, e As EventArgs) Handles btSave.ServerClick

        Dim CollectCustmr As New CollectionCreditDto
        btSave.Disabled = True

        ' This local CollectionBLL hides the page field; calls written as Me._CollectionBLL use
        ' the field, and the final update uses this local one.
        Dim _CollectionBLL As New CollectionBLL
        Dim _SettingsBLL As New SettingsBLL

        ' Provisional values; both are overwritten further down from a fresh query of the bill.
        CollectCustmr.CreditAmt = txtCreditFetch.Value
        CollectCustmr.rcn_BalnaceAmt = txtBalanceFetch.Value
        If txtDiscountFetch.Value <> "" Then
            CollectCustmr.rcn_Discount = txtDiscountFetch.Value
        Else
            CollectCustmr.rcn_Discount = 0
        End If
        ' A discount needs both an authority and a category, given as visible text or as the
        ' hidden code.
        If CollectCustmr.rcn_Discount > 0 Then

            If txtDiscAuthority.Value = "" AndAlso hdnDiscAuth.Value = "" Then
                btSave.Disabled = False
                RunScript("ShowError('Warning','Please Select The Discount Authority');")
                txtDiscAuthority.Attributes.Add("style", "Mandatory")
                Exit Sub
            End If

            If txtDisccatg.Value = "" AndAlso hdnDiscctg.Value = "" Then
                btSave.Disabled = False
                RunScript("ShowError('Warning','Please Select The Discount Category');")
                txtDisccatg.Attributes.Add("style", "Mandatory")
                Exit Sub
            End If
        End If
        ' DiscAuth and rcn_DACode both take the hidden authority code.
        If txtDiscountFetch.Value <> "" Then
            CollectCustmr.rcn_Discount = txtDiscountFetch.Value
            CollectCustmr.DiscAuth = hdnDiscAuth.Value
            CollectCustmr.rcn_DACode = hdnDiscAuth.Value
            CollectCustmr.Disccateg = hdnDiscctg.Value
        Else
            CollectCustmr.rcn_Discount = 0
        End If
        CollectCustmr.AdvanOp = 0
        ' Advance starts at 0 and sums the amounts of the checked advances the loop below reaches.
        CollectCustmr.Advance = 0
        Try
            If txtCollectionFetch.Value = "" Then
                txtCollectionFetch.Value = "0.00"
            End If

            Dim _RemainingAmt As Double


            _RemainingAmt = Convert.ToDouble(txtCollectionFetch.Value)
            Dim advcount As Integer
            advcount = 0

            ' Spreads the collection over the checked advances in grid order, taking each one in
            ' full until the rest fits. Example: collection 1500, checked advances 1000 and 800:
            ' the first gets 1000 (500 left), the second gets 500 and the loop exits, so Advance
            ' totals 1800.
            For indx As Integer = 0 To grdDataAdvance.Rows.Count - 1
                If CType(grdDataAdvance.Rows(indx).FindControl("chkSelectAdvance"), CheckBox).Checked Then
                    advcount += 1

                    Dim collAdv As New CollNewOpAdvance
                    Dim _adno As String
                    _adno = CType(grdDataAdvance.Rows(indx).FindControl("hdnAdSlno"), HtmlInputHidden).Value.Trim()
                    ' The advance amount is read again from the data source for this advance
                    ' number instead of from the grid cell.
                    Dim _dtOPAdvance As DataTable = Me._CollectionBLL.GetOPAdvanceDetails(txtPatNoFetch.Value, _adno)


                    If _dtOPAdvance.Rows.Count = 0 Then
                        btSave.Disabled = False
                        RunScript("ShowError('Warning','No Advance Found For This Patient...');")
                        Exit Sub
                    Else
                        CollectCustmr.Advance = CollectCustmr.Advance + IIf(IsDBNull(_dtOPAdvance.Rows(0)("AMOUNT")), 0, _dtOPAdvance.Rows(0)("AMOUNT"))
                        collAdv.AdNo = _adno
                        collAdv.OacModule = "CBC"
                        Dim availadvance As Double
                        availadvance = IIf(IsDBNull(_dtOPAdvance.Rows(0)("AMOUNT")), 0, _dtOPAdvance.Rows(0)("AMOUNT"))
                        ' When the remainder equals the advance it goes to the Else branch, gets
                        ' the exact amount and the loop ends.
                        If _RemainingAmt > availadvance Then
                            collAdv.oac_Amt = availadvance
                            _RemainingAmt = _RemainingAmt - availadvance
                        Else
                            collAdv.oac_Amt = _RemainingAmt
                            ' Added here as well because Exit For skips the Add after the If
                            ' block.
                            CollectCustmr.ReqAdvanceItem.Add(collAdv)
                            Exit For
                        End If

                        CollectCustmr.ReqAdvanceItem.Add(collAdv)

                    End If

                End If
            Next

            ' Only counts checked rows reached before the loop ended; none checked means nothing
            ' to settle from.
            If advcount = 0 Then
                btSave.Disabled = False
                RunScript("ShowError('Warning','Please Select The Advance.');")
                Exit Sub
            End If


            ' The bill is re-read for its current credit, balance, tax and identifiers. FromDate
            ' and ToDate are not parsed in this handler, so they still hold Date.MinValue here.
            _dt = Me._CollectionBLL.GetPendingCreditSettlements("", FromDate, ToDate, txtPatNoFetch.Value, drpBIlltype.SelectedValue, hdnBillNoBmc.Value)


            ' If the query returns no rows, Rows(0) throws and the Catch below shows the message.
            hdnSaleTaxAmt.Value = IIf(IsDBNull(_dt.Rows(0)("SalesCr")), 0, _dt.Rows(0)("SalesCr"))
            hdncessAmt.Value = IIf(IsDBNull(_dt.Rows(0)("CessCr")), 0, _dt.Rows(0)("CessCr"))

            Dim _BalanceAmt As Double
            ' BALANCE is the credit still unpaid on the bill; it caps the collection further down.
            _BalanceAmt = Convert.ToDouble(IIf(IsDBNull(_dt.Rows(0)("BALANCE")), 0, _dt.Rows(0)("BALANCE")))
            CollectCustmr.CreditAmt = IIf(IsDBNull(_dt.Rows(0)("CREDIT")), 0, _dt.Rows(0)("CREDIT"))
            CollectCustmr.rcn_BalnaceAmt = _BalanceAmt

            CollectCustmr.ptNo = txtPatNoFetch.Value
            CollectCustmr.PatName = txtpatNamFetch.Value
            CollectCustmr.cu_Code = hidCustName.Value

            ' The accounted amount leaves out the sales tax and cess on the bill; for example 1000
            ' collected with 50 tax and 10 cess gives 940.
            CollectCustmr.rcn_acAmt = txtCollectionFetch.Value - (CDbl(hdnSaleTaxAmt.Value) + CDbl(hdncessAmt.Value))

            CollectCustmr.rcd_Date = Date.Now
            CollectCustmr.billdate = IIf(IsDBNull(_dt.Rows(0)("BILLDATE")), "", _dt.Rows(0)("BILLDATE"))
            CollectCustmr.rcn_Cash = 0
            CollectCustmr.rcn_Cheque = 0
            CollectCustmr.rcn_DD = 0
            CollectCustmr.rcn_Card = 0
            CollectCustmr.rfn_Cash = 0
            CollectCustmr.rfn_Card = 0
            CollectCustmr.rfn_Chk = 0
            CollectCustmr.rfn_DD = 0
            CollectCustmr.rcc_Cancel = "N"
            ' The financial year is found from the server's current date, not from the bill date.
            CollectCustmr.rcn_Finyr = _SettingsBLL.GetFinancialYear(Date.Now.Date)
            CollectCustmr.rcn_UserCode = Session("UserCode")
            CollectCustmr.rcn_WithDetails = "Y"
            CollectCustmr.rcn_DETLENTDATE = Date.Now
            CollectCustmr.rcn_ExtAmt = 0
            CollectCustmr.rcn_CnCode = ""

            Dim _CollAmount As Double

            _CollAmount = Convert.ToDouble(txtCollectionFetch.Value)

            ' Rejects a zero collection, including an empty box that was set to 0.00 above.
            If _CollAmount = 0 Then
                btSave.Disabled = False
                RunScript("ShowError('Warning','Collection Amount Not Entered');")
                txtCollectionFetch.Focus()
                Exit Sub
            End If

            ' The collection may not exceed the advances summed above, nor the bill's BALANCE,
            ' the credit still pending after earlier settlements.
            If _CollAmount > CollectCustmr.Advance Then
                btSave.Disabled = False
                RunScript("ShowError('Warning','Entered Amount Is Greater Than The Advance');")
                Exit Sub
            End If
            ' Example: balance 2000 with collection 2500 is rejected, while 1500 passes and leaves
            ' a pending amount of 500.
            If _CollAmount > _BalanceAmt Then
                btSave.Disabled = False
                RunScript("ShowError('Warning','Entered Amount Is Greater Than The Credit Amount');")
                Exit Sub
            End If
            CollectCustmr.rcn_PendingAmt = _BalanceAmt - _CollAmount
            CollectCustmr.rcn_TDS = 0
            CollectCustmr.MultiHospitalCode = Session("HoCode")

            CollectCustmr.rcn_PhSaletax = hdnSaleTaxAmt.Value
            CollectCustmr.rcn_PhCess = hdncessAmt.Value
            CollectCustmr.rcn_Finish = "F"
            ' Replaces the BALANCE value assigned earlier, so the DTO carries 0 here and the
            ' remaining amount only in rcn_PendingAmt.
            CollectCustmr.rcn_BalnaceAmt = 0
            CollectCustmr.rcn_FinalUscode = Session("UserCode")
            CollectCustmr.rcn_FinlDate = Date.Now
            CollectCustmr.rcn_EnteredDate = Date.Now
            CollectCustmr.rpc_Machine = _genFun.GetClientIPAddress
            ' Environment.UserName is the account of the server process, not the browser user.
            CollectCustmr.rpc_OsUscode = Environment.UserName
            CollectCustmr.rpc_Module = "CL"
            CollectCustmr.rcn_Remarks = "Advance Settlement"
            CollectCustmr.rcc_PatAdvance = "Y"
            CollectCustmr.StaffCredit = "N"
            ' The whole collection is recorded as advance settled, matching the sum of the oac_Amt
            ' values added in the loop.
            CollectCustmr.rcn_advsettled = _CollAmount
            CollectCustmr.rcc_TDSCOLLWITHOUTDETL = "N"
            CollectCustmr.ModuleSlno = IIf(IsDBNull(_dt.Rows(0)("BILL_SLNO")), 0, _dt.Rows(0)("BILL_SLNO"))
            CollectCustmr.ModuleS = IIf(IsDBNull(_dt.Rows(0)("Type")), 0, _dt.Rows(0)("Type"))
            CollectCustmr.rcn_CnCode = IIf(IsDBNull(_dt.Rows(0)("Cn_code")), 0, _dt.Rows(0)("Cn_Code"))
            CollectCustmr.UserCode = Session("UserCode")
            CollectCustmr.IpNo = IIf(IsDBNull(_dt.Rows(0)("IP_NO")), 0, _dt.Rows(0)("IP_NO"))

            Dim CreditCollectSaved As Boolean
            ' A False result leaves the form filled and re-enables Save so the user can try again.
            CreditCollectSaved = _CollectionBLL.UpdateCreditCollectionCustomer(CollectCustmr)

            If CreditCollectSaved Then
                ' On success only the detail fields are cleared; the detail panel stays open until
                ' Cancel.
                Clear()
                RunScript("ShowError('Success','Updation Over.');", False)

            Else
                btSave.Disabled = False
                RunScript("ShowError('Warning','Can Not Update...');")
                Exit Sub
            End If

        Catch ex As Exception
            RunScript("ShowError('Warning','" + System.Web.HttpUtility.JavaScriptStringEncode(ex.Message) + "');")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the detail fields, using 0 for amounts and the bill number and blank for text, and
    ''' unbinds the advance grid; search criteria and panel visibility are left as they are.
    ''' </summary>
    Sub Clear()
        txtpatNamFetch.Value = ""
        txtPatNoFetch.Value = ""
        txtCollectionFetch.Value = 0
        txtCreditFetch.Value = 0
        txtBillNoFetch.Value = 0
        txtApprovalPeriodFrom.Value = ""
        txtApprovalNo.Value = ""
        txtApprovalPeriodTo.Value = ""
        txtBIllDateFetch.Value = ""
        txtDiscAuthority.Value = ""
        txtDiscountFetch.Value = 0
        txtDisccatg.Value = ""
        grdDataAdvance.DataSource = Nothing
        grdDataAdvance.DataBind()
    End Sub

End Class
