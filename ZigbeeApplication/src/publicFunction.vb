''' <summary>
''' Conversions between byte values and the hex text that the screens show and accept.
''' </summary>
Module publicFunction
    ''' <summary>
    ''' Two upper-case hex digits, for example 10 gives "0A".
    ''' </summary>
    Public Function value_to_Hex_String(ByVal value As Byte) As String
        Return value.ToString("X2")
    End Function

    ''' <summary>
    ''' One hex digit gives 0 to 15. Any other text, the empty string included, gives 16, which
    ''' callers test with >= 16.
    ''' </summary>
    Public Function hexString_to_hexValue(ByVal digit As String) As Byte
        Dim value As Byte = 16
        If digit IsNot Nothing AndAlso digit.Length = 1 AndAlso Uri.IsHexDigit(digit(0)) Then
            value = Convert.ToByte(digit, 16)
        End If
        Return value
    End Function

    ''' <summary>
    ''' True for exactly four hex digits, the form of a PAN ID or an address.
    ''' </summary>
    Public Function checkHexInputValid(ByVal text As String) As Boolean
        If text Is Nothing OrElse text.Length <> 4 Then
            Return False
        End If
        For i = 1 To 4
            If hexString_to_hexValue(Mid(text, i, 1)) >= 16 Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Four hex digits as a number, high byte first: "A908" gives 43272.
    ''' </summary>
    Public Function hexString_to_uint16(ByVal text As String) As UInt16
        Return Convert.ToUInt16(text, 16)
    End Function
End Module
