''' <summary>
''' Builds the fixed-format byte frames sent to a wireless module and holds a set of string-valued
''' display and map attributes that can be flattened into one comma-separated line. Each
''' getInstruction_ method starts from a new seven-byte array literal, writes any caller-supplied
''' bytes into fixed slots, and then asks CalcuXY for the final byte. That final byte is the low
''' eight bits of the sum of the frame's bytes. The frame methods share no state with each other or
''' with the properties, so they can be called in any order, and each call returns a separate array.
''' </summary>
Public Class Instruction
    Private nameString As String
    Private descriptionString As String
    Private addressString
    Public Property address() As String
        Get
            Return addressString
        End Get
        Set(ByVal value As String)
            addressString = value
        End Set
    End Property
    Private displayRadioString
    Private displayColorString

    Private locationPointXstring As String
    Private locationPointYstring
    Private mapXstring
    Private mapYstring
    Private mapPathString As String
    Public Property name() As String
        Get
            Return nameString
        End Get
        Set(ByVal value As String)
            nameString = value
        End Set
    End Property

    Public Property description() As String
        Get
            Return descriptionString
        End Get
        Set(ByVal value As String)
            descriptionString = value
        End Set
    End Property

    Public Property displayRadio() As String
        Get
            Return displayRadioString
        End Get
        Set(ByVal value As String)
            displayRadioString = value
        End Set
    End Property

    Public Property displayColor() As String
        Get
            Return displayColorString
        End Get
        Set(ByVal value As String)
            displayColorString = value
        End Set
    End Property

    Public Property locationPointX() As String
        Get
            Return locationPointXstring
        End Get
        Set(ByVal value As String)
            locationPointXstring = value
        End Set
    End Property

    Public Property locationPointY() As String
        Get
            Return locationPointYstring
        End Get
        Set(ByVal value As String)
            locationPointYstring = value
        End Set
    End Property

    Public Property mapX() As String
        Get
            Return mapXstring
        End Get
        Set(ByVal value As String)
            mapXstring = value
        End Set
    End Property

    Public Property mapY() As String
        Get
            Return mapYstring
        End Get
        Set(ByVal value As String)
            mapYstring = value
        End Set
    End Property

    Public Property mapPath() As String
        Get
            Return mapPathString
        End Get
        Set(ByVal value As String)
            mapPathString = value
        End Set
    End Property

    '组合成一个字符串，用逗号（，）分隔
    Public Function combinToString() As String
        ' Fields are joined in the fixed order address, description, name, displayRadio,
        ' displayColor, locationPointX, locationPointY, mapX, mapY, mapPath, so there are always
        ' ten fields and nine commas. This order differs from the declaration order, and any code
        ' that splits the line must use the same order. An unset field adds nothing between its
        ' commas, because & treats Nothing as an empty string.
        Return Me.address & "," & Me.description & "," & Me.name & "," & Me.displayRadio & "," & Me.displayColor & _
               "," & Me.locationPointX & "," & Me.locationPointY & "," & Me.mapX & "," & Me.mapY & "," & Me.mapPath
    End Function

    '计算校验和
    Public Function CalcuXY(ByVal instruction() As Byte) As Byte
        ' The running total is an Integer, so adding up to 255 bytes of at most 255 each cannot
        ' overflow before the mask is applied.
        Dim sumXY As Integer = 0
        ' Every byte of the array is summed, including the last slot. Callers therefore leave the
        ' checksum slot at zero when they call this, so it adds nothing to the total.
        For i As Byte = 0 To instruction.Length - 1
            sumXY = sumXY + instruction(i)
        Next
        ' Masking keeps the value in 0 to 255, so the conversion to a Byte cannot overflow however
        ' large the sum gets.
        Return sumXY And &HFF
    End Function

    '测试命令
    Public Function getInstruction_TestBraudRate() As Byte()
        ' Worked checksum: FC+00+91+07+97+A7 is 252+0+145+7+151+167 = 722, and 722 And 255 = 210,
        ' so index 6 becomes &HD2.
        Dim instruction() As Byte = {&HFC, &H0, &H91, &H7, &H97, &HA7, &H0}
        ' Index 6 is still zero here, so the checksum covers only the first six bytes. Writing the
        ' checksum before another slot changed would leave it stale.
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function
    '读取PANid命令
    Public Function getInstruction_ReadPanId() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &H3, &HA3, &HB3, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function
    '读取mac地址命令
    Public Function getInstruction_ReadMacAddress() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &H8, &HA8, &HB8, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '读取信道命令
    Public Function getInstruction_ReadChannel() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &HD, &H34, &H2B, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function
    '读取坐标类型
    Public Function getInstruction_ReadPointType() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &HB, &HCB, &HEB, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function
    '读取用户地址
    Public Function getInstruction_ReadUserAddress() As Byte()
        Dim instruction() As Byte = {&HFC, &H33, &HD4, &HA1, &HA2, &H1, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function


    '读取允许加入命令
    Public Function getInstruction_ReadAllowJoin() As Byte()
        Dim instruction() As Byte = {&HFC, &H1, &H91, &H8A, &H9D, &HA1, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '发送测试数据
    Public Function sendTestData() As Byte()
        ' Unlike every other frame builder here, this returns four bytes with no checksum
        ' appended.
        Dim instruction() As Byte = {&HBA, &HA1, &HA2, &HA3}
        Return instruction
    End Function


    '读取短地址
    Public Function getInstruction_ReadShortAddress() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &H4, &HC4, &HD4, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function


    '重启模块命令
    Public Function getInstruction_RestartModule() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &H87, &H6A, &H35, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置为协调器命令
    Public Function getInstruction_SetToCoordinator() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &H9, &HA9, &HC9, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置为路由器命令
    Public Function getInstruction_SetToRouter() As Byte()
        Dim instruction() As Byte = {&HFC, &H0, &H91, &HA, &HBA, &HDA, &H0}
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function


    '设置新的PanId值，要大于或等于2字节
    Public Function getInstruction_SetNewPanId(ByVal newPanId() As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H2, &H91, &H1, &H0, &H0, &H0}
        ' newPanId must have at least two elements, or indexing throws. Only the first two are
        ' used, and any extra bytes are ignored.
        instruction(4) = newPanId(0)
        instruction(5) = newPanId(1)
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function


    '设置信道
    Public Function getInstruction_SetChannel(ByVal input As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H1, &H91, &HC, &H0, &H1A, &H0}
        ' The channel byte goes in slot 4 while slot 5 stays fixed. This differs from the one-byte
        ' setters further down, which place their input in slot 5.
        instruction(4) = input
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置波特率
    Public Function getInstruction_SetBraudRate(ByVal input As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H1, &H91, &H6, &H0, &HF6, &H0}
        ' As with the channel frame, the caller's byte fills slot 4 and the checksum is recomputed
        ' over it.
        instruction(4) = input
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置传输模式
    Public Function getInstruction_SetTransferModel(ByVal input As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H1, &H91, &H64, &H58, &H0, &H0}
        ' The mode byte replaces the zero in slot 5, so it takes part in the checksum computed on
        ' the next line.
        instruction(5) = input
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function


    '设置用户地址
    Public Function getInstruction_SetUserAddress(ByVal input() As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H32, &HC3, &H0, &H0, &H1, &H0}
        ' Two bytes come from input, which must have at least two elements. Slot 5 keeps its fixed
        ' value of 1 and is included in the checksum.
        instruction(3) = input(0)
        instruction(4) = input(1)
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置允许加入命令，参数改为1时为允许加入，参数改为0时为禁止加入
    Public Function getInstruction_SetAllowJoin(ByVal input As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H1, &H91, &H8A, &H9D, &H0, &H0}
        ' Apart from slot 5, the frame matches getInstruction_ReadAllowJoin. Passing &HA1
        ' therefore yields exactly the same seven bytes as that read frame.
        instruction(5) = input
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置需不需要校验
    Public Function getInstruction_SetUartParity(ByVal input As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H1, &H91, &H9E, &H46, &H0, &H0}
        ' Slot 5 carries the caller's byte unchanged. No range check is made, so any byte value is
        ' encoded as given.
        instruction(5) = input
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置禁止设置，参数改为1时禁止设置，改为0时允许设置
    Public Function getInstruction_SetProhibitSetting(ByVal input As Byte) As Byte()
        Dim instruction() As Byte = {&HFC, &H1, &H91, &H1A, &H27, &H0, &H0}
        ' As with the other one-byte setters, the caller's byte becomes part of the checksum.
        instruction(5) = input
        instruction(6) = CalcuXY(instruction)
        Return instruction
    End Function

    '设置坐标类型,1为网状坐标，2为二维坐标
    Public Function getInstruction_SetPointType(ByVal input As Byte) As Byte()
        ' These placeholder bytes remain in the result unless input selects one of the two cases
        ' below. Index 6 starts at zero so the later checksum sums only the first six slots.
        Dim emptyData() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, &H0}
        Dim commandSetCoordinator() As Byte = {&HFC, &H0, &H91, &H9, &HA9, &HC9, &H0}
        Dim commandSetRouter() As Byte = {&HFC, &H0, &H91, &HA, &HBA, &HDA, &H0}
        ' Input 2 copies the six bytes that getInstruction_SetToRouter sends. Any other value
        ' leaves the placeholder bytes 1 to 6, which sum to 21, so the frame ends with &H15.
        Select Case input
            ' Input 1 copies the same six bytes that getInstruction_SetToCoordinator sends.
            Case 1
                For i = 0 To 5
                    emptyData(i) = commandSetCoordinator(i)
                Next
            Case 2
                For i = 0 To 5
                    emptyData(i) = commandSetRouter(i)
                Next
        End Select
        ' The checksum is taken only after the copy, so it matches whichever six bytes were kept.
        emptyData(6) = CalcuXY(emptyData)
        Return emptyData
    End Function


End Class
