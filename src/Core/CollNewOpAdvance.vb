Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>One OP advance's share of a credit settlement.</summary>
    Public Class CollNewOpAdvance
        Public Property AdNo As String
        Public Property OacModule As String
        Public Property oac_Amt As Decimal
    End Class

End Namespace
