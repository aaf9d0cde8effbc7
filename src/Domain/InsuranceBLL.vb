Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The page creates one in its save handler and calls nothing on it.</summary>
    Public Class InsuranceBLL
    End Class

End Namespace
