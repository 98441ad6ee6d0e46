''' <summary>
''' Tests the ZigbeeConfigCC2650 screen in language 1 against StandIn modules of versions 77 and 72,
''' and tests its linked-version handling directly. Tests chain openAndLink, read, edit and the
''' write button. read and edit each clear the log and wait for the T180(1) marker text, and
''' shownFrame then takes the hex frame after the last such marker. Frames that StandIn logs are
''' compared with that shown frame, so the bytes displayed are checked against the bytes sent.
''' </summary>
Public Class ZigbeeConfigTests
    Private Shared Function openAndLink(ByVal port As String) As ZigbeeConfigCC2650
        Dim zigbee = Screen.OpenFromMain(Of ZigbeeConfigCC2650)(1, Function(m) m.Button1)
        zigbee.ComboBox1.Text = port
        zigbee.Button1.PerformClick()
        Return zigbee
    End Function

    ''' <summary>
    ''' Reads, and returns the log as the read display left it before the write frame replaced it.
    ''' </summary>
    Private Shared Function read(ByVal zigbee As ZigbeeConfigCC2650) As String
        zigbee.RichTextBox1.Text = ""
        zigbee.Button2.PerformClick()
        Dim shown As String = ""
        Screen.PumpUntil(Function()
                             ' shown keeps the latest log that still holds the T146(1) text,
                             ' because the later write-frame display removes it.
                             If zigbee.RichTextBox1.Text.Contains(languageSelect.T146(1)) Then shown = zigbee.RichTextBox1.Text
                             Return shown <> "" AndAlso zigbee.RichTextBox1.Text.Contains(languageSelect.T180(1))
                         End Function, "the write frame after the read")
        Return shown
    End Function

    Private Shared Function shownFrame(ByVal zigbee As ZigbeeConfigCC2650) As String
        Dim log = zigbee.RichTextBox1.Text
        ' The last marker is used, so earlier frames left in the log are skipped; callers wait for
        ' the marker first.
        Return log.Substring(log.LastIndexOf(languageSelect.T180(1)) + languageSelect.T180(1).Length).Trim()
    End Function

    Private Shared Sub edit(ByVal zigbee As ZigbeeConfigCC2650, ByVal box As TextBox, ByVal text As String)
        zigbee.RichTextBox1.Text = ""
        box.Text = text
        ' Changing the box rebuilds the write frame by itself. Because the log was cleared, a new
        ' marker shows that the rebuild ran, and the 50 ms pump lets the remaining queued messages
        ' run.
        Screen.PumpUntil(Function() zigbee.RichTextBox1.Text.Contains(languageSelect.T180(1)), "the rebuilt write frame")
        Screen.Pump(50)
    End Sub

    <Fact>
    Public Sub LinkReadEditWriteAndReadBackAtVersion77()
        Using module1 As New StandIn("zigbee", 77)
            Screen.OnUiThread(
                Sub()
                    Dim zigbee = openAndLink(module1.Port)
                    ' The label shows 77, the last byte of StandIn's reply to the link frame.
                    Assert.Equal(languageSelect.T137(1) & "77", zigbee.Label9.Text)
                    Assert.Equal(Color.Green, zigbee.Label8.BackColor)
                    Assert.Equal(languageSelect.T136(1), zigbee.Button1.Text)
                    Assert.True(Parameter.FirmwareVersionAbove72)
                    Assert.True(zigbee.Button2.Enabled And Not zigbee.Button3.Enabled And Not zigbee.Button4.Enabled)

                    Dim shown = read(zigbee)
                    ' The MAC and short address are fixed in StandIn. Other fields come from its
                    ' stored write bytes; for example, byte 4 (2A) lands in TextBox1.
                    Assert.Contains(languageSelect.T148(1) & ": 00 12 4B 00 1A 2B 3C 4D", shown)
                    Assert.Contains(languageSelect.T146(1) & ": 1C 4D", shown)
                    Assert.Equal("2A", zigbee.TextBox1.Text)
                    Assert.Equal("20", zigbee.ComboBox3.Text)
                    Assert.Equal(languageSelect.T203(1), zigbee.ComboBox18.Text)
                    Assert.True(zigbee.Button3.Enabled And zigbee.Button4.Enabled)
                    ' 0x27 is 39, and StandIn's length rule for command 7 adds 3, giving 42 bytes.
                    Assert.Equal(42, shownFrame(zigbee).Split(" "c).Length)

                    edit(zigbee, zigbee.TextBox2, "55")
                    Dim frame = shownFrame(zigbee)
                    ' Byte 8 carries TextBox2: it was 66 in StandIn's stored write and is now 55,
                    ' while bytes 9 onward keep their read values.
                    Assert.StartsWith("FC 27 07 02 2A 01 14 01 55 77", frame)
                    zigbee.Button3.PerformClick()
                    Assert.EndsWith(languageSelect.T142(1) & vbLf & languageSelect.T143(1), zigbee.RichTextBox1.Text.Replace(vbCrLf, vbLf).TrimEnd())
                    Assert.Single(module1.Frames("RX " & frame))

                    ' StandIn stores the written bytes from index 3 at the same indexes, so this
                    ' read returns the 55 just written.
                    read(zigbee)
                    Assert.Equal("55", zigbee.TextBox2.Text)

                    zigbee.Close()
                    ' The command 6 frame is 06 + 3 = 9 bytes long, and the port must be closed
                    ' once it has gone out.
                    Screen.PumpUntil(Function() module1.Frames("RX FC 06 06 44 54 4B AA BB 50").Any(), "the reset frame on closing")
                    Assert.False(zigbee.MyComPort.IsOpen)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Version72ReadsAndWritesTheOldLayoutWithoutKeyBlock()
        Using module1 As New StandIn("zigbee", 72)
            Screen.OnUiThread(
                Sub()
                    Dim zigbee = openAndLink(module1.Port)
                    Assert.False(Parameter.FirmwareVersionAbove72)
                    read(zigbee)
                    Dim frame = shownFrame(zigbee)
                    ' 0x21 is 33, plus 3 gives 36 bytes, six fewer than at 77, because StandIn
                    ' adds its last six stored bytes only above version 72.
                    Assert.Equal(36, frame.Split(" "c).Length)
                    Assert.StartsWith("FC 21 07 02 2A 01 14 01 66 77 AA BB", frame)
                    Assert.False(zigbee.ComboBox18.Visible)
                    zigbee.Button3.PerformClick()
                    Assert.Single(module1.Frames("RX " & frame))
                    Assert.Contains(languageSelect.T142(1), zigbee.RichTextBox1.Text)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnInvalidEntryIsMarkedAndDisablesWrite()
        Using module1 As New StandIn("zigbee", 77)
            Screen.OnUiThread(
                Sub()
                    Dim zigbee = openAndLink(module1.Port)
                    read(zigbee)
                    ' edit waits for the T180(1) marker, so an invalid entry must still leave that
                    ' marker in the log.
                    edit(zigbee, zigbee.TextBox2, "XY")
                    Assert.Equal("Error", zigbee.TextBox2.Text)
                    Assert.Contains(languageSelect.T404(1), zigbee.RichTextBox1.Text)
                    Assert.False(zigbee.Button3.Enabled)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub LinkedVersionSetsTheListsAndLocks()
        Screen.OnUiThread(
            Sub()
                Dim zigbee = Screen.OpenFromMain(Of ZigbeeConfigCC2650)(1, Function(m) m.Button1)
                ' No port is opened here. is_ButtonDown is set by hand, and each link reply goes
                ' straight to ModuleConfigLinked, with the version at index 8.
                zigbee.is_ButtonDown = True
                ' version: node types offered, transfer types offered, second node types offered, antenna open
                Dim expected = New Dictionary(Of Byte, Integer()) From {
                    {70, {2, 1, 0, 1}}, {71, {2, 1, 0, 1}}, {72, {3, 1, 0, 1}}, {73, {3, 1, 0, 1}}, {74, {3, 4, 0, 1}},
                    {75, {3, 4, 0, 0}}, {76, {3, 4, 0, 0}}, {77, {3, 5, 2, 1}}, {78, {3, 5, 2, 0}}, {79, {3, 5, 2, 0}}}
                For Each version In expected.Keys
                    ' Clearing before each call makes the count reflect only this version's call,
                    ' not items left from the previous one.
                    zigbee.ComboBox16.Items.Clear()
                    ZigbeeConfigLinked.ModuleConfigLinked(New Byte() {&HFA, 6, &HA, 1, &H44, &H54, &H4B, 0, version, 0})
                    Dim state = {zigbee.ComboBox2.Items.Count, zigbee.ComboBox4.Items.Count, zigbee.ComboBox16.Items.Count, If(zigbee.ComboBox9.Enabled, 1, 0)}
                    Assert.True(expected(version).SequenceEqual(state), "version " & version & ": " & String.Join(",", state))
                    Assert.Equal(version, Parameter.ModuleVersion)
                Next
                ' After the last version, 79, ComboBox2 and ComboBox5 stay disabled, with
                ' ComboBox5 at 115200.
                Assert.False(zigbee.ComboBox2.Enabled Or zigbee.ComboBox5.Enabled)
                Assert.Equal("115200", zigbee.ComboBox5.Text)
                ZigbeeConfigLinked.ModuleConfigLinked(New Byte() {&HFA, 6, &HA, 1, &H44, &H54, &H4B, 0, 80, 0})
                Assert.Equal(5, zigbee.ComboBox4.Items.Count)
                ' A router after a locking layout gets its role, serial and antenna boxes back.
                ZigbeeConfigLinked.ModuleConfigLinked(New Byte() {&HFA, 6, &HA, 1, &H44, &H54, &H4B, 0, 71, 0})
                Assert.True(zigbee.ComboBox2.Enabled And zigbee.ComboBox5.Enabled And zigbee.ComboBox8.Enabled And zigbee.ComboBox9.Enabled)
            End Sub)
    End Sub
End Class
