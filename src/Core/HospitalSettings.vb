Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>The hospital's settings row, as IndentBLL.GetHospitalSettings reads it.</summary>
    Public Class HospitalSettings
        Public Property HospitalDecimal As Integer
    End Class

End Namespace
