Namespace Cylaza.Mediware.CAS.Domain

    Public Class SettingsBLL

        ''' <summary>The April-to-March financial year holding the day: "2026-2027" for 16/12/2026.</summary>
        Public Function GetFinancialYear(day As Date) As String
            Dim firstYear = If(day.Month >= 4, day.Year, day.Year - 1)
            Return firstYear & "-" & (firstYear + 1)
        End Function

    End Class

End Namespace
