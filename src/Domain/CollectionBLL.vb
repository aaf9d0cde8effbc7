Imports System.Globalization
Imports System.Text
Imports Cylaza.Mediware.CAS.Core
Imports Mono.Data.Sqlite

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

        ''' <summary>
        ''' The patient's OP advances with an amount left after earlier settlements' allocations; with
        ''' advanceSlno given, only that advance.
        ''' </summary>
        Public Function GetOPAdvanceDetails(patientNo As String, advanceSlno As String) As DataTable
            Return Query("SELECT a.ARSLNO, a.ADVNO, strftime('%d/%m/%Y', a.ADV_DATE) AS ADATE, a.ADESC, " &
                         "CAST(a.ADV_AMOUNT - IFNULL(SUM(x.oac_Amt), 0) AS REAL) AS AMOUNT " &
                         "FROM OP_ADVANCE a LEFT JOIN ADVANCE_ALLOCATION x ON x.ARSLNO = a.ARSLNO " &
                         "WHERE a.PT_NO = ? AND (? = '' OR a.ARSLNO = ?) GROUP BY a.ARSLNO HAVING AMOUNT > 0 " &
                         "ORDER BY a.ADV_DATE, a.ARSLNO", patientNo, advanceSlno, advanceSlno)
        End Function

        ''' <summary>
        ''' Records a settlement in one transaction: its CREDIT_SETTLEMENT row (a column for each property of
        ''' the dto), an allocation for each advance item, and the bill's new balance, the pending amount.
        ''' False, with nothing kept, when the bill is not found or a write fails.
        ''' </summary>
        Public Function UpdateCreditCollectionCustomer(dto As CollectionCreditDto) As Boolean
            Dim columns = GetType(CollectionCreditDto).GetProperties().Where(Function(p) p.Name <> "ReqAdvanceItem").ToList()
            Using connection = Open(), transaction = connection.BeginTransaction()
                Try
                    If Execute(connection, "UPDATE CREDIT_BILL SET BALANCE = ? WHERE BILL_SLNO = ?", dto.rcn_PendingAmt, dto.ModuleSlno) = 0 Then Return False
                    Execute(connection, "INSERT INTO CREDIT_SETTLEMENT (" & String.Join(", ", columns.Select(Function(p) p.Name)) & ") VALUES (" &
                            String.Join(", ", columns.Select(Function(p) "?")) & ")", columns.Select(Function(p) p.GetValue(dto)).ToArray())
                    Dim settlement As Object
                    Using lastId = Command(connection, "SELECT last_insert_rowid()")
                        settlement = lastId.ExecuteScalar()
                    End Using
                    For Each item In dto.ReqAdvanceItem
                        Execute(connection, "INSERT INTO ADVANCE_ALLOCATION (RCN_SLNO, ARSLNO, OacModule, oac_Amt) VALUES (?, ?, ?, ?)",
                                settlement, item.AdNo, item.OacModule, item.oac_Amt)
                    Next
                    transaction.Commit()
                    Return True
                Catch ex As SqliteException
                    Return False
                End Try
            End Using
        End Function

    End Class

End Namespace
