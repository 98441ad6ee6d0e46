Module SupperPointData
    ''' <summary>
    ''' Frame checksum: the low byte of the sum of data(0) to data(len - 2). The last byte,
    ''' data(len - 1), is the checksum slot and is left out.
    ''' </summary>
    Public Function getXY(ByVal data() As Byte, ByVal len As Integer) As Byte
        Dim sum As Integer = 0
        For i = 0 To len - 2
            sum = sum + data(i)
        Next
        Return sum And &HFF
    End Function
End Module
