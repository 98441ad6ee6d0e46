Module loraFunction1
    ''' <summary>
    ''' Status of a write reply that starts with FA, taken from byte 2: 10 written, 11 failed, 12
    ''' prohibited. Any other reply gives 0.
    ''' </summary>
    Public Function writeBackParameters(ByVal data() As Byte, ByVal len As Integer) As Byte
        Dim status As Byte = 0
        If len >= 3 AndAlso data(0) = &HFA Then
            Select Case data(2)
                Case 10, 11, 12
                    status = data(2)
            End Select
        End If
        Return status
    End Function
End Module
