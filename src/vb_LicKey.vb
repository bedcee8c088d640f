''' <summary>
''' The program's own key rule. KeyCode depends only on ProductID and SerialNo, so the same pair
''' always gives the same key. It holds only letters, digits and '-', because the start file
''' separates its fields with '*', '<' and '>'.
''' </summary>
Public Class vb_LicKey

    Public Property SerialNo As Integer
    Public Property ProductID As Integer

    Public ReadOnly Property KeyCode As String
        Get
            ' Every step is a bijection on 32 bits, so a different serial always gives a different
            ' key. ULong keeps the products clear of VB's overflow checks.
            Dim x As ULong = CULng(CLng(SerialNo) And &HFFFFFFFFL) Xor CULng((CLng(ProductID) * &H9E3779B1L) And &HFFFFFFFFL)
            x = (x * &H85EBCA6BUL) And &HFFFFFFFFUL
            x = x Xor (x >> 13)
            x = (x * &HC2B2AE35UL) And &HFFFFFFFFUL
            x = x Xor (x >> 16)
            Dim h As String = x.ToString("X8")
            Return "G" & ProductID & "-" & h.Substring(0, 4) & "-" & h.Substring(4)
        End Get
    End Property
End Class
