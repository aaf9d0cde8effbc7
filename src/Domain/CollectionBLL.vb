Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class CollectionBLL

        Public Function GetPendingCreditSettlements(customerCode As String, fromDate As Date, toDate As Date, patientNo As String, billType As String, billNo As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function GetOPAdvanceDetails(patientNo As String, advanceSlno As String) As DataTable
            Throw New NotImplementedException()
        End Function

        Public Function UpdateCreditCollectionCustomer(dto As CollectionCreditDto) As Boolean
            Throw New NotImplementedException()
        End Function

    End Class

End Namespace
