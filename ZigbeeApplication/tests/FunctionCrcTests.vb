Public Class FunctionCrcTests
    <Fact>
    Public Sub BothCrcsOfTheSampleDataAreTheModbusCrc()
        ' CRC-16/MODBUS of 01 to 0A is C3B3; CheckCRCModBus hands its two bytes back swapped.
        Assert.Equal(&HC3B3, function_CRC.CRC16_2(function_CRC.sampleCrcData, 10))
        Assert.Equal(&HB3C3US, function_CRC.CheckCRCModBus(function_CRC.sampleCrcData, 10))
    End Sub
End Class
