Public Class FSKSetTests
    Private Shared Function openFSKSet(ByVal port As String) As FSKSet
        Dim fsk = Screen.OpenFromMain(Of FSKSet)(1, Function(m) m.Button2)
        fsk.ComboBox1.Text = port
        Return fsk
    End Function

    Private Shared Sub waitFor(ByVal fsk As FSKSet, ByVal state As Byte)
        ' Both the status and Button2.Enabled must hold, so a status that is set before the screen
        ' re-enables Button2 does not end the wait.
        Screen.PumpUntil(Function() FSKSetParameter.FSKsys_StatusCount = state AndAlso fsk.Button2.Enabled, "state " & state)
    End Sub

    <Fact>
    Public Sub LinkReadWriteAndReadBackThroughTheScreen()
        Using module1 As New StandIn("fsk", 33)
            Screen.OnUiThread(
                Sub()
                    Dim fsk = openFSKSet(module1.Port)
                    fsk.ComboBox2.Text = "9600"
                    fsk.Button2.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Linked)
                    ' A good link shows the T137 text followed by 3.3 and enables read, write and
                    ' restart.
                    Assert.Equal(languageSelect.T137(1) & "3.3", fsk.Label6.Text)
                    Assert.True(fsk.Button3.Enabled And fsk.Button4.Enabled And fsk.Button5.Enabled)

                    fsk.Button3.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Readed)
                    Assert.Equal("A908", fsk.TextBox12.Text)
                    Assert.Equal("00124B001A2B3C4D", fsk.TextBox20.Text)
                    Assert.Equal("2B4D", fsk.TextBox21.Text)
                    Assert.Equal("C01", fsk.ComboBox13.Text)

                    fsk.TextBox15.Text = "1234"
                    fsk.ComboBox13.Text = "C05"
                    ' Editing rebuilds the preview: the T180 text and a frame whose bytes include
                    ' the read A908 as A9 08 and the typed 12 34.
                    Assert.Contains(languageSelect.T180(1), fsk.RichTextBox1.Text)
                    Assert.Contains("FC 2B 03 44 54 4B A5 01 A9 08 22 01 12 34", fsk.RichTextBox1.Text)
                    fsk.Button4.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Writed)
                    ' An accepted write ends with T383 on green; the restart test shows the
                    ' refused case in red.
                    Assert.EndsWith(languageSelect.T383(1), fsk.RichTextBox1.Text)
                    Assert.Equal(Color.Green, fsk.RichTextBox1.BackColor)

                    fsk.Button3.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Readed)
                    ' The second read returns the edited values, ComboBox33 follows ComboBox13,
                    ' and ComboBox22 shows FSK_TotalParameter(1).
                    Assert.Equal("1234", fsk.TextBox15.Text)
                    Assert.Equal("C05", fsk.ComboBox13.Text)
                    Assert.Equal("C05", fsk.ComboBox33.Text)
                    Assert.Equal(FSKSetParameter.FSK_TotalParameter(1), fsk.ComboBox22.Text)
                End Sub)
        End Using
    End Sub

    Private Shared Sub link(ByVal fsk As FSKSet)
        fsk.ComboBox2.Text = "9600"
        fsk.Button2.PerformClick()
        waitFor(fsk, FSKSetParameter.FSKsys_Linked)
    End Sub

    <Fact>
    Public Sub NoModuleAnsweringOrNoPortEndsInTheLinkErrorState()
        Using line As New StandIn(Nothing)
            Screen.OnUiThread(
                Sub()
                    Dim fsk = openFSKSet(line.Port)
                    fsk.ComboBox2.Text = "9600"
                    fsk.Button2.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_LinkError)
                    ' With no reply the link counter stands at 2 and the labels show T140 and
                    ' T141.
                    Assert.Equal(2, FSKSetParameter.FSK_linkCounter)
                    Assert.Equal(languageSelect.T140(1), fsk.Label5.Text)
                    Assert.Equal(languageSelect.T141(1), fsk.Label6.Text)
                    Assert.False(fsk.Button3.Enabled)

                    ' An empty port with the T310 baud entry also ends in LinkError, leaving both
                    ' combo boxes enabled for another choice.
                    fsk.ComboBox1.Text = ""
                    fsk.ComboBox2.Text = languageSelect.T310(1)
                    fsk.Button2.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_LinkError)
                    Assert.True(fsk.ComboBox1.Enabled And fsk.ComboBox2.Enabled)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnInvalidEntryIsMarkedAndWriteSendsNothing()
        Using module1 As New StandIn("fsk", 33)
            Screen.OnUiThread(
                Sub()
                    Dim fsk = openFSKSet(module1.Port)
                    link(fsk)
                    fsk.TextBox12.Text = "XYZ1"
                    ' XYZ1 fails the four-hex-digit check, so the field turns red and the log
                    ' holds only the " -- " prefix and FSKErrorList(2).
                    Assert.Equal(Color.Red, fsk.TextBox12.ForeColor)
                    Assert.Equal(" -- " & FSKSetParameter.FSKErrorList(2), fsk.RichTextBox1.Text)
                    fsk.Button4.PerformClick()
                    Assert.Equal(FSKSetParameter.FSKsys_Readed, FSKSetParameter.FSKsys_StatusCount)
                    Screen.Pump(500)
                    Assert.Empty(module1.Frames("RX FC 2B"))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RestartLeavesOnlyLinkOpenAndWriteOrReadWithoutAnswerFail()
        Using module1 As New StandIn("fsk", 33)
            Screen.OnUiThread(
                Sub()
                    Dim fsk = openFSKSet(module1.Port)
                    link(fsk)
                    fsk.Button5.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Restarted)
                    ' Restart shows T330, returns the link button to T129 and disables the other
                    ' three buttons, so a new link is needed.
                    Assert.EndsWith(languageSelect.T330(1), fsk.RichTextBox1.Text)
                    Assert.Equal(languageSelect.T129(1), fsk.Button2.Text)
                    Assert.False(fsk.Button3.Enabled Or fsk.Button4.Enabled Or fsk.Button5.Enabled)

                    link(fsk)
                    module1.StopModule()
                    ' With the module stopped, write still reaches FSKsys_Writed but ends with
                    ' T386 on red.
                    fsk.Button4.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Writed)
                    Assert.EndsWith(languageSelect.T386(1), fsk.RichTextBox1.Text)
                    Assert.Equal(Color.Red, fsk.RichTextBox1.BackColor)

                    ' The failed read's message box is closed as a user would.
                    Dim closer As New Timer With {.Interval = 100, .Enabled = True}
                    ' Closes any modal form every 100 ms; while the failed read's message box
                    ' stays open, the read cannot return to FSKsys_Linked.
                    AddHandler closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList().ForEach(Sub(box) box.Close())
                    fsk.Button3.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Linked)
                    closer.Dispose()
                    Assert.True(fsk.Button3.Enabled And fsk.Button4.Enabled And fsk.Button5.Enabled)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub WriteReplyStatusIsWrittenFailedOrProhibited()
        ' Byte 2 decides: &HA, &HB and &HC give 10, 11 and 12, &HD gives 0, and a first byte of
        ' &HFB gives 0 despite &HA in byte 2.
        Assert.Equal(10, loraFunction1.writeBackParameters(New Byte() {&HFA, 4, &HA, 3, &H44, &H54, &H4B, &H8C}, 8))
        Assert.Equal(11, loraFunction1.writeBackParameters(New Byte() {&HFA, 4, &HB, 3, &H44, &H54, &H4B, &H8D}, 8))
        Assert.Equal(12, loraFunction1.writeBackParameters(New Byte() {&HFA, 4, &HC, 3, &H44, &H54, &H4B, &H8E}, 8))
        Assert.Equal(0, loraFunction1.writeBackParameters(New Byte() {&HFA, 4, &HD, 3, &H44, &H54, &H4B, &H8F}, 8))
        Assert.Equal(0, loraFunction1.writeBackParameters(New Byte() {&HFB, 4, &HA, 3, &H44, &H54, &H4B, &H8D}, 8))
    End Sub

    <Fact>
    Public Sub HexConversionsAtTheirEdges()
        Assert.Equal("00", publicFunction.value_to_Hex_String(0))
        Assert.Equal("0A", publicFunction.value_to_Hex_String(10))
        Assert.Equal("FF", publicFunction.value_to_Hex_String(255))
        Assert.Equal(0, publicFunction.hexString_to_hexValue("0"))
        Assert.Equal(15, publicFunction.hexString_to_hexValue("F"))
        For Each notADigit In {"G", "", "12"}
            Assert.True(publicFunction.hexString_to_hexValue(notADigit) >= 16, notADigit)
        Next
        Assert.True(publicFunction.checkHexInputValid("A908"))
        ' XYZ1 fails on a digit; the others fail on lengths 3, 5 and 0.
        For Each invalid In {"XYZ1", "A90", "A9081", ""}
            Assert.False(publicFunction.checkHexInputValid(invalid), invalid)
        Next
        ' A9 and 08 give 169 × 256 + 8 = 43272.
        Assert.Equal(43272, publicFunction.hexString_to_uint16("A908"))
        Assert.Equal(65535, publicFunction.hexString_to_uint16("FFFF"))
    End Sub

    <Fact>
    Public Sub LinkAndReadRepliesWithAWrongByteOrChecksumAreRefused()
        Dim fsk As New FSKSet()
        Dim linkReply As Byte() = {&HFA, 6, &HA, 1, &H44, &H54, &H4B, 0, 33, &HF}
        ' The ten-byte reply gives 1; its first nine bytes alone, or the reply with byte 4 changed
        ' from &H44 to &H45, give 0.
        Assert.Equal(1, fsk.FSK_isLinkedtoModule(linkReply))
        Assert.Equal(0, fsk.FSK_isLinkedtoModule(linkReply.Take(9).ToArray()))
        linkReply(4) = &H45
        Assert.Equal(0, fsk.FSK_isLinkedtoModule(linkReply))

        ' The check is non-public, so reflection reaches it, and the length 53 is passed as a
        ' Byte.
        Dim isRightReadData = GetType(FSKSet).GetMethod("FSKisRight_readData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim readReply(52) As Byte
        readReply(0) = &HFA : readReply(1) = 49 : readReply(2) = &HA : readReply(3) = 2 : readReply(20) = &H77
        ' The last of the 53 bytes comes from getXY over the array; the reply passes, but fails
        ' with that byte raised by one or with byte 1 set to 48.
        readReply(52) = SupperPointData.getXY(readReply, 53)
        Assert.True(isRightReadData.Invoke(fsk, New Object() {readReply, CByte(53)}))
        readReply(52) += 1
        Assert.False(isRightReadData.Invoke(fsk, New Object() {readReply, CByte(53)}))
        readReply(52) -= 1
        readReply(1) = 48
        Assert.False(isRightReadData.Invoke(fsk, New Object() {readReply, CByte(53)}))
    End Sub
End Class
