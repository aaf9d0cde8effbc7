Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' A credit collection (settlement) as the Pending Credit Settlement page fills it. Each property
    ''' but ReqAdvanceItem is stored in the CREDIT_SETTLEMENT column of the same name.
    ''' </summary>
    Public Class CollectionCreditDto
        ''' <summary>
        ''' UpdateCreditCollectionCustomer builds its INSERT by reflection, so adding or renaming
        ''' any property here changes the column list. A property with no matching column makes the
        ''' INSERT fail. The caught SqliteException then returns False, and the uncommitted balance
        ''' update is rolled back.
        ''' </summary>
        Public Property CreditAmt As Decimal
        Public Property rcn_BalnaceAmt As Decimal
        Public Property rcn_Discount As Decimal
        Public Property DiscAuth As String
        Public Property rcn_DACode As String
        Public Property Disccateg As String
        Public Property AdvanOp As Decimal
        Public Property Advance As Decimal
        Public Property ptNo As String
        Public Property PatName As String
        Public Property cu_Code As String
        Public Property rcn_acAmt As Decimal
        Public Property rcd_Date As Date
        Public Property billdate As String
        Public Property rcn_Cash As Decimal
        Public Property rcn_Cheque As Decimal
        Public Property rcn_DD As Decimal
        Public Property rcn_Card As Decimal
        Public Property rfn_Cash As Decimal
        Public Property rfn_Card As Decimal
        Public Property rfn_Chk As Decimal
        Public Property rfn_DD As Decimal
        Public Property rcc_Cancel As String
        Public Property rcn_Finyr As String
        Public Property rcn_UserCode As String
        Public Property rcn_WithDetails As String
        Public Property rcn_DETLENTDATE As Date
        Public Property rcn_ExtAmt As Decimal
        Public Property rcn_CnCode As String
        ''' <summary>
        ''' This value also becomes CREDIT_BILL.BALANCE, written before the settlement row. In the
        ''' saved example, collecting 500 on the bill with balance 800 leaves 300 here.
        ''' </summary>
        Public Property rcn_PendingAmt As Decimal
        Public Property rcn_TDS As Decimal
        Public Property MultiHospitalCode As String
        Public Property rcn_PhSaletax As Decimal
        Public Property rcn_PhCess As Decimal
        Public Property rcn_Finish As String
        Public Property rcn_FinalUscode As String
        Public Property rcn_FinlDate As Date
        Public Property rcn_EnteredDate As Date
        Public Property rpc_Machine As String
        Public Property rpc_OsUscode As String
        Public Property rpc_Module As String
        Public Property rcn_Remarks As String
        Public Property rcc_PatAdvance As String
        Public Property StaffCredit As String
        ''' <summary>
        ''' In the saved example this is 500, the two allocations of 300 and 200 added together.
        ''' </summary>
        Public Property rcn_advsettled As Decimal
        Public Property rcc_TDSCOLLWITHOUTDETL As String
        ''' <summary>
        ''' Selects the CREDIT_BILL row by BILL_SLNO. When no row matches, the save returns False
        ''' before anything is inserted.
        ''' </summary>
        Public Property ModuleSlno As Integer
        Public Property ModuleS As String
        Public Property UserCode As String
        Public Property IpNo As String
        ''' <summary>
        ''' Each item becomes one ADVANCE_ALLOCATION row tied to the new settlement's rowid, with
        ''' AdNo stored as ARSLNO. GetOPAdvanceDetails later subtracts these rows from the advance.
        ''' An empty list writes no allocations.
        ''' </summary>
        Public Property ReqAdvanceItem As New List(Of CollNewOpAdvance)
    End Class

End Namespace
