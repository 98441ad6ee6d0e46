Imports InstructionClassLibrary

Public Class InstructionTests
    Private ReadOnly ins As New Instruction()

    ''' <summary>
    ''' Sums the bytes before the last as Integers, so the total cannot overflow a Byte, then keeps
    ''' the low 8 bits.
    ''' </summary>
    Private Shared Function sumOfAllButLast(ByVal frame() As Byte) As Byte
        Return frame.Take(frame.Length - 1).Sum(Function(b) CInt(b)) And &HFF
    End Function

    <Fact>
    Public Sub TestBraudRateFrameCarriesItsChecksum()
        ' Last byte is the checksum: FC+00+91+07+97+A7 = 722, and 722 And FF = D2.
        Assert.Equal(New Byte() {&HFC, &H0, &H91, &H7, &H97, &HA7, &HD2}, ins.getInstruction_TestBraudRate())
    End Sub

    <Fact>
    Public Sub EveryBuilderEndsInTheLowByteOfItsSum()
        ' Builders are found by reflection on the name prefix, so adding or renaming a public
        ' getInstruction_ method changes this count of 20.
        Dim builders = GetType(Instruction).GetMethods().Where(Function(m) m.Name.StartsWith("getInstruction_")).ToList()
        Assert.Equal(20, builders.Count)
        For Each builder In builders
            ' Each Byte parameter gets 1 and every other parameter gets the array A9 08, so each
            ' builder can be invoked without knowing its signature.
            Dim args = builder.GetParameters().Select(Function(p) If(p.ParameterType Is GetType(Byte), CObj(CByte(1)), CObj(New Byte() {&HA9, &H8}))).ToArray()
            Dim frame = CType(builder.Invoke(ins, args), Byte())
            Assert.True(frame.Length = 7 AndAlso frame(0) = &HFC, builder.Name)
            Assert.True(frame(6) = sumOfAllButLast(frame), builder.Name)
        Next
    End Sub

    <Fact>
    Public Sub TestDataFrameHasNoHeaderAndNoChecksum()
        Assert.Equal(New Byte() {&HBA, &HA1, &HA2, &HA3}, ins.sendTestData())
    End Sub

    <Fact>
    Public Sub SetPointTypeCopiesTheRouterOrCoordinatorFrameOrKeepsTheFiller()
        Assert.Equal(ins.getInstruction_SetToCoordinator(), ins.getInstruction_SetPointType(1))
        Assert.Equal(ins.getInstruction_SetToRouter(), ins.getInstruction_SetPointType(2))
        ' Type 3 copies neither frame, so the filler stays, and its last byte is 1+2+...+6 = 21 =
        ' 0x15.
        Assert.Equal(New Byte() {1, 2, 3, 4, 5, 6, &H15}, ins.getInstruction_SetPointType(3))
    End Sub

    <Fact>
    Public Sub SetNewPanIdTakesTheFirstTwoBytesAndNeedsTwo()
        ' The third input byte is ignored: FC+02+91+01+A9+08 = 577, and 577 And FF = 0x41.
        Assert.Equal(New Byte() {&HFC, &H2, &H91, &H1, &HA9, &H8, &H41}, ins.getInstruction_SetNewPanId(New Byte() {&HA9, &H8, &HFF}))
        Assert.Throws(Of IndexOutOfRangeException)(Sub() ins.getInstruction_SetNewPanId(New Byte() {&HA9}))
    End Sub

    <Fact>
    Public Sub PointRecordJoinsItsFieldsInOrder()
        Dim point As New Instruction With {.address = "1A2B", .description = "gate", .name = "P1", .displayRadio = "5",
            .displayColor = "Red", .locationPointX = "10", .locationPointY = "20", .mapX = "800", .mapY = "600", .mapPath = "map.png"}
        Assert.Equal("1A2B,gate,P1,5,Red,10,20,800,600,map.png", point.combinToString())
        ' An instance with no fields set still gives ten empty fields joined by nine commas.
        Assert.Equal(",,,,,,,,,", New Instruction().combinToString())
    End Sub
End Class
