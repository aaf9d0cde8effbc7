Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class IndentBLL

        Public Function GetHospitalSettings() As HospitalSettings
            ' Only the first row is read. An empty table throws here, and a NULL HOSPITAL_DECIMAL
            ' makes CInt throw.
            Dim row = Query("SELECT HOSPITAL_DECIMAL FROM HOSPITAL_SETTINGS").Rows(0)
            Return New HospitalSettings With {.HospitalDecimal = CInt(row("HOSPITAL_DECIMAL"))}
        End Function

    End Class

End Namespace
