' Drives a Windows Forms dialog that finds a radio module on a serial port, reads its settings
' into the shared FSKSetParameter.FSKconfig record, lets the user edit them, and then writes the
' settings back or restarts the module. Each action button sends a fixed frame through MyComPort
' and arms a one-shot timer. That timer's tick collects the reply, closes the port and moves
' FSKSetParameter.FSKsys_StatusCount to the next state. butonEnableCtl then maps that state onto
' the buttons, labels and allowCellChange. Field edits run a chain gated by allowCellChange:
' FSK_displayToConfig reads the boxes into FSKconfig and sets the error flags, display_error
' collects them, and FSK_configToWriteIns with FSKdisplayWriteIns rebuild and show the outgoing
' frame. Replies are kept in the shared loraSettingParameter.getData and getDataLen fields.
Imports LORAInsCLL

Public Class FSKSet
    ''' <summary>
    ''' The order of these calls matters. Default settings must be in FSKconfig before
    ''' initParameters runs, because initParameters ends by displaying FSKconfig. The form ends in
    ''' the Start state, so only linking and help are available at first.
    ''' </summary>
    Private Sub FSKSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim myPort() As String
        Dim strname As String
        Dim Baut As String
        myPort = System.IO.Ports.SerialPort.GetPortNames()  '获取所有有效串口，返回数组；

        ' When no port exists, ComboBox1 stays empty. A later link attempt then cannot open the
        ' port and ends in the link-error state.
        If System.IO.Ports.SerialPort.GetPortNames().Count >= 1 Then
            For Each strname In myPort
                ComboBox1.Items.Add(strname)
            Next
            ComboBox1.Text = ComboBox1.Items(0)
        End If

        ' ComboBox2 lists every FSKString_BraudRate entry from index 0 and starts on entry 0. The
        ' module baud boxes use only entries 1 to 8.
        For Each Baut In FSKSetParameter.FSKString_BraudRate
            ComboBox2.Items.Add(Baut)
        Next
        ComboBox2.Text = FSKSetParameter.FSKString_BraudRate(0)

        Me.Text = languageSelect.T408(languageSelect.language) + "   " + FSKSetParameter.FSKVersion

        initButton()
        FSK_getDefaultParameter()
        clearDisplay()
        initParameters()
        FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Start
        butonEnableCtl()

    End Sub
    ''' <summary>
    ''' Button2 starts with the T129 text, and Button2_Click compares against that text to tell a
    ''' link request from a disconnect.
    ''' </summary>
    Private Sub initButton()
        Button2.Text = languageSelect.T129(languageSelect.language)
        Button3.Text = languageSelect.T130(languageSelect.language)
        Button4.Text = languageSelect.T131(languageSelect.language)
        Button5.Text = languageSelect.T132(languageSelect.language)
        Button1.Text = languageSelect.T372(languageSelect.language)
    End Sub

    ''' <summary>
    ''' Sets the enabled state of the controls for the current value of FSKsys_StatusCount, so every
    ''' state change must be followed by a call here. Button1, the help button, is always enabled.
    ''' The four busy states (linking, reading, writing, restarting) disable Button2 to Button5 and
    ''' set allowCellChange to 0, so the edit handlers ignore the text changes that timers and reads
    ''' make. The finished states set allowCellChange back to 1.
    ''' </summary>
    Private Sub butonEnableCtl()
        Button1.Enabled = True
        Select Case FSKSetParameter.FSKsys_StatusCount
            ' Idle layout: only Button2 and the port and baud pickers can be used. Label4 turns
            ' gray as the link indicator, and the log is emptied.
            Case FSKSetParameter.FSKsys_Start
                Button2.Enabled = True
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False

                Button2.Text = languageSelect.T129(languageSelect.language)

                Label2.Text = languageSelect.T116(languageSelect.language)
                Label3.Text = languageSelect.T398(languageSelect.language)
                Label4.Text = "  "
                Label4.BackColor = Color.Gray
                Label5.Text = languageSelect.T125(languageSelect.language)
                Label6.Text = languageSelect.T117(languageSelect.language)
                ComboBox1.Enabled = True
                ComboBox2.Enabled = True
                RichTextBox1.Text = ""
                RichTextBox1.BackColor = Color.White
                FSKSetParameter.allowCellChange = 1
            ' Label4 turns red while a link search runs. The pickers are locked so the port
            ' settings cannot change between attempts.
            Case FSKSetParameter.FSKsys_IsLinking
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False
                Label4.BackColor = Color.Red
                ComboBox1.Enabled = False
                ComboBox2.Enabled = False
                RichTextBox1.BackColor = Color.White
                FSKSetParameter.allowCellChange = 0
            ' Label4 turns green. Button2 now shows T136, which Button2_Click treats as a
            ' disconnect that returns to Start.
            Case FSKSetParameter.FSKsys_Linked
                Label4.BackColor = Color.Green
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                Button2.Text = languageSelect.T136(languageSelect.language)
                FSKSetParameter.allowCellChange = 1

            Case FSKSetParameter.FSKsys_IsReading
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False
                RichTextBox1.BackColor = Color.White
                FSKSetParameter.allowCellChange = 0
            ' A finished read or write re-enables every command but leaves the log and its
            ' background color as the timer set them.
            Case FSKSetParameter.FSKsys_Readed
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                FSKSetParameter.allowCellChange = 1
            Case FSKSetParameter.FSKsys_ISWriting
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False
                RichTextBox1.BackColor = Color.White
                FSKSetParameter.allowCellChange = 0
            Case FSKSetParameter.FSKsys_Writed
                Button2.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                FSKSetParameter.allowCellChange = 1
            Case FSKSetParameter.FSKsys_ISRestarting
                Button2.Enabled = False
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False
                RichTextBox1.BackColor = Color.White
                FSKSetParameter.allowCellChange = 0

            ' After a restart the module must be linked again, so this state restores the idle
            ' layout of Start. Unlike Start, it keeps the log text that shows the restart reply.
            Case FSKSetParameter.FSKsys_Restarted
                Button2.Enabled = True
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False
                RichTextBox1.BackColor = Color.White
                Button2.Text = languageSelect.T129(languageSelect.language)

                ComboBox1.Enabled = True
                ComboBox2.Enabled = True
                Label4.Text = "  "
                Label4.BackColor = Color.Gray
                Label5.Text = languageSelect.T125(languageSelect.language)
                Label6.Text = languageSelect.T117(languageSelect.language)
                FSKSetParameter.allowCellChange = 1
            ' Same layout as Start but with the T140 and T141 texts. Button2 keeps the T129 text
            ' it had when the search began, so pressing it again starts a new search.
            Case FSKSetParameter.FSKsys_LinkError
                Button2.Enabled = True
                Button3.Enabled = False
                Button4.Enabled = False
                Button5.Enabled = False
                Label4.Text = "  "
                Label4.BackColor = Color.Gray
                Label5.Text = languageSelect.T140(languageSelect.language)
                Label6.Text = languageSelect.T141(languageSelect.language)
                ComboBox1.Enabled = True
                ComboBox2.Enabled = True
                RichTextBox1.BackColor = Color.White
                FSKSetParameter.allowCellChange = 1
        End Select
    End Sub
    ''' <summary>
    ''' Empties every field of both setting groups and resets their colors, so values from an
    ''' earlier read cannot stay on screen. The fixed data-bit and stop-bit boxes 17, 18, 37 and 38
    ''' are left alone. Button3 and the read timer call it while the status is IsReading, so
    ''' allowCellChange is 0 and the edit handlers ignore the emptied texts.
    ''' </summary>
    Private Sub clearDisplay()
        ComboBox11.Text = ""
        TextBox12.Text = ""
        ComboBox13.Text = ""
        ComboBox14.Text = ""
        TextBox15.Text = ""
        ComboBox16.Text = ""
        ComboBox19.Text = ""
        TextBox20.Text = ""
        TextBox21.Text = ""
        ComboBox22.Text = ""

        ComboBox31.Text = ""
        TextBox32.Text = ""
        ComboBox33.Text = ""
        ComboBox34.Text = ""
        TextBox35.Text = ""
        ComboBox36.Text = ""
        ComboBox39.Text = ""
        TextBox40.Text = ""
        TextBox41.Text = ""
        ComboBox42.Text = ""

        ComboBox11.ForeColor = Color.Black
        TextBox12.ForeColor = Color.Black
        ComboBox13.ForeColor = Color.Black
        ComboBox14.ForeColor = Color.Black
        TextBox15.ForeColor = Color.Black
        ComboBox16.ForeColor = Color.Black
        ComboBox19.ForeColor = Color.Black
        TextBox20.ForeColor = Color.Black
        TextBox21.ForeColor = Color.Black
        ComboBox22.ForeColor = Color.Black

        ComboBox31.ForeColor = Color.Black
        TextBox32.ForeColor = Color.Black
        ComboBox33.ForeColor = Color.Black
        ComboBox34.ForeColor = Color.Black
        TextBox35.ForeColor = Color.Black
        ComboBox36.ForeColor = Color.Black
        ComboBox39.ForeColor = Color.Black
        TextBox40.ForeColor = Color.Black
        TextBox41.ForeColor = Color.Black
        ComboBox42.ForeColor = Color.Black

    End Sub
    ''' <summary>
    ''' Resets only the text colors. FSK_displayToConfig calls it first, so after a pass only the
    ''' fields that failed in that pass are red.
    ''' </summary>
    Private Sub clearZitiColor()

        ComboBox11.ForeColor = Color.Black
        TextBox12.ForeColor = Color.Black
        ComboBox13.ForeColor = Color.Black
        ComboBox14.ForeColor = Color.Black
        TextBox15.ForeColor = Color.Black
        ComboBox16.ForeColor = Color.Black
        ComboBox19.ForeColor = Color.Black
        TextBox20.ForeColor = Color.Black
        TextBox21.ForeColor = Color.Black
        ComboBox22.ForeColor = Color.Black

        ComboBox31.ForeColor = Color.Black
        TextBox32.ForeColor = Color.Black
        ComboBox33.ForeColor = Color.Black
        ComboBox34.ForeColor = Color.Black
        TextBox35.ForeColor = Color.Black
        ComboBox36.ForeColor = Color.Black
        ComboBox39.ForeColor = Color.Black
        TextBox40.ForeColor = Color.Black
        TextBox41.ForeColor = Color.Black
        ComboBox42.ForeColor = Color.Black

    End Sub
    ''' <summary>
    ''' Fills the labels, the fixed choice lists and starting texts for both setting groups. It ends
    ''' with FSK_displayConfigData, which overwrites these starting texts with the values already in
    ''' FSKconfig.
    ''' </summary>
    Private Sub initParameters()

        Label11.Text = languageSelect.T338(languageSelect.language)
        Label12.Text = languageSelect.T366(languageSelect.language)
        Label13.Text = languageSelect.T121(languageSelect.language)
        Label14.Text = languageSelect.T123(languageSelect.language)
        Label15.Text = languageSelect.T124(languageSelect.language) & "(Hex)"
        Label16.Text = languageSelect.T125(languageSelect.language)
        Label17.Text = languageSelect.T126(languageSelect.language)
        Label18.Text = languageSelect.T127(languageSelect.language)
        Label19.Text = languageSelect.T128(languageSelect.language)
        Label20.Text = languageSelect.T148(languageSelect.language) & "(Hex)"
        Label21.Text = languageSelect.T146(languageSelect.language) & "(Hex)"
        Label22.Text = languageSelect.T401(languageSelect.language)


        Label31.Text = languageSelect.T338(languageSelect.language)
        Label32.Text = languageSelect.T366(languageSelect.language)
        Label33.Text = languageSelect.T121(languageSelect.language)
        Label34.Text = languageSelect.T123(languageSelect.language)
        Label35.Text = languageSelect.T124(languageSelect.language) & "(Hex)"
        Label36.Text = languageSelect.T125(languageSelect.language)
        Label37.Text = languageSelect.T126(languageSelect.language)
        Label38.Text = languageSelect.T127(languageSelect.language)
        Label39.Text = languageSelect.T128(languageSelect.language)
        Label40.Text = languageSelect.T148(languageSelect.language) & "(Hex)"
        Label41.Text = languageSelect.T146(languageSelect.language) & "(Hex)"
        Label42.Text = languageSelect.T401(languageSelect.language)

        Label2.Text = languageSelect.T116(languageSelect.language)
        Label3.Text = languageSelect.T398(languageSelect.language)
        Label4.Text = "  "
        Label4.BackColor = Color.Gray
        Label5.Text = languageSelect.T125(languageSelect.language)
        Label6.Text = languageSelect.T117(languageSelect.language)

        TextBox1.Text = languageSelect.T368(languageSelect.language)
        TextBox2.Text = languageSelect.T388(languageSelect.language)
        Button1.Text = languageSelect.T402(languageSelect.language)


        ' These second-group controls are not edited directly. TextBox32 and ComboBox33 mirror the
        ' main pan id and channel, which FSK_displayToConfig copies. ComboBox37 and ComboBox38 are
        ' fixed, and ComboBox42 mirrors ComboBox22.
        TextBox32.Enabled = False
        ComboBox33.Enabled = False
        TextBox40.Enabled = False
        TextBox41.Enabled = False

        ComboBox37.Enabled = False
        ComboBox38.Enabled = False
        ComboBox42.Enabled = False

        Dim i As Byte = 0

        ' The list tables are read from entry 1, so a combo position plus one equals the code
        ' stored in FSKconfig. For example, pointType 1 is FSKString_pointType(1).
        For i = 1 To 3
            ComboBox11.Items.Add(FSKSetParameter.FSKString_pointType(i))
        Next
        ComboBox11.Text = FSKSetParameter.FSKString_pointType(1)

        TextBox12.ForeColor = Color.Black
        TextBox12.Text = "A908"

        ' Twenty channel entries are offered. FSKconfig stores entry plus 29, so entry 1 is
        ' channel code 30.
        For i = 1 To 20
            ComboBox13.Items.Add(FSKSetParameter.FSKString_Channel(i))
        Next
        ComboBox13.ForeColor = Color.Black
        ComboBox13.Text = FSKSetParameter.FSKString_Channel(1)

        For i = 1 To 4
            ComboBox14.Items.Add(FSKSetParameter.FSKString_TransferType(i))
        Next
        ComboBox14.Text = FSKSetParameter.FSKString_TransferType(1)

        TextBox15.ForeColor = Color.Black
        TextBox15.Text = "6677"


        ' Baud entries 1 to 8 are offered. Entry 4 is the initial choice and equals the default
        ' uartBraudRate code 4.
        For i = 1 To 8
            ComboBox16.Items.Add(FSKSetParameter.FSKString_BraudRate(i))
        Next
        ComboBox16.Text = FSKSetParameter.FSKString_BraudRate(4)
        ' Data bits and stop bits are shown as fixed 8 and 1 and locked. FSK_displayToConfig never
        ' reads them back.
        ComboBox17.Text = 8
        ComboBox17.Enabled = False
        ComboBox18.Text = 1
        ComboBox18.Enabled = False

        For i = 1 To 3
            ComboBox19.Items.Add(FSKSetParameter.FSKString_DataXiaoYanBit(i))
        Next
        ComboBox19.Text = FSKSetParameter.FSKString_DataXiaoYanBit(1)


        TextBox20.Text = ""
        TextBox20.Enabled = False
        TextBox21.Text = ""
        TextBox21.Enabled = False

        ' Five total-setting entries are offered. FSKconfig stores entry plus 5, so codes run from
        ' 6 to 10.
        For i = 1 To 5
            ComboBox22.Items.Add(FSKSetParameter.FSK_TotalParameter(i))
        Next
        ComboBox22.Text = FSKSetParameter.FSK_TotalParameter(5)


        '--------------------------------
        For i = 2 To 3
            ' The second group offers only pointType entries 2 and 3, the same range
            ' FSK_displayConfigData accepts for prePointType.
            ComboBox31.Items.Add(FSKSetParameter.FSKString_pointType(i))
        Next
        ComboBox31.Text = FSKSetParameter.FSKString_pointType(3)

        TextBox32.ForeColor = Color.Black
        TextBox32.Text = "A908"

        ComboBox33.ForeColor = Color.Black
        ' The second group's channel follows the main channel, as the ComboBox13 handler also
        ' keeps it.
        ComboBox33.Text = ComboBox13.Text

        For i = 1 To 4
            ComboBox34.Items.Add(FSKSetParameter.FSKString_TransferType(i))
        Next
        ComboBox34.Text = FSKSetParameter.FSKString_TransferType(1)

        TextBox35.ForeColor = Color.Black
        TextBox35.Text = "8899"


        For i = 1 To 8
            ComboBox36.Items.Add(FSKSetParameter.FSKString_BraudRate(i))
        Next
        ComboBox36.Text = FSKSetParameter.FSKString_BraudRate(4)
        ComboBox37.Text = 8
        ComboBox37.Enabled = False
        ComboBox38.Text = 1
        ComboBox38.Enabled = False

        For i = 1 To 3
            ComboBox39.Items.Add(FSKSetParameter.FSKString_DataXiaoYanBit(i))
        Next
        ComboBox39.Text = FSKSetParameter.FSKString_DataXiaoYanBit(1)


        For i = 1 To 5
            ComboBox42.Items.Add(FSKSetParameter.FSK_TotalParameter(i))
        Next
        ' Mirrors the main total setting. FSK_configToWriteIns sends only loraTotalSetting, so
        ' this box is for display.
        ComboBox42.Text = ComboBox22.Text
        ComboBox42.Enabled = False

        ' Shows the defaults that FSK_getDefaultParameter put into FSKconfig.
        FSK_displayConfigData()

    End Sub
    ''' <summary>
    ''' Button2 toggles by its current text. T129 starts a link search from counter 0, with the
    ''' first send after 100 ms. T136, set in the Linked state, just returns to Start. Neither
    ''' branch writes to the port.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        If Button2.Text = languageSelect.T129(languageSelect.language) Then
            FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_IsLinking
            butonEnableCtl()
            FSKSetParameter.FSK_linkCounter = 0
            Timer_linkSend.Interval = 100
            Timer_linkSend.Enabled = True
        ElseIf Button2.Text = languageSelect.T136(languageSelect.language) Then
            FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Start
            butonEnableCtl()
        End If

    End Sub

    ''' <summary>
    ''' Makes one link attempt per tick: it sets up and opens the port, sends the link frame, logs
    ''' it and arms Timer_linkReceive. The receive tick then either ends the search or increments
    ''' FSK_linkCounter and re-arms this timer.
    ''' </summary>
    Private Sub Timer_linkSend_Tick(sender As Object, e As EventArgs) Handles Timer_linkSend.Tick
        Dim i As Object

        Dim parityIndex, baudIndex As Byte
        Dim dis As String

        parityIndex = 0
        baudIndex = 0
        dis = ""

        ' Stopping the timer first makes each tick a single attempt. Only Timer_linkReceive_Tick
        ' starts it again.
        Timer_linkSend.Enabled = False

        ' When ComboBox2 shows the T310 entry, the search tries all baud and parity pairs.
        ' Otherwise it keeps the chosen baud rate and tries only the three parities.
        If ComboBox2.Text = languageSelect.T310(languageSelect.language) Then

            ' Counter values 0 to 23 cover 3 parities x 8 baud rates: parityIndex = counter \ 8
            ' picks parity and baudIndex = counter Mod 8 picks baud. Example: counter 13 gives
            ' parityIndex 1 and baudIndex 5, which is baud entry 6 with parity entry 2.
            parityIndex = (FSKSetParameter.FSK_linkCounter \ 8)
            baudIndex = (FSKSetParameter.FSK_linkCounter Mod 8)

            ' PortName cannot be changed on an open SerialPort. Every receive tick closes the
            ' port, so it is closed again by the next attempt. A port that cannot be opened ends
            ' the search in the link-error state.
            Try
                MyComPort.PortName = ComboBox1.Text
                ' The indexes are 0-based but the tables are read from entry 1. Counter 0
                ' therefore tries baud entry 1 with parity entry 1, and counter 23 tries baud
                ' entry 8 with parity entry 3.
                MyComPort.BaudRate = FSKSetParameter.FSKString_BraudRate(baudIndex + 1)
                MyComPort.Parity = FSKSetParameter.FSKString_selectParity(parityIndex + 1)
                If MyComPort.IsOpen = False Then
                    MyComPort.Open()
                End If
            Catch ex As Exception
                FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_LinkError
                butonEnableCtl()
                Exit Sub
            End Try

            ' Only the first 7 bytes of FSKIns_LinkModule are sent, while the log lists the whole
            ' array.
            MyComPort.Write(FSKSetParameter.FSKIns_LinkModule, 0, 7)
            RichTextBox1.Text = ""
            RichTextBox1.Text = RichTextBox1.Text + languageSelect.T370(languageSelect.language) + vbCrLf
            For i = 0 To FSKSetParameter.FSKIns_LinkModule.Length - 1
                dis = dis & (publicFunction.value_to_Hex_String(FSKSetParameter.FSKIns_LinkModule(i)) & " ")
            Next
            RichTextBox1.Text = RichTextBox1.Text + dis + vbCrLf + vbCrLf
            ' Label5 shows the format being tried. FSKString_UartFormat is indexed from 0 here,
            ' while FSKString_BraudRate is indexed from 1.
            Label5.Text = FSKSetParameter.FSKString_UartFormat(parityIndex) & " " & FSKSetParameter.FSKString_BraudRate(baudIndex + 1)
            Label6.Text = FSKSetParameter.FSKString_LinkProgress(baudIndex)
            ' The reply is given 300 ms to arrive before the receive tick reads whatever is
            ' waiting.
            Timer_linkReceive.Interval = 300
            Timer_linkReceive.Enabled = True

        Else

            Try
                MyComPort.PortName = ComboBox1.Text
                ' BaudRate is set from the picker's text. Text that does not convert, or a rate
                ' the port rejects, throws inside this Try and ends in the link-error state.
                MyComPort.BaudRate = ComboBox2.Text
                System.Threading.Thread.Sleep(100)
                If MyComPort.IsOpen = False Then
                    MyComPort.Open()
                End If
            Catch ex As Exception
                FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_LinkError
                butonEnableCtl()
                Exit Sub
            End Try

            ' The counter runs from 0 to 2 here, so attempts use None, Odd and Even parity in that
            ' order. Parity is set after Open, which SerialPort allows on an open port.
            Select Case FSKSetParameter.FSK_linkCounter + 1
                Case 1
                    MyComPort.Parity = System.IO.Ports.Parity.None
                Case 2
                    MyComPort.Parity = System.IO.Ports.Parity.Odd
                Case 3
                    MyComPort.Parity = System.IO.Ports.Parity.Even
            End Select


            System.Threading.Thread.Sleep(100)

            MyComPort.Write(FSKSetParameter.FSKIns_LinkModule, 0, 7)
            RichTextBox1.Text = ""
            RichTextBox1.Text = RichTextBox1.Text + languageSelect.T370(languageSelect.language) + vbCrLf
            For i = 0 To FSKSetParameter.FSKIns_LinkModule.Length - 1
                dis = dis & (publicFunction.value_to_Hex_String(FSKSetParameter.FSKIns_LinkModule(i)) & " ")
            Next
            RichTextBox1.Text = RichTextBox1.Text + dis + vbCrLf + vbCrLf
            ' In this branch both labels are indexed from the counter. The progress text is taken
            ' from entry counter plus 2.
            Label5.Text = FSKSetParameter.FSKString_UartFormat(FSKSetParameter.FSK_linkCounter) & " " & ComboBox2.Text
            Label6.Text = FSKSetParameter.FSKString_LinkProgress(FSKSetParameter.FSK_linkCounter + 2)
            ' With Parameter.useRemoteLink equal to 1, the wait for the reply is 3000 ms instead
            ' of 300 ms.
            If Parameter.useRemoteLink = 1 Then
                Timer_linkReceive.Interval = 3000
                Timer_linkReceive.Enabled = True
            Else
                Timer_linkReceive.Interval = 300
                Timer_linkReceive.Enabled = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Reads the link reply and decides the search outcome: linked, give up with a link error, or
    ''' try the next combination after 300 ms.
    ''' </summary>
    Private Sub Timer_linkReceive_Tick(sender As Object, e As EventArgs) Handles Timer_linkReceive.Tick
        Dim i As Object
        Dim dis As String
        Timer_linkReceive.Enabled = False
        ' A zero-length array stands for "no reply", so a closed port leads to the retry path
        ' without indexing errors.
        Dim getData(-1) As Byte
        If MyComPort.IsOpen Then
            getData = receiveDataFromUart()
            ' The port is closed after every reply. Later commands reopen it and reuse the
            ' PortName, BaudRate and Parity that SerialPort keeps after Close.
            MyComPort.Close()
        End If
        dis = ""
        If getData.Length >= 1 Then
            RichTextBox1.Text = RichTextBox1.Text + languageSelect.T135(languageSelect.language) + vbCrLf
            For i = 0 To getData.Length - 1
                dis = dis & (publicFunction.value_to_Hex_String(getData(i)) & " ")
            Next
            RichTextBox1.Text = RichTextBox1.Text + dis + vbCrLf
        End If

        If FSK_isLinkedtoModule(getData) Then

            RichTextBox1.Text = RichTextBox1.Text + "FSK_linkCounter = " + FSKSetParameter.FSK_linkCounter.ToString + vbCrLf
            ' Byte 8 of the 10-byte reply is shown as tens and units after the T137 text. For
            ' example, 23 shows as "2.3".
            Label6.Text = languageSelect.T137(languageSelect.language) & (getData(8) \ 10).ToString & "." & (getData(8) Mod 10).ToString

            FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Linked
            butonEnableCtl()

        ElseIf ComboBox2.Text = languageSelect.T310(languageSelect.language) Then
            ' Counter 23 is the last of the 3 x 8 = 24 combinations. Below that, the next pair is
            ' tried 300 ms later.
            If FSKSetParameter.FSK_linkCounter >= 23 Then
                FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_LinkError
                butonEnableCtl()
            Else
                FSKSetParameter.FSK_linkCounter = FSKSetParameter.FSK_linkCounter + 1
                Timer_linkSend.Interval = 300
                Timer_linkSend.Enabled = True
            End If
        Else
            ' The manual branch allows three attempts, counters 0, 1 and 2, one per parity.
            If FSKSetParameter.FSK_linkCounter >= 2 Then
                FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_LinkError
                butonEnableCtl()
            Else
                FSKSetParameter.FSK_linkCounter = FSKSetParameter.FSK_linkCounter + 1
                Timer_linkSend.Interval = 300
                Timer_linkSend.Enabled = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Takes BytesToRead once and reads exactly that many bytes, then discards anything that
    ''' arrived during the loop. When nothing is waiting it returns a zero-length array, not
    ''' Nothing, so callers can test Length. The port must already be open.
    ''' </summary>
    Private Function receiveDataFromUart() As Byte()
        Dim dat As Integer
        Dim getData(-1) As Byte
        Dim i As Integer

        dat = MyComPort.BytesToRead
        If dat >= 1 Then
            ReDim getData(dat - 1)
            For i = 0 To (dat - 1)
                getData(i) = MyComPort.ReadByte
            Next
        End If
        MyComPort.DiscardInBuffer()
        Return getData
    End Function
    ''' <summary>
    ''' Returns 1 only for a 10-byte reply whose bytes 0 to 5 equal the fixed values checked below.
    ''' The length check adds 1 and each matching byte adds 1, so 7 means every check passed. For
    ''' example, a 10-byte reply with byte 4 wrong scores 6 and returns 0. A 9-byte reply is never
    ''' indexed and scores 0. Callers use the Byte result as a Boolean.
    ''' </summary>
    Public Function FSK_isLinkedtoModule(ByVal input As Byte()) As Byte
        Dim isLinked As Byte
        Dim validCount As Byte
        isLinked = 0
        validCount = 0
        If input.Length = 10 Then
            validCount = validCount + 1
            If input(0) = 250 Then validCount = validCount + 1
            If input(1) = 6 Then validCount = validCount + 1
            If input(2) = 10 Then validCount = validCount + 1
            If input(3) = 1 Then validCount = validCount + 1
            If input(4) = 68 Then validCount = validCount + 1
            If input(5) = 84 Then validCount = validCount + 1
        End If
        If validCount = 7 Then
            isLinked = 1
        End If
        Return isLinked
    End Function
    ''' <summary>
    ''' Starts a read: it sends the 7-byte read frame, clears the fields and lets Timer_readModule
    ''' collect and parse the reply. The status is set to IsReading before clearDisplay, so the
    ''' cleared boxes do not run the edit handlers.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i As Object
        Dim dis As String


        FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_IsReading

        butonEnableCtl()
        ' The last receive tick closed the port, so it is reopened with the settings the link
        ' search found.
        If MyComPort.IsOpen = False Then
            MyComPort.Open()
        End If
        MyComPort.Write(FSKSetParameter.FSKIns_ReadModule, 0, 7)

        dis = ""
        RichTextBox1.Text = ""
        System.Threading.Thread.Sleep(100)
        RichTextBox1.Text = RichTextBox1.Text + languageSelect.T370(languageSelect.language) + vbCrLf
        For i = 0 To FSKSetParameter.FSKIns_ReadModule.Length - 1
            dis = dis & (publicFunction.value_to_Hex_String(FSKSetParameter.FSKIns_ReadModule(i)) & " ")
        Next
        RichTextBox1.Text = RichTextBox1.Text + dis + vbCrLf + vbCrLf
        clearDisplay()
        ' Resets the read timer to its first step, which collects the reply.
        FSKSetParameter.FSK_displayCount = 0

        ' The module gets 600 ms to answer before the first step reads the port.
        Timer_readModule.Interval = 600
        Timer_readModule.Enabled = True

    End Sub
    ''' <summary>
    ''' Works in two steps selected by FSK_displayCount. Step 0 collects the reply into the shared
    ''' loraSettingParameter.getData, logs it in hex and schedules step 1 after 100 ms. Step 1
    ''' parses the reply into FSKconfig. On success, Timer_display shows the values and sets Readed
    ''' 300 ms later.
    ''' </summary>
    Private Sub Timer_readModule_Tick(sender As Object, e As EventArgs) Handles Timer_readModule.Tick
        Dim i As Object
        Dim dis As String

        Timer_readModule.Enabled = False
        Select Case FSKSetParameter.FSK_displayCount
            Case 0
                If MyComPort.IsOpen Then
                    loraSettingParameter.getData = receiveDataFromUart()
                    MyComPort.Close()
                End If
                loraSettingParameter.getDataLen = loraSettingParameter.getData.Length

                If loraSettingParameter.getData.Length >= 1 Then
                    dis = ""
                    RichTextBox1.Text = RichTextBox1.Text + languageSelect.T135(languageSelect.language) + vbCrLf
                    For i = 0 To loraSettingParameter.getData.Length - 1
                        dis = dis & (publicFunction.value_to_Hex_String(loraSettingParameter.getData(i)) & " ")
                    Next
                    RichTextBox1.Text = RichTextBox1.Text + dis + vbCrLf
                End If
                FSKSetParameter.FSK_displayCount = FSKSetParameter.FSK_displayCount + 1
                Timer_readModule.Interval = 100
                Timer_readModule.Enabled = True
            Case 1
                ' A reply that fails FSKisRight_readData leaves FSKconfig unchanged.
                If FSK_readDataToConfig(loraSettingParameter.getData, loraSettingParameter.getDataLen) Then
                    clearDisplay()
                    Timer_display.Interval = 300
                    Timer_display.Enabled = True

                Else
                    ' The link still stands, so the screen goes back to the linked state.
                    FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Linked
                    butonEnableCtl()
                    MessageBox.Show("Read Data Error")
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Does not read the boxes again. The frame is built from FSKconfig as the last edit handler or
    ''' read left it. The error check uses the flags from the last FSK_displayToConfig pass.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim i As Object
        Dim dis As String
        dis = ""
        FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_ISWriting

        butonEnableCtl()

        RichTextBox1.BackColor = Color.White
        ' Builds the frame first so the hex log below shows exactly what is sent.
        FSK_configToWriteIns()

        ' An empty text means no field was flagged by the last validation pass.
        Select Case display_error()
            Case ""

                If MyComPort.IsOpen = False Then
                    MyComPort.Open()
                End If

                ' Unlike the other commands, the write frame is sent with its own stored length
                ' rather than a fixed 7 bytes.
                MyComPort.Write(FSKSetParameter.FSKIns_WriteModule, 0, FSKSetParameter.FSKIns_WriteModuleLen)

                RichTextBox1.Text = ""
                System.Threading.Thread.Sleep(100)
                RichTextBox1.Text = RichTextBox1.Text + languageSelect.T370(languageSelect.language) + vbCrLf
                For i = 0 To FSKSetParameter.FSKIns_WriteModuleLen - 1
                    dis = dis + (publicFunction.value_to_Hex_String(FSKSetParameter.FSKIns_WriteModule(i)) & " ")
                Next
                RichTextBox1.Text = RichTextBox1.Text + dis + vbCrLf + vbCrLf
                Timer_writeModule.Interval = 300
                Timer_writeModule.Enabled = True
            Case Else
                ' A flagged field cancels the write without touching the port. The state returns
                ' to Readed so the user can correct the red fields.
                FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Readed
                butonEnableCtl()
        End Select


    End Sub
    ''' <summary>
    ''' Reads the write reply, logs it and sets the log background from the reply. A reply of at
    ''' least 8 bytes is handed to loraFunction1.writeBackParameters. Codes 10, 11 and 12 choose the
    ''' message, with 10 shown on green. A shorter reply shows T386 on red. The status ends at
    ''' Writed either way.
    ''' </summary>
    Private Sub Timer_writeModule_Tick(sender As Object, e As EventArgs) Handles Timer_writeModule.Tick
        Dim strs As String
        Dim i As Object
        Dim writeStatus As Byte
        Timer_writeModule.Enabled = False
        strs = ""
        If MyComPort.IsOpen Then
            loraSettingParameter.getData = receiveDataFromUart()
            MyComPort.Close()
        End If
        loraSettingParameter.getDataLen = loraSettingParameter.getData.Length
        If loraSettingParameter.getData.Length >= 1 Then
            RichTextBox1.Text = RichTextBox1.Text + languageSelect.T135(languageSelect.language) + vbCrLf
            For i = 0 To loraSettingParameter.getData.Length - 1
                strs = strs + (publicFunction.value_to_Hex_String(loraSettingParameter.getData(i)) & " ")
            Next
            RichTextBox1.Text = RichTextBox1.Text + strs + vbCrLf + vbCrLf
        End If

        If loraSettingParameter.getDataLen >= 8 Then
            writeStatus = loraFunction1.writeBackParameters(loraSettingParameter.getData, loraSettingParameter.getDataLen)
            Select Case writeStatus
                Case 10
                    strs = languageSelect.T383(languageSelect.language)
                    RichTextBox1.BackColor = Color.Green
                Case 11
                    strs = languageSelect.T384(languageSelect.language)
                    RichTextBox1.BackColor = Color.Red
                Case 12
                    strs = languageSelect.T385(languageSelect.language)
                    RichTextBox1.BackColor = Color.Red

            End Select

        Else
            strs = languageSelect.T386(languageSelect.language)
            RichTextBox1.BackColor = Color.Red
        End If

        RichTextBox1.Text = RichTextBox1.Text + strs
        FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Writed
        butonEnableCtl()
    End Sub

    ''' <summary>
    ''' Opens the LoraHelp form, which needs no link and is enabled in every state.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        LoraHelp.Show()
    End Sub


    ''' <summary>
    ''' Sends the 7-byte restart frame on the port kept from the link search and arms
    ''' Timer_restartModule to read the answer 300 ms later.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim i As Object
        Dim dis As String
        FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_ISRestarting

        butonEnableCtl()
        If MyComPort.IsOpen = False Then
            MyComPort.Open()
        End If
        MyComPort.Write(FSKSetParameter.FSKIns_RestartModule, 0, 7)
        dis = ""
        RichTextBox1.Text = ""

        System.Threading.Thread.Sleep(100)
        RichTextBox1.Text = RichTextBox1.Text + languageSelect.T370(languageSelect.language) + vbCrLf
        For i = 0 To FSKSetParameter.FSKIns_RestartModule.Length - 1
            dis = dis & (publicFunction.value_to_Hex_String(FSKSetParameter.FSKIns_RestartModule(i)) & " ")
        Next
        RichTextBox1.Text = RichTextBox1.Text + dis + vbCrLf + vbCrLf

        Timer_restartModule.Interval = 300
        Timer_restartModule.Enabled = True

    End Sub
    ''' <summary>
    ''' Reads the restart reply. When it has at least 8 bytes, byte 2 equal to 10 selects T330 and
    ''' any other value selects T331. The Restarted state then returns the form to its unlinked
    ''' layout, so the module must be linked again.
    ''' </summary>
    Private Sub Timer_restartModule_Tick(sender As Object, e As EventArgs) Handles Timer_restartModule.Tick
        Dim i As Object
        Dim strs As String
        Timer_restartModule.Enabled = False
        strs = ""
        If MyComPort.IsOpen Then
            loraSettingParameter.getData = receiveDataFromUart()
            MyComPort.Close()
        End If
        loraSettingParameter.getDataLen = loraSettingParameter.getData.Length
        If loraSettingParameter.getData.Length >= 1 Then
            RichTextBox1.Text = RichTextBox1.Text + languageSelect.T135(languageSelect.language) + vbCrLf
            For i = 0 To loraSettingParameter.getData.Length - 1
                strs = strs & (publicFunction.value_to_Hex_String(loraSettingParameter.getData(i)) & " ")
            Next
            RichTextBox1.Text = RichTextBox1.Text + strs + vbCrLf + vbCrLf
        End If

        If loraSettingParameter.getDataLen >= 8 Then
            If loraSettingParameter.getData(2) = 10 Then
                strs = languageSelect.T330(languageSelect.language)
            Else
                strs = languageSelect.T331(languageSelect.language)
            End If
        End If

        RichTextBox1.Text = RichTextBox1.Text + strs
        FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Restarted
        butonEnableCtl()
    End Sub
    ''' <summary>
    ''' Copies a validated read reply into FSKconfig, with fields starting at byte 4. Two-byte
    ''' values arrive high byte first and are combined as high * 256 + low. The offsets used reach
    ''' index 51, so a complete reply is 52 bytes long. It returns False and leaves FSKconfig
    ''' unchanged when FSKisRight_readData rejects the data.
    ''' </summary>
    Private Function FSK_readDataToConfig(ByVal dataPackage() As Byte, ByVal inputLen As Byte) As Boolean

        Dim i As Object
        Dim point As Byte
        Dim temp As Byte
        Dim temp1 As Object
        Dim isR As Boolean
        point = 4
        temp = 0
        temp1 = 0
        isR = False

        If FSKisRight_readData(dataPackage, inputLen) Then

            FSKSetParameter.FSKconfig.isconfiged = dataPackage(point + 0)
            FSKSetParameter.FSKconfig.pointType = dataPackage(point + 1)

            temp = dataPackage(point + 2)
            temp1 = dataPackage(point + 3)
            ' For example, bytes 169 and 8 give 169 * 256 + 8 = 43272, the default pan id that
            ' shows as A908.
            FSKSetParameter.FSKconfig.PanId = temp * 256 + temp1

            FSKSetParameter.FSKconfig.channel = dataPackage(point + 4)
            FSKSetParameter.FSKconfig.transModel = dataPackage(point + 5)

            temp = dataPackage(point + 6)
            temp1 = dataPackage(point + 7)
            FSKSetParameter.FSKconfig.userAdd = temp * 256 + temp1

            temp = dataPackage(point + 8)
            temp1 = dataPackage(point + 9)
            FSKSetParameter.FSKconfig.x7x8 = temp * 256 + temp1

            FSKSetParameter.FSKconfig.uartBraudRate = dataPackage(point + 10)
            FSKSetParameter.FSKconfig.uartDataLen = dataPackage(point + 11)
            FSKSetParameter.FSKconfig.uartStopBit = dataPackage(point + 12)
            FSKSetParameter.FSKconfig.uartParity = dataPackage(point + 13)

            temp = dataPackage(point + 14)
            temp1 = dataPackage(point + 15)
            FSKSetParameter.FSKconfig.x13x14 = temp * 256 + temp1

            FSKSetParameter.FSKconfig.antSelect = dataPackage(point + 16)

            ' The eight MAC bytes are taken from reply bytes 21 to 28, after the main group.
            ReDim FSKSetParameter.FSKconfig.macAdd(8)

            For i = 0 To 7
                FSKSetParameter.FSKconfig.macAdd(i) = dataPackage(point + 17 + i)
            Next


            ' The second group starts at reply byte 29 and uses the same order as the main group,
            ' up to the pre antenna and prex32 bytes.
            FSKSetParameter.FSKconfig.prePointType = dataPackage(point + 25)

            temp = dataPackage(point + 26)
            temp1 = dataPackage(point + 27)
            FSKSetParameter.FSKconfig.prePanId = temp * 256 + temp1

            FSKSetParameter.FSKconfig.preChannel = dataPackage(point + 28)
            FSKSetParameter.FSKconfig.preTransModel = dataPackage(point + 29)

            temp = dataPackage(point + 30)
            temp1 = dataPackage(point + 31)
            FSKSetParameter.FSKconfig.preUserAdd = temp * 256 + temp1

            temp = dataPackage(point + 32)
            temp1 = dataPackage(point + 33)
            FSKSetParameter.FSKconfig.prex7x8 = temp * 256 + temp1

            FSKSetParameter.FSKconfig.preUartBraudRate = dataPackage(point + 34)
            FSKSetParameter.FSKconfig.preUartDataLen = dataPackage(point + 35)
            FSKSetParameter.FSKconfig.preUartStopBit = dataPackage(point + 36)
            FSKSetParameter.FSKconfig.preUartParity = dataPackage(point + 37)

            temp = dataPackage(point + 38)
            temp1 = dataPackage(point + 39)
            FSKSetParameter.FSKconfig.prex13x14 = temp * 256 + temp1

            FSKSetParameter.FSKconfig.preAntSelect = dataPackage(point + 40)
            FSKSetParameter.FSKconfig.prex32 = dataPackage(point + 41)

            ' The reply carries one security flag, one four-byte code and one total setting. Each
            ' is stored in both the main and the pre field, so the two groups start out equal.
            FSKSetParameter.FSKconfig.isUseSecurity = dataPackage(point + 42)
            FSKSetParameter.FSKconfig.preIsUseSecurity = dataPackage(point + 42)

            ReDim FSKSetParameter.FSKconfig.securityCode(4)
            FSKSetParameter.FSKconfig.securityCode(0) = dataPackage(point + 43)
            FSKSetParameter.FSKconfig.securityCode(1) = dataPackage(point + 44)
            FSKSetParameter.FSKconfig.securityCode(2) = dataPackage(point + 45)
            FSKSetParameter.FSKconfig.securityCode(3) = dataPackage(point + 46)

            ReDim FSKSetParameter.FSKconfig.preSecurityCode(4)
            FSKSetParameter.FSKconfig.preSecurityCode(0) = dataPackage(point + 43)
            FSKSetParameter.FSKconfig.preSecurityCode(1) = dataPackage(point + 44)
            FSKSetParameter.FSKconfig.preSecurityCode(2) = dataPackage(point + 45)
            FSKSetParameter.FSKconfig.preSecurityCode(3) = dataPackage(point + 46)

            FSKSetParameter.FSKconfig.loraTotalSetting = dataPackage(point + 47)
            FSKSetParameter.FSKconfig.preLoraTotalSetting = dataPackage(point + 47)

            isR = True
        Else
            isR = False
        End If
        Return isR
    End Function
    ''' <summary>
    ''' Accepts a reply only when all five checks pass: byte 0 is 250, byte 1 equals the array
    ''' length minus 4, byte 2 is 10, byte 3 is 2, and the last byte equals SupperPointData.getXY
    ''' over the array. Replies of 4 bytes or fewer are rejected before any indexing.
    ''' </summary>
    Private Function FSKisRight_readData(ByVal input() As Byte, ByVal inputLen As Byte) As Boolean
        Dim isRight As Boolean
        Dim validCount As Byte

        isRight = False
        validCount = 0
        If inputLen > 4 Then
            If input(0) = 250 Then validCount = validCount + 1
            ' For a full 52-byte reply, byte 1 must be 48. The write frame follows the same rule:
            ' 47 bytes with 43 in byte 1.
            If input(1) = (input.Length - 4) Then validCount = validCount + 1
            If input(2) = 10 Then validCount = validCount + 1
            If input(3) = 2 Then validCount = validCount + 1


            If SupperPointData.getXY(input, input.Length) = input(input.Length - 1) Then validCount = validCount + 1

            If validCount = 5 Then
                isRight = True
            End If
        End If
        Return isRight
    End Function
    ''' <summary>
    ''' Shows FSKconfig in both field groups. Each coded value inside its valid range selects its
    ''' list entry. A value outside the range turns the box red and shows "--- Error ---". Two-byte
    ''' values are split into high and low bytes and shown as two hex parts.
    ''' </summary>
    Private Sub FSK_displayConfigData()
        Dim addString As String
        Dim i As Byte
        Dim temp As Byte
        Dim temp1 As Byte
        addString = ""
        temp = 0
        temp1 = 0
        i = 0


        If FSKSetParameter.FSKconfig.pointType < 4 And FSKSetParameter.FSKconfig.pointType > 0 Then
            ComboBox11.Text = FSKSetParameter.FSKString_pointType(FSKSetParameter.FSKconfig.pointType)
        Else
            ComboBox11.ForeColor = Color.Red
            ComboBox11.Text = "--- Error ---"
        End If

        ' For example, 43272 splits into 169 and 8, and each part goes through
        ' value_to_Hex_String.
        temp = FSKSetParameter.FSKconfig.PanId \ 256
        temp1 = FSKSetParameter.FSKconfig.PanId Mod 256
        TextBox12.Text = publicFunction.value_to_Hex_String(temp) & publicFunction.value_to_Hex_String(temp1)

        ' Channel codes 30 to 70 pass. A code of 30 shows list entry 1, because the offset of 29
        ' is subtracted.
        If FSKSetParameter.FSKconfig.channel > 29 And FSKSetParameter.FSKconfig.channel < 71 Then
            ComboBox13.Text = FSKSetParameter.FSKString_Channel(FSKSetParameter.FSKconfig.channel - 29)
        Else
            ComboBox13.ForeColor = Color.Red
            ComboBox13.Text = "--- Error ---"
        End If

        If FSKSetParameter.FSKconfig.transModel > 0 And FSKSetParameter.FSKconfig.transModel < 5 Then
            ComboBox14.Text = FSKSetParameter.FSKString_TransferType(FSKSetParameter.FSKconfig.transModel)
        Else
            ComboBox14.ForeColor = Color.Red
            ComboBox14.Text = "--- Error ---"
        End If

        temp = FSKSetParameter.FSKconfig.userAdd \ 256
        temp1 = FSKSetParameter.FSKconfig.userAdd Mod 256
        TextBox15.Text = publicFunction.value_to_Hex_String(temp) & publicFunction.value_to_Hex_String(temp1)

        If FSKSetParameter.FSKconfig.uartBraudRate > 0 And FSKSetParameter.FSKconfig.uartBraudRate < 9 Then
            ComboBox16.Text = FSKSetParameter.FSKString_BraudRate(FSKSetParameter.FSKconfig.uartBraudRate)
        Else
            ComboBox16.ForeColor = Color.Red
            ComboBox16.Text = "--- Error ---"
        End If

        ' The data-bit and stop-bit boxes always show 8 and 1, whatever uartDataLen and
        ' uartStopBit hold.
        ComboBox17.Text = "8"
        ComboBox18.Text = "1"
        ComboBox17.Enabled = False
        ComboBox18.Enabled = False

        If FSKSetParameter.FSKconfig.uartParity > 0 And FSKSetParameter.FSKconfig.uartParity < 4 Then
            ComboBox19.Text = FSKSetParameter.FSKString_DataXiaoYanBit(FSKSetParameter.FSKconfig.uartParity)
        Else
            ComboBox19.ForeColor = Color.Red
            ComboBox19.Text = "--- Error ---"
        End If


        ' countMACbytesNotFF returns how many MAC bytes are not 255. A non-zero count shows the
        ' address. An all-255 address, the default, leaves both fields blank.
        If countMACbytesNotFF(FSKSetParameter.FSKconfig.macAdd) Then
            addString = ""
            For i = 0 To 7
                addString = addString & publicFunction.value_to_Hex_String(FSKSetParameter.FSKconfig.macAdd(i))
            Next

            TextBox20.Text = addString
            temp = FSKSetParameter.FSKconfig.macAdd(5)
            ' TextBox21 is built from MAC bytes 5 and 7 only.
            temp1 = FSKSetParameter.FSKconfig.macAdd(7)
            TextBox21.Text = publicFunction.value_to_Hex_String(temp) & publicFunction.value_to_Hex_String(temp1)
        Else
            TextBox20.Text = ""
            TextBox21.Text = ""
        End If

        ' Total-setting codes 6 to 10 show entries 1 to 5. For example, the default code 6 shows
        ' entry 1.
        If FSKSetParameter.FSKconfig.loraTotalSetting > 5 And FSKSetParameter.FSKconfig.loraTotalSetting < 11 Then
            ComboBox22.Text = FSKSetParameter.FSK_TotalParameter(FSKSetParameter.FSKconfig.loraTotalSetting - 5)
        Else
            ComboBox22.ForeColor = Color.Red
            ComboBox22.Text = "--- Error ---"
        End If


        '-----------------------
        If FSKSetParameter.FSKconfig.pointType = 1 Then

            If FSKSetParameter.FSKconfig.prePointType < 4 And FSKSetParameter.FSKconfig.prePointType > 1 Then
                ComboBox31.Text = FSKSetParameter.FSKString_pointType(FSKSetParameter.FSKconfig.prePointType)
            Else
                ComboBox31.ForeColor = Color.Red
                ComboBox31.Text = "--- Error ---"
            End If

            temp = FSKSetParameter.FSKconfig.prePanId \ 256
            temp1 = FSKSetParameter.FSKconfig.prePanId Mod 256
            TextBox32.Text = publicFunction.value_to_Hex_String(temp) & publicFunction.value_to_Hex_String(temp1)

            If FSKSetParameter.FSKconfig.preChannel > 29 And FSKSetParameter.FSKconfig.preChannel < 71 Then
                ComboBox33.Text = FSKSetParameter.FSKString_Channel(FSKSetParameter.FSKconfig.preChannel - 29)
            Else
                ComboBox33.ForeColor = Color.Red
                ComboBox33.Text = "--- Error ---"
            End If

            If FSKSetParameter.FSKconfig.preTransModel > 0 And FSKSetParameter.FSKconfig.preTransModel < 5 Then
                ComboBox34.Text = FSKSetParameter.FSKString_TransferType(FSKSetParameter.FSKconfig.preTransModel)
            Else
                ComboBox34.ForeColor = Color.Red
                ComboBox34.Text = "--- Error ---"
            End If

            temp = FSKSetParameter.FSKconfig.preUserAdd \ 256
            temp1 = FSKSetParameter.FSKconfig.preUserAdd Mod 256
            TextBox35.Text = publicFunction.value_to_Hex_String(temp) & publicFunction.value_to_Hex_String(temp1)

            If FSKSetParameter.FSKconfig.preUartBraudRate > 0 And FSKSetParameter.FSKconfig.preUartBraudRate < 9 Then
                ComboBox36.Text = FSKSetParameter.FSKString_BraudRate(FSKSetParameter.FSKconfig.preUartBraudRate)
            Else
                ComboBox36.ForeColor = Color.Red
                ComboBox36.Text = "--- Error ---"
            End If

            ComboBox37.Text = "8"
            ComboBox38.Text = "1"
            ComboBox37.Enabled = False
            ComboBox38.Enabled = False

            If FSKSetParameter.FSKconfig.preUartParity > 0 And FSKSetParameter.FSKconfig.preUartParity < 4 Then
                ComboBox39.Text = FSKSetParameter.FSKString_DataXiaoYanBit(FSKSetParameter.FSKconfig.preUartParity)
            Else
                ComboBox39.ForeColor = Color.Red
                ComboBox39.Text = "--- Error ---"

            End If

            ' TextBox40 and TextBox41 stay disabled and are never filled for the second group.
            TextBox40.Enabled = False
            TextBox41.Enabled = False

            If FSKSetParameter.FSKconfig.preLoraTotalSetting > 5 And FSKSetParameter.FSKconfig.preLoraTotalSetting < 11 Then
                ComboBox42.Text = FSKSetParameter.FSK_TotalParameter(FSKSetParameter.FSKconfig.preLoraTotalSetting - 5)
            Else
                ComboBox42.ForeColor = Color.Red
                ComboBox42.Text = "--- Error ---"
            End If
        Else

            ' For any other pointType the second group is shown empty.
            ComboBox31.Text = ""
            TextBox32.Text = ""
            ComboBox33.Text = ""
            ComboBox34.Text = ""
            TextBox35.Text = ""
            ComboBox36.Text = ""
            ComboBox37.Text = ""
            ComboBox38.Text = ""
            ComboBox39.Text = ""
            TextBox40.Text = ""
            TextBox41.Text = ""
            ComboBox42.Text = ""


        End If

    End Sub
    ''' <summary>
    ''' Does the reverse of FSK_displayConfigData and is the only place that sets the error flags.
    ''' Colors and flags are reset first. Each coded field is set to 0 and then matched against its
    ''' list, so a value of 0 afterwards means no entry matched; that field turns red and its flag
    ''' is set. A hex box that fails checkHexInputValid keeps the previous value in FSKconfig and is
    ''' flagged.
    ''' </summary>
    Private Sub FSK_displayToConfig()
        Dim translet As Byte
        translet = 0

        clearZitiColor()
        clearErrorIndicate()


        FSKSetParameter.FSKconfig.pointType = 0
        ' This loop has no Exit For, so if two entries had the same text the later one would win.
        For translet = 1 To 3
            If ComboBox11.Text = FSKSetParameter.FSKString_pointType(translet) Then
                FSKSetParameter.FSKconfig.pointType = translet
            End If
        Next

        If FSKSetParameter.FSKconfig.pointType = 0 Then
            ComboBox11.ForeColor = Color.Red
            FSKSetParameter.FSK_Error_pointType = 1
        End If

        If publicFunction.checkHexInputValid(TextBox12.Text) Then
            FSKSetParameter.FSKconfig.PanId = publicFunction.hexString_to_uint16(TextBox12.Text)
        Else
            FSKSetParameter.FSK_Error_panId = 1
            TextBox12.ForeColor = Color.Red
        End If

        FSKSetParameter.FSKconfig.channel = 0
        For translet = 1 To 20
            If ComboBox13.Text = FSKSetParameter.FSKString_Channel(translet) Then
                ' The stored code is entry plus 29. For example, entry 1 gives 30, the default
                ' channel.
                FSKSetParameter.FSKconfig.channel = translet + 29
                Exit For
            End If
        Next

        If FSKSetParameter.FSKconfig.channel = 0 Then
            ComboBox13.ForeColor = Color.Red
            FSKSetParameter.FSK_Error_channel = 1
        End If

        FSKSetParameter.FSKconfig.transModel = 0
        For translet = 1 To 4
            If ComboBox14.Text = FSKSetParameter.FSKString_TransferType(translet) Then
                FSKSetParameter.FSKconfig.transModel = translet
                Exit For
            End If
        Next

        If FSKSetParameter.FSKconfig.transModel = 0 Then
            ComboBox14.ForeColor = Color.Red
            FSKSetParameter.FSK_Error_transModel = 1
        End If

        If publicFunction.checkHexInputValid(TextBox15.Text) Then
            FSKSetParameter.FSKconfig.userAdd = publicFunction.hexString_to_uint16(TextBox15.Text)
        Else
            FSKSetParameter.FSK_Error_userAdd = 1
            TextBox15.ForeColor = Color.Red
        End If


        FSKSetParameter.FSKconfig.uartBraudRate = 0
        For translet = 1 To 8
            If ComboBox16.Text = FSKSetParameter.FSKString_BraudRate(translet) Then
                FSKSetParameter.FSKconfig.uartBraudRate = translet
                Exit For
            End If
        Next

        If FSKSetParameter.FSKconfig.uartBraudRate = 0 Then
            ComboBox16.ForeColor = Color.Red
            FSKSetParameter.FSK_Error_braudRate = 1
        End If
        FSKSetParameter.FSKconfig.uartParity = 0
        For translet = 1 To 3
            If ComboBox19.Text = FSKSetParameter.FSKString_DataXiaoYanBit(translet) Then
                FSKSetParameter.FSKconfig.uartParity = translet
                Exit For
            End If
        Next

        If FSKSetParameter.FSKconfig.uartParity = 0 Then
            ComboBox19.ForeColor = Color.Red
            FSKSetParameter.FSK_Error_parity = 1
        End If


        FSKSetParameter.FSKconfig.loraTotalSetting = 0
        For translet = 1 To 5
            If ComboBox22.Text = FSKSetParameter.FSK_TotalParameter(translet) Then
                ' The stored code is entry plus 5, so entries 1 to 5 give 6 to 10.
                FSKSetParameter.FSKconfig.loraTotalSetting = (translet + 5)
                Exit For
            End If
        Next

        If FSKSetParameter.FSKconfig.loraTotalSetting = 0 Then
            ComboBox22.ForeColor = Color.Red
            FSKSetParameter.FSK_Error_fSKTotalSetting = 1
        End If

        ' The second group is read only for pointType 1. Its pan id and channel are copied from
        ' the main group, matching the disabled mirror boxes. preLoraTotalSetting is not changed
        ' here.
        If FSKSetParameter.FSKconfig.pointType = 1 Then

            FSKSetParameter.FSKconfig.prePointType = 0
            For translet = 2 To 3
                If ComboBox31.Text = FSKSetParameter.FSKString_pointType(translet) Then
                    FSKSetParameter.FSKconfig.prePointType = translet
                End If
            Next

            If FSKSetParameter.FSKconfig.prePointType = 0 Then
                ComboBox31.ForeColor = Color.Red
                FSKSetParameter.FSK_Error_prePointType = 1
            End If

            FSKSetParameter.FSKconfig.prePanId = FSKSetParameter.FSKconfig.PanId
            FSKSetParameter.FSKconfig.preChannel = FSKSetParameter.FSKconfig.channel

            FSKSetParameter.FSKconfig.preTransModel = 0
            For translet = 1 To 4
                If ComboBox34.Text = FSKSetParameter.FSKString_TransferType(translet) Then
                    FSKSetParameter.FSKconfig.preTransModel = translet
                    Exit For
                End If
            Next


            If FSKSetParameter.FSKconfig.preTransModel = 0 Then
                ComboBox34.ForeColor = Color.Red
                FSKSetParameter.FSK_Error_preTransModel = 1
            End If

            If publicFunction.checkHexInputValid(TextBox35.Text) Then
                FSKSetParameter.FSKconfig.preUserAdd = publicFunction.hexString_to_uint16(TextBox35.Text)
            Else
                FSKSetParameter.FSK_Error_preUserAdd = 1
                TextBox35.ForeColor = Color.Red
            End If

            FSKSetParameter.FSKconfig.preUartBraudRate = 0
            For translet = 1 To 8
                If ComboBox36.Text = FSKSetParameter.FSKString_BraudRate(translet) Then
                    FSKSetParameter.FSKconfig.preUartBraudRate = translet
                    Exit For
                End If
            Next

            If FSKSetParameter.FSKconfig.preUartBraudRate = 0 Then
                ComboBox36.ForeColor = Color.Red
                FSKSetParameter.FSK_Error_preBraudRate = 1
            End If
            FSKSetParameter.FSKconfig.preUartParity = 0
            For translet = 1 To 3
                If ComboBox39.Text = FSKSetParameter.FSKString_DataXiaoYanBit(translet) Then
                    FSKSetParameter.FSKconfig.preUartParity = translet
                    Exit For
                End If
            Next


            If FSKSetParameter.FSKconfig.preUartParity = 0 Then
                ComboBox39.ForeColor = Color.Red
                FSKSetParameter.FSK_Error_preUartParity = 1
            End If


        Else

            ' For other pointTypes the second group's boxes are emptied, but the pre fields in
            ' FSKconfig keep their values and still go into the write frame.
            ComboBox31.Text = ""
            TextBox32.Text = ""
            ComboBox33.Text = ""
            ComboBox34.Text = ""
            TextBox35.Text = ""
            ComboBox36.Text = ""
            ComboBox37.Text = ""
            ComboBox38.Text = ""
            ComboBox39.Text = ""
            TextBox40.Text = ""
            TextBox41.Text = ""
            ComboBox42.Text = ""

        End If

    End Sub
    ''' <summary>
    ''' Builds the write frame in the shared FSKIns_WriteModule: six fixed header bytes, then the
    ''' settings from byte 6 onward, and finally the value from SupperPointData.getXY. The layout
    ''' differs from the read reply. It has no MAC bytes, and it writes fixed pairs where the reply
    ''' carries x7x8, x13x14 and their pre copies. Bytes 68 and 84 give 68 * 256 + 84 = 17492, and
    ''' bytes 75 and 170 give 19370, which are the default x7x8 and x13x14 values.
    ''' </summary>
    Private Sub FSK_configToWriteIns()
        Dim point As Byte
        Dim temp1 As Byte
        Dim temp2 As Byte

        ReDim FSKSetParameter.FSKIns_WriteModule(47)

        point = 6
        temp1 = 0
        temp2 = 0

        ' 47 bytes are sent, and byte 1 holds 43, which is that length minus 4, the same rule
        ' FSKisRight_readData checks on replies.
        FSKSetParameter.FSKIns_WriteModuleLen = 47


        FSKSetParameter.FSKIns_WriteModule(0) = 252
        FSKSetParameter.FSKIns_WriteModule(1) = 43
        FSKSetParameter.FSKIns_WriteModule(2) = 3
        FSKSetParameter.FSKIns_WriteModule(3) = 68
        FSKSetParameter.FSKIns_WriteModule(4) = 84
        FSKSetParameter.FSKIns_WriteModule(5) = 75


        FSKSetParameter.FSKIns_WriteModule(point + 0) = FSKSetParameter.FSKconfig.isconfiged
        FSKSetParameter.FSKIns_WriteModule(point + 1) = FSKSetParameter.FSKconfig.pointType

        temp1 = FSKSetParameter.FSKconfig.PanId \ 256
        temp2 = FSKSetParameter.FSKconfig.PanId Mod 256

        FSKSetParameter.FSKIns_WriteModule(point + 2) = temp1
        FSKSetParameter.FSKIns_WriteModule(point + 3) = temp2
        FSKSetParameter.FSKIns_WriteModule(point + 4) = FSKSetParameter.FSKconfig.channel
        FSKSetParameter.FSKIns_WriteModule(point + 5) = FSKSetParameter.FSKconfig.transModel

        ' For example, the default user address 26231 splits into 102 and 119, the bytes shown as
        ' 6677.
        temp1 = FSKSetParameter.FSKconfig.userAdd \ 256
        temp2 = FSKSetParameter.FSKconfig.userAdd Mod 256

        FSKSetParameter.FSKIns_WriteModule(point + 6) = temp1
        FSKSetParameter.FSKIns_WriteModule(point + 7) = temp2

        FSKSetParameter.FSKIns_WriteModule(point + 8) = 68
        FSKSetParameter.FSKIns_WriteModule(point + 9) = 84

        FSKSetParameter.FSKIns_WriteModule(point + 10) = FSKSetParameter.FSKconfig.uartBraudRate
        FSKSetParameter.FSKIns_WriteModule(point + 11) = FSKSetParameter.FSKconfig.uartDataLen
        FSKSetParameter.FSKIns_WriteModule(point + 12) = FSKSetParameter.FSKconfig.uartStopBit
        FSKSetParameter.FSKIns_WriteModule(point + 13) = FSKSetParameter.FSKconfig.uartParity

        FSKSetParameter.FSKIns_WriteModule(point + 14) = 75
        FSKSetParameter.FSKIns_WriteModule(point + 15) = 170

        ' Antenna codes 0, 1 and 2 are sent as they are. Any larger code is sent as 1.
        If (FSKSetParameter.FSKconfig.antSelect > 2) Then
            FSKSetParameter.FSKIns_WriteModule(point + 16) = 1
        Else
            FSKSetParameter.FSKIns_WriteModule(point + 16) = FSKSetParameter.FSKconfig.antSelect
        End If

        FSKSetParameter.FSKIns_WriteModule(point + 17) = FSKSetParameter.FSKconfig.prePointType

        temp1 = FSKSetParameter.FSKconfig.prePanId \ 256
        temp2 = FSKSetParameter.FSKconfig.prePanId Mod 256

        FSKSetParameter.FSKIns_WriteModule(point + 18) = temp1
        FSKSetParameter.FSKIns_WriteModule(point + 19) = temp2
        FSKSetParameter.FSKIns_WriteModule(point + 20) = FSKSetParameter.FSKconfig.preChannel

        FSKSetParameter.FSKIns_WriteModule(point + 21) = FSKSetParameter.FSKconfig.preTransModel

        temp1 = FSKSetParameter.FSKconfig.preUserAdd \ 256
        temp2 = FSKSetParameter.FSKconfig.preUserAdd Mod 256

        FSKSetParameter.FSKIns_WriteModule(point + 22) = temp1
        FSKSetParameter.FSKIns_WriteModule(point + 23) = temp2

        FSKSetParameter.FSKIns_WriteModule(point + 24) = 68
        FSKSetParameter.FSKIns_WriteModule(point + 25) = 84

        FSKSetParameter.FSKIns_WriteModule(point + 26) = FSKSetParameter.FSKconfig.preUartBraudRate
        FSKSetParameter.FSKIns_WriteModule(point + 27) = FSKSetParameter.FSKconfig.preUartDataLen
        FSKSetParameter.FSKIns_WriteModule(point + 28) = FSKSetParameter.FSKconfig.preUartStopBit
        FSKSetParameter.FSKIns_WriteModule(point + 29) = FSKSetParameter.FSKconfig.preUartParity

        FSKSetParameter.FSKIns_WriteModule(point + 30) = 75
        FSKSetParameter.FSKIns_WriteModule(point + 31) = 170

        FSKSetParameter.FSKIns_WriteModule(point + 32) = 1	 'prex13x14
        FSKSetParameter.FSKIns_WriteModule(point + 33) = 1

        FSKSetParameter.FSKIns_WriteModule(point + 34) = FSKSetParameter.FSKconfig.isUseSecurity
        FSKSetParameter.FSKIns_WriteModule(point + 35) = FSKSetParameter.FSKconfig.securityCode(0)
        FSKSetParameter.FSKIns_WriteModule(point + 36) = FSKSetParameter.FSKconfig.securityCode(1)
        FSKSetParameter.FSKIns_WriteModule(point + 37) = FSKSetParameter.FSKconfig.securityCode(2)
        FSKSetParameter.FSKIns_WriteModule(point + 38) = FSKSetParameter.FSKconfig.securityCode(3)

        FSKSetParameter.FSKIns_WriteModule(point + 39) = FSKSetParameter.FSKconfig.loraTotalSetting
        ' The last byte is computed by SupperPointData.getXY over the frame with the 47-byte
        ' length, after every other byte has been set.
        FSKSetParameter.FSKIns_WriteModule(point + 40) = SupperPointData.getXY(FSKSetParameter.FSKIns_WriteModule, FSKSetParameter.FSKIns_WriteModuleLen)

    End Sub
    ''' <summary>
    ''' Displays the freshly read FSKconfig one tick after the fields were cleared. The status is
    ''' still IsReading, so the edit handlers stay idle. Readed is set only after the values are on
    ''' screen.
    ''' </summary>
    Private Sub Timer_display_Tick(sender As Object, e As EventArgs) Handles Timer_display.Tick
        Timer_display.Enabled = False
        FSK_displayConfigData()
        FSKSetParameter.FSKsys_StatusCount = FSKSetParameter.FSKsys_Readed
        butonEnableCtl()
    End Sub
    ''' <summary>
    ''' Joins one FSKErrorList entry per set flag, each preceded by " -- ". For example, flags for
    ''' pan id and channel give " -- " &amp; FSKErrorList(2) &amp; " -- " &amp; FSKErrorList(3). An
    ''' empty result is what callers test for "no errors".
    ''' </summary>
    Private Function display_error() As String
        Dim errorText As String
        errorText = ""

        If FSKSetParameter.FSK_Error_pointType = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(1)
        End If

        If FSKSetParameter.FSK_Error_panId = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(2)
        End If

        If FSKSetParameter.FSK_Error_channel = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(3)
        End If

        If FSKSetParameter.FSK_Error_transModel = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(4)
        End If

        If FSKSetParameter.FSK_Error_userAdd = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(5)
        End If

        If FSKSetParameter.FSK_Error_braudRate = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(6)
        End If

        If FSKSetParameter.FSK_Error_parity = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(7)
        End If

        If FSKSetParameter.FSK_Error_fSKTotalSetting = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(10)
        End If

        If FSKSetParameter.FSK_Error_prePointType = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(11)
        End If

        If FSKSetParameter.FSK_Error_prePanId = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(12)
        End If

        If FSKSetParameter.FSK_Error_preChannel = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(13)
        End If

        If FSKSetParameter.FSK_Error_preTransModel = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(14)
        End If

        If FSKSetParameter.FSK_Error_preUserAdd = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(15)
        End If

        If FSKSetParameter.FSK_Error_preBraudRate = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(16)
        End If


        If FSKSetParameter.FSK_Error_preUartParity = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(17)
        End If

        If FSKSetParameter.FSK_Error_preFskTotalSetting = 1 Then
            errorText = errorText & " -- " & FSKSetParameter.FSKErrorList(20)
        End If

        Return errorText

    End Function
    ''' <summary>
    ''' FSK_displayToConfig calls this before validating, so the flags read by display_error
    ''' describe only the latest pass.
    ''' </summary>
    Private Sub clearErrorIndicate()
        FSKSetParameter.FSK_Error_pointType = 0
        FSKSetParameter.FSK_Error_panId = 0
        FSKSetParameter.FSK_Error_channel = 0
        FSKSetParameter.FSK_Error_transModel = 0
        FSKSetParameter.FSK_Error_userAdd = 0
        FSKSetParameter.FSK_Error_braudRate = 0
        FSKSetParameter.FSK_Error_parity = 0

        FSKSetParameter.FSK_Error_isUseSecurity = 0
        FSKSetParameter.FSK_Error_securityCode = 0
        FSKSetParameter.FSK_Error_fSKTotalSetting = 0

        FSKSetParameter.FSK_Error_prePointType = 0
        FSKSetParameter.FSK_Error_prePanId = 0
        FSKSetParameter.FSK_Error_preChannel = 0
        FSKSetParameter.FSK_Error_preTransModel = 0
        FSKSetParameter.FSK_Error_preUserAdd = 0
        FSKSetParameter.FSK_Error_preBraudRate = 0
        FSKSetParameter.FSK_Error_preUartParity = 0

        FSKSetParameter.FSK_Error_preIsUseSecurity = 0
        FSKSetParameter.FSK_Error_preSecurityCode = 0
        FSKSetParameter.FSK_Error_preFskTotalSetting = 0


    End Sub
    ''' <summary>
    ''' Loads the starting settings into FSKconfig. The two-byte defaults match the texts
    ''' initParameters types: 43272 is A908, 26231 is 6677 and 34969 is 8899. The all-255 MAC makes
    ''' FSK_displayConfigData leave the MAC boxes blank.
    ''' </summary>
    Private Sub FSK_getDefaultParameter()

        FSKSetParameter.FSKconfig.isconfiged = 165
        FSKSetParameter.FSKconfig.pointType = 1
        FSKSetParameter.FSKconfig.PanId = 43272
        FSKSetParameter.FSKconfig.channel = 30
        FSKSetParameter.FSKconfig.transModel = 1

        FSKSetParameter.FSKconfig.userAdd = 26231
        FSKSetParameter.FSKconfig.x7x8 = 17492
        FSKSetParameter.FSKconfig.uartBraudRate = 4
        FSKSetParameter.FSKconfig.uartDataLen = 1
        FSKSetParameter.FSKconfig.uartStopBit = 1
        FSKSetParameter.FSKconfig.uartParity = 1

        FSKSetParameter.FSKconfig.x13x14 = 19370
        FSKSetParameter.FSKconfig.antSelect = 1

        FSKSetParameter.FSKconfig.macAdd = New Byte() {255, 255, 255, 255, 255, 255, 255, 255}

        FSKSetParameter.FSKconfig.prePointType = 3
        FSKSetParameter.FSKconfig.prePanId = 10753
        FSKSetParameter.FSKconfig.preChannel = 30
        FSKSetParameter.FSKconfig.preTransModel = 1


        FSKSetParameter.FSKconfig.preUserAdd = 34969
        FSKSetParameter.FSKconfig.prex7x8 = 17492
        FSKSetParameter.FSKconfig.preUartBraudRate = 4
        FSKSetParameter.FSKconfig.preUartDataLen = 1
        FSKSetParameter.FSKconfig.preUartStopBit = 1
        FSKSetParameter.FSKconfig.preUartParity = 1


        FSKSetParameter.FSKconfig.prex13x14 = 19370
        FSKSetParameter.FSKconfig.preAntSelect = 1
        FSKSetParameter.FSKconfig.prex32 = 1

        FSKSetParameter.FSKconfig.isUseSecurity = 1
        FSKSetParameter.FSKconfig.securityCode = New Byte() {17, 18, 19, 20}
        FSKSetParameter.FSKconfig.preIsUseSecurity = 1
        FSKSetParameter.FSKconfig.preSecurityCode = New Byte() {17, 18, 19, 20}


        FSKSetParameter.FSKconfig.shortAdd = 65535
        FSKSetParameter.FSKconfig.loraTotalSetting = 6
        FSKSetParameter.FSKconfig.preLoraTotalSetting = 6

    End Sub
    ''' <summary>
    ''' Replaces the log with the current write frame under the T180 heading. The frame is shown
    ''' only, not sent.
    ''' </summary>
    Private Sub FSKdisplayWriteIns()
        Dim i As Object
        Dim strs As String
        strs = ""
        RichTextBox1.Text = ""

        System.Threading.Thread.Sleep(100)
        RichTextBox1.Text = RichTextBox1.Text + languageSelect.T180(languageSelect.language) + vbCrLf
        For i = 0 To (FSKSetParameter.FSKIns_WriteModuleLen - 1)
            strs = strs + (publicFunction.value_to_Hex_String(FSKSetParameter.FSKIns_WriteModule(i)) & " ")
        Next
        RichTextBox1.Text = RichTextBox1.Text + strs + vbCrLf + vbCrLf


    End Sub
    ''' <summary>
    ''' Choosing pointType entry 1 first copies the main channel, pan id, total setting, baud and
    ''' parity into the pre fields and redisplays them, so the second group starts equal to the main
    ''' one. Every choice then runs the usual chain: read the boxes, check the flags, and either
    ''' show the new frame or show the error text in the log.
    ''' </summary>
    Private Sub ComboBox11_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedValueChanged

        Dim selectText As String
        If FSKSetParameter.allowCellChange = 1 Then
            selectText = ComboBox11.Text
            If selectText = FSKSetParameter.FSKString_pointType(1) Then
                FSKSetParameter.FSKconfig.pointType = 1
                FSKSetParameter.FSKconfig.preChannel = FSKSetParameter.FSKconfig.channel
                FSKSetParameter.FSKconfig.prePanId = FSKSetParameter.FSKconfig.PanId
                FSKSetParameter.FSKconfig.preLoraTotalSetting = FSKSetParameter.FSKconfig.loraTotalSetting
                FSKSetParameter.FSKconfig.preUartBraudRate = FSKSetParameter.FSKconfig.uartBraudRate
                FSKSetParameter.FSKconfig.preUartParity = FSKSetParameter.FSKconfig.uartParity
                System.Threading.Thread.Sleep(100)
                FSK_displayConfigData()
                System.Threading.Thread.Sleep(100)
            End If

            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' After a clean pass this handler also redisplays FSKconfig, which rewrites TextBox32 with the
    ''' pan id just copied to prePanId when pointType is 1.
    ''' </summary>
    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            System.Threading.Thread.Sleep(100)
            Select Case display_error()
                Case ""
                    FSK_displayConfigData()
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The second group's channel box mirrors the main one before validation, because
    ''' FSK_displayToConfig copies the main channel into preChannel.
    ''' </summary>
    Private Sub ComboBox13_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedValueChanged
        If FSKSetParameter.allowCellChange = 1 Then
            ComboBox33.Text = ComboBox13.Text
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Like the other edit handlers, this one does nothing while allowCellChange is 0, during the
    ''' busy states. Otherwise it revalidates all fields and either shows the rebuilt frame or lists
    ''' the errors.
    ''' </summary>
    Private Sub ComboBox14_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedValueChanged
        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged
        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    Private Sub ComboBox16_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox16.SelectedValueChanged

        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub
    Private Sub ComboBox19_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox19.SelectedValueChanged
        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the total setting into ComboBox42 for display. Only the main value goes into the
    ''' frame.
    ''' </summary>
    Private Sub ComboBox22_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox22.SelectedValueChanged
        If FSKSetParameter.allowCellChange = 1 Then
            ComboBox42.Text = ComboBox22.Text
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The second group's pointType is read only when the main pointType is 1, so choices here have
    ''' effect only in that case.
    ''' </summary>
    Private Sub ComboBox31_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox31.SelectedValueChanged
        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If

    End Sub

    Private Sub ComboBox34_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox34.SelectedValueChanged
        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A pre user address that is not valid hex is flagged and keeps its previous value in
    ''' FSKconfig.
    ''' </summary>
    Private Sub TextBox35_TextChanged(sender As Object, e As EventArgs) Handles TextBox35.TextChanged
        If FSKSetParameter.allowCellChange = 1 Then
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' It waits 100 ms on the UI thread before the same revalidation chain as the other handlers.
    ''' </summary>
    Private Sub ComboBox36_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox36.SelectedValueChanged

        If FSKSetParameter.allowCellChange = 1 Then
            System.Threading.Thread.Sleep(100)
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()

            End Select
        End If
    End Sub

    Private Sub ComboBox39_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBox39.SelectedValueChanged

        If FSKSetParameter.allowCellChange = 1 Then
            System.Threading.Thread.Sleep(100)
            FSK_displayToConfig()
            Select Case display_error()
                Case ""
                    FSK_configToWriteIns()
                    FSKdisplayWriteIns()
                Case Else
                    RichTextBox1.Text = display_error()

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Checks exactly indexes 0 to 7 of the array. For example, a MAC of seven 255 bytes and one 1
    ''' gives 1, and all eight 255 bytes give 0.
    ''' </summary>
    Private Function countMACbytesNotFF(ByVal input() As Byte) As Byte
        Dim temp1 As Byte
        Dim notFFCount As Byte
        temp1 = 0
        notFFCount = 0
        For temp1 = 0 To 7
            If Not input(temp1) = 255 Then
                notFFCount = notFFCount + 1
            End If
        Next
        Return notFFCount
    End Function

End Class
