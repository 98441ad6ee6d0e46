Module loraSettingParameter
    ''' <summary>
    ''' The last reply read from the module, and its length.
    ''' </summary>
    Public getData() As Byte = New Byte() {}
    Public getDataLen As Integer = 0
End Module
