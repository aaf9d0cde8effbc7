Namespace Cylaza.Mediware.CAS.Domain

    Public Class SettingsBLL

        Public Function GetFinancialYear(day As Date) As String
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
