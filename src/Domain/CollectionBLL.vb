Imports System.Globalization
Imports System.Text
Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class CollectionBLL

        Private Const PendingBills As String =
            "SELECT b.PT_NO, p.PTC_PTNAME, c.CUC_NAME, b.TYPE, CASE b.TYPE WHEN 'IPC' THEN 'Discharge Bill' " &
            "WHEN 'OPR' THEN 'OP Receipt' WHEN 'OPC' THEN 'OP Consolidate' WHEN 'PBL' THEN 'Pharmacy Billing' " &
            "WHEN 'BIL' THEN 'Lab And General Billing' END AS TYPES, b.BILLNO, strftime('%d/%m/%Y', b.BILL_DATE) AS BILLDATE, " &
            "b.CREDIT, b.BALANCE, strftime('%d/%m/%Y', b.APPROVALDATFRM) AS APPROVALDATFRM, " &
            "strftime('%d/%m/%Y', b.APPROVALDATTO) AS APPROVALDATTO, b.APPROVALNO, b.SalesCr, b.CessCr, b.BILL_SLNO, b.Cn_code, b.IP_NO " &
            "FROM CREDIT_BILL b JOIN PATIENT p ON p.PT_NO = b.PT_NO LEFT JOIN CUSTOMER c ON c.CU_CODE = b.CU_CODE " &
            "WHERE b.BALANCE > 0"

        ''' <summary>
        ''' The credit bills with a balance, narrowed by each argument that is given; a date left at Nothing
        ''' sets no bound, and a bill type of "ALL" takes any type.
        ''' </summary>
        Public Function GetPendingCreditSettlements(customerCode As String, fromDate As Date, toDate As Date, patientNo As String, billType As String, billNo As String) As DataTable
            Dim sql As New StringBuilder(PendingBills)
            Dim args As New List(Of Object)
            Dim filter = Sub(condition As String, value As Object)
                             sql.Append(" AND ").Append(condition)
                             args.Add(value)
                         End Sub
            If customerCode <> "" Then filter("b.CU_CODE = ?", customerCode)
            If fromDate <> Nothing Then filter("b.BILL_DATE >= ?", fromDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
            If toDate <> Nothing Then filter("b.BILL_DATE <= ?", toDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
            If patientNo <> "" Then filter("b.PT_NO = ?", patientNo)
            If billType <> "" AndAlso billType <> "ALL" Then filter("b.TYPE = ?", billType)
            If billNo <> "" Then filter("b.BILLNO = ?", billNo)
            Return Query(sql.Append(" ORDER BY b.BILL_DATE, b.BILLNO").ToString(), args.ToArray())
        End Function

        ''' <summary>The patient's OP advances with an amount left; with advanceSlno given, only that advance.</summary>
        Public Function GetOPAdvanceDetails(patientNo As String, advanceSlno As String) As DataTable
            Dim sql = "SELECT ARSLNO, ADVNO, strftime('%d/%m/%Y', ADV_DATE) AS ADATE, ADESC, AMOUNT FROM OP_ADVANCE WHERE AMOUNT > 0 AND PT_NO = ?"
            If advanceSlno <> "" Then Return Query(sql & " AND ARSLNO = ?", patientNo, advanceSlno)
            Return Query(sql & " ORDER BY ADV_DATE, ARSLNO", patientNo)
        End Function

        Public Function UpdateCreditCollectionCustomer(dto As CollectionCreditDto) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
