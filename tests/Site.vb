Imports System.IO
Imports System.Net.Http
Imports System.Threading
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' The site in its real host (serve.sh: nginx in front of fastcgi-mono-server4) on its own port, with its
''' own root (this repository's web.config and bin/) and so its own database; stopped after the tests.
''' </summary>
Public Class Site
    Implements IDisposable

    Public Const Address As String = "http://127.0.0.1:18080"
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly server As Process

    Public Sub New()
        Dim repo = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Directory.CreateDirectory(Path.Combine(root, "bin"))
        File.Copy(Path.Combine(repo, "web.config"), Path.Combine(root, "web.config"))
        For Each dll In Directory.GetFiles(Path.Combine(repo, "bin"))
            File.Copy(dll, Path.Combine(root, "bin", Path.GetFileName(dll)))
        Next
        server = Process.Start(New ProcessStartInfo("bash", $"-c ""exec '{repo}/serve.sh' '{root}' 18080 > '{root}/serve.log' 2>&1""") With {.UseShellExecute = False})
        Using client As New HttpClient
            For attempt = 1 To 180
                Try
                    If client.GetAsync(Address & "/SignIn.aspx").Result.IsSuccessStatusCode Then Return
                Catch ex As AggregateException
                End Try
                If server.HasExited Then Exit For
                Thread.Sleep(500)
            Next
        End Using
        Throw New Exception("The site did not start: " & File.ReadAllText(Path.Combine(root, "serve.log")))
    End Sub

    ''' <summary>
    ''' The data the tests start from: customer CU1's bills of two patients (one bill settled) and their
    ''' advances, a bill of another customer's patient with no advance, and 3 decimal places.
    ''' </summary>
    Private Const Seed As String =
        "DROP TRIGGER IF EXISTS RefuseAllocation; DELETE FROM ADVANCE_ALLOCATION; DELETE FROM CREDIT_SETTLEMENT; DELETE FROM OP_ADVANCE; DELETE FROM CREDIT_BILL; DELETE FROM CUSTOMER; DELETE FROM PATIENT;" &
        "UPDATE HOSPITAL_SETTINGS SET HOSPITAL_DECIMAL = 3;" &
        "INSERT INTO PATIENT VALUES ('AB00000012', 'Asha Menon'), ('AB00000034', 'Binu Thomas'), ('CD00000056', 'Chitra Nair');" &
        "INSERT INTO CUSTOMER VALUES ('CU1', 'Star Health'), ('CU2', 'Care Corp');" &
        "INSERT INTO CREDIT_BILL (BILL_SLNO, BILLNO, TYPE, BILL_DATE, PT_NO, CU_CODE, IP_NO, Cn_code, CREDIT, BALANCE, SalesCr, CessCr, APPROVALDATFRM, APPROVALDATTO, APPROVALNO) VALUES " &
        "(1, 'B101', 'OPR', '2026-11-05', 'AB00000012', 'CU1', NULL, 'CN1', 1000, 800, 50, 10, '2026-11-01', '2026-11-30', 'AP77')," &
        "(2, 'B102', 'PBL', '2026-12-02', 'AB00000012', 'CU1', NULL, NULL, 500, 500, 0, 0, NULL, NULL, NULL)," &
        "(3, 'B103', 'IPC', '2026-12-10', 'AB00000012', 'CU1', 'IP9', NULL, 400, 0, 0, 0, NULL, NULL, NULL)," &
        "(4, 'B201', 'IPC', '2026-11-20', 'AB00000034', 'CU1', 'IP4', NULL, 700, 700, 0, 0, '2026-11-15', '2026-12-15', 'AP88')," &
        "(5, 'B301', 'BIL', '2026-12-05', 'CD00000056', 'CU2', NULL, NULL, 300, 300, 0, 0, NULL, NULL, NULL);" &
        "INSERT INTO OP_ADVANCE VALUES (1, 'ADV1', 'AB00000012', '2026-10-01', 'OP advance', 300)," &
        "(2, 'ADV2', 'AB00000012', '2026-10-15', 'OP advance', 400), (3, 'ADV3', 'AB00000034', '2026-11-16', 'OP advance', 250);"

    Public Sub Reset()
        Sql(Seed)
    End Sub

    ''' <summary>Runs SQL against the site's database and returns what it selects.</summary>
    Public Function Sql(text As String) As DataTable
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(root, "App_Data", "CAS.db")),
              adapter As New SqliteDataAdapter(text, connection)
            Dim table As New DataTable
            adapter.Fill(table)
            Return table
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", server.Id.ToString()).WaitForExit()
        server.WaitForExit(30000)
        Directory.Delete(root, True)
    End Sub

End Class

<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class
