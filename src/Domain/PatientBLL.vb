Imports System.Text.RegularExpressions

Namespace Cylaza.Mediware.CAS.Domain

    Public Class PatientBLL

        ''' <summary>
        ''' Trims and upper-cases a patient number; a letter prefix with digits gets leading zeros up to 10
        ''' characters: "ab12" gives "AB00000012".
        ''' </summary>
        Public Function PatientNumberConvert(number As String) As String
            number = number.Trim().ToUpper()
            Dim parts = Regex.Match(number, "^([A-Z]+)([0-9]+)$")
            If parts.Success AndAlso number.Length < 10 Then
                Return parts.Groups(1).Value & parts.Groups(2).Value.PadLeft(10 - parts.Groups(1).Length, "0"c)
            End If
            Return number
        End Function

    End Class

End Namespace
