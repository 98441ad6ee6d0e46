' A WinForms window that links to a CC2650 module over a serial port, reads its settings, shows
' them in the log and fields, and sends a rebuilt settings frame back. Button1 links, and the
' module's version byte decides the read reply length Button2 expects; Button2 hands a valid reply
' to Timer6 through display_data and display_count. Timer6 then shows it in timed stages and
' finally calls displayWriteInstruction, which rebuilds the write frame and has Timer7 show it and
' enable Button3. The flags ZigbeeConfigCC2650_isLoaded, is_ButtonDown and criticalTextIsChanging
' decide when field changes may rebuild the frame. Button4 and closing the window both send the
' nine-byte Get_Config_ResetInstruction frame.
Partial Public Class ZigbeeConfigCC2650
    Inherits System.Windows.Forms.Form

#Region "Custom Variable List"
    ''' <summary>
    ''' The frame built by readTheWriteArea on each rebuild; Timer7 prints it and Button3 sends it
    ''' in full, so it always holds the most recently built frame.
    ''' </summary>
    Public config_writeAll_instruction() As Byte
    ''' <summary>
    ''' Timer7 reads this after each rebuild: False prints the frame and enables Button3, True
    ''' prints T404 and disables Button3.
    ''' </summary>
    Public config_writeInstruction_error As Boolean
    ''' <summary>
    ''' Both the window's FormClosed handler and Button4 send this with a count of 9, so the array
    ''' must stay exactly nine bytes long.
    ''' </summary>
    Public Get_Config_ResetInstruction() As Byte = {&HFC, &H6, &H6, &H44, &H54, &H4B, &HAA, &HBB, &H50}


    ''' <summary>
    ''' Entry 1 means a key is used, entry 2 none.
    ''' </summary>
    Public String_EncriptionSelect() As String = {"没有定义", T202(language), T203(language)}
    ''' <summary>
    ''' The FSK screen's tables serve this window too; entry 0 is never offered.
    ''' </summary>
    Public String_pointType() As String = FSKString_pointType
    Public String_TransferType() As String = FSKString_TransferType
    Public String_AntennaSelect() As String = FSKString_AntennaSelect
    ''' <summary>
    ''' Entries 1 to 8 fill ComboBox19, ComboBox5 and ComboBox13; ComboBox19 starts on entry 8 and
    ''' its text is assigned to MyComPort.BaudRate, so these entries must be whole numbers as text.
    ''' </summary>
    Public String_BraudRate() As String = FSKString_BraudRate
    Public String_DataBits() As String = FSKString_DataBits
    Public String_DataStopBits() As String = FSKString_DataStopBits
    Public String_DataXiaoYanBit() As String = FSKString_DataXiaoYanBit
    ''' <summary>
    ''' Channels 11 to 26 at entries 1 to 16.
    ''' </summary>
    Public String_Channel() As String = {"没有定义", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26"}
    ''' <summary>
    ''' Stage counter for Timer6: Button2 sets it to 0 and each tick adds 1 before acting, so the
    ''' first tick is stage 1; it returns to 0 after stage 24.
    ''' </summary>
    Public display_count As Byte
    ''' <summary>
    ''' The read reply that passed Button2's length, header and checksum checks, so it is 47 or 53
    ''' bytes long when Timer6 uses it.
    ''' </summary>
    Public display_data() As Byte
    ''' <summary>
    ''' Set only at the end of Load, so change events raised while Load fills the lists and sets
    ''' texts never rebuild the write frame.
    ''' </summary>
    Public ZigbeeConfigCC2650_isLoaded As Boolean

    ''' <summary>
    ''' True while linking and while Timer6 shows a reply; displayWriteInstruction does nothing
    ''' while it is set.
    ''' </summary>
    Public is_ButtonDown As Boolean
    ''' <summary>
    ''' True while code itself rewrites fields, so the change handlers of ComboBox16, ComboBox18 and
    ''' TextBox13 to TextBox16 do not rebuild for every single change.
    ''' </summary>
    Public criticalTextIsChanging As Boolean

#End Region

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MyComPort As System.IO.Ports.SerialPort
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox17 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Timer6 As System.Windows.Forms.Timer
    Friend WithEvents Timer7 As System.Windows.Forms.Timer
    Friend WithEvents ComboBox18 As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label


#Region "Display and arrangement"

    ''' <summary>
    ''' Runs the read display as a chain of one-shot ticks 100 ms apart: stages 1 to 7 write the
    ''' log, stages 11 to 23 load the fields, and stage 24 hands back control, about 2.4 s in all.
    ''' </summary>
    Private Sub Timer6_Tick(sender As Object, e As EventArgs) Handles Timer6.Tick
        ' The timer is stopped first and restarted only by a stage that wants another tick, so
        ' each tick runs to its end before the next is scheduled.
        Timer6.Enabled = False
        display_count += 1
        If display_count < 8 Then
            display_AllReadData(display_data)
            Timer6.Interval = 100
            Timer6.Enabled = True
        End If

        ' Stage 8 jumps the counter to 10, so the next tick's increment gives 11; stages 9 and 10
        ' never run and the tests below fail for this tick.
        If display_count = 8 Then
            display_count = 10
            Timer6.Interval = 100
            Timer6.Enabled = True
        End If

        ' Thirteen ticks, stages 11 to 23, each pass the same reply to LoardValueAfterRead.
        If display_count >= 11 And display_count < 24 Then
            LoardValueAfterRead(display_data)
            Timer6.Interval = 100
            Timer6.Enabled = True
        End If

        ' The flags must be cleared before displayWriteInstruction runs, because it refuses to
        ' rebuild while is_ButtonDown or criticalTextIsChanging is True.
        If display_count >= 24 Then
            Timer6.Enabled = False
            display_count = 0
            Call allButton_Enable()
            Call ProhibitComboboxWrite()
            is_ButtonDown = False
            criticalTextIsChanging = False
            Call displayWriteInstruction()
        End If
    End Sub


    ''' <summary>
    ''' Leaves Button5 as it is; allDisable adds Button5 when every button must be locked.
    ''' </summary>
    Private Sub allButton_Disable()
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
    End Sub

    ''' <summary>
    ''' Also runs at Timer6's last stage; the Timer7 tick that follows may turn Button3 off again if
    ''' the frame could not be built.
    ''' </summary>
    Private Sub allButton_Enable()
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        Button4.Enabled = True
        Button5.Enabled = True
    End Sub

    ''' <summary>
    ''' Show uses the default Form9 instance, so repeated clicks open that one form and not new
    ''' ones.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Form9.Show()
    End Sub

    Private Sub ZigbeeConfigLanguageSelect()
        Me.Text = T111(language)
        ' With useRemoteLink at 1 the title gets a "-R" suffix after the build text.
        If useRemoteLink = 1 Then
            Me.Text = Me.Text + ZigbeeConfigBuildData + "-R"
        Else
            Me.Text = Me.Text + ZigbeeConfigBuildData
        End If

        GroupBox1.Text = T112(language)
        GroupBox2.Text = T113(language)
        GroupBox3.Text = T114(language)
        GroupBox4.Text = T115(language)

        Label7.Text = T116(language)
        Label9.Text = T117(language)
        Label10.Text = T118(language)
        Label1.Text = T119(language)
        Label2.Text = T120(language)
        Label3.Text = T121(language)
        Label15.Text = T122(language)
        Label4.Text = T123(language)
        Label5.Text = T124(language)
        Label11.Text = T125(language)
        Label12.Text = T126(language)
        Label13.Text = T127(language)
        Label14.Text = T128(language)


        ' The second set of labels copies the captions of the first, pair by pair, so both sets of
        ' fields show the same names and move by the same amounts below.
        Label25.Text = Label1.Text
        Label24.Text = Label2.Text
        Label23.Text = Label3.Text
        Label26.Text = Label15.Text
        Label22.Text = Label4.Text
        Label21.Text = Label5.Text
        Label19.Text = Label11.Text
        Label18.Text = Label12.Text
        Label17.Text = Label13.Text
        Label16.Text = Label14.Text

        Button1.Text = T129(language)
        Button2.Text = T130(language)
        Button3.Text = T131(language)
        Button4.Text = T132(language)
        Button5.Text = T133(language)

        Label27.Text = T204(language)
        Label28.Text = T207(language)

        Label29.Text = T398(language)


        ' Offsets are added to the current positions, so this must run once per window; Load is
        ' where it is called. For example, Label5 and its twin Label21 each move 50 pixels left.
        If language = 1 Then
            Label2.Location = New Point(Label2.Location.X + 10, Label2.Location.Y)
            Label3.Location = New Point(Label3.Location.X - 10, Label3.Location.Y)
            Label15.Location = New Point(Label15.Location.X - 30, Label15.Location.Y)
            Label4.Location = New Point(Label4.Location.X - 25, Label4.Location.Y)
            Label5.Location = New Point(Label5.Location.X - 50, Label5.Location.Y)
            Label11.Location = New Point(Label11.Location.X - 10, Label11.Location.Y)
            Label12.Location = New Point(Label12.Location.X - 10, Label12.Location.Y)
            Label13.Location = New Point(Label13.Location.X - 10, Label13.Location.Y)
            Label14.Location = New Point(Label14.Location.X - 15, Label14.Location.Y)

            Label27.Location = New Point(Label27.Location.X - 50, Label27.Location.Y)
            Label28.Location = New Point(Label28.Location.X - 15, Label28.Location.Y)


            Label24.Location = New Point(Label24.Location.X + 10, Label24.Location.Y)
            Label23.Location = New Point(Label23.Location.X - 10, Label23.Location.Y)
            Label26.Location = New Point(Label26.Location.X - 30, Label26.Location.Y)
            Label22.Location = New Point(Label22.Location.X - 25, Label22.Location.Y)
            Label21.Location = New Point(Label21.Location.X - 50, Label21.Location.Y)
            Label19.Location = New Point(Label19.Location.X - 10, Label19.Location.Y)
            Label18.Location = New Point(Label18.Location.X - 10, Label18.Location.Y)
            Label17.Location = New Point(Label17.Location.X - 10, Label17.Location.Y)
            Label16.Location = New Point(Label16.Location.X - 15, Label16.Location.Y)

        End If
    End Sub

    ''' <summary>
    ''' The nine-byte frame goes out on close even if no link was made, using whatever port name and
    ''' baud rate MyComPort last held.
    ''' </summary>
    Private Sub ZigbeeConfigCC2650_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' A failed open or write is swallowed so closing the window always goes on to the port
        ' close below.
        Try
            If MyComPort.IsOpen = False Then
                MyComPort.Open()
            End If
            MyComPort.Write(Get_Config_ResetInstruction, 0, 9)
        Catch ex As Exception

        End Try

        ' Closed in its own Try so a send failure above cannot stop the port from being released.
        Try
            If MyComPort.IsOpen = True Then
                MyComPort.Close()
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the write frame from the current fields, but only after Load has finished and while
    ''' no button action or code-driven field change is in progress.
    ''' </summary>
    Private Sub displayWriteInstruction()
        If ZigbeeConfigCC2650_isLoaded = True And is_ButtonDown = False And criticalTextIsChanging = False Then

            ' Each rebuild clears the log, so only the newest frame is left on screen.
            RichTextBox1.Text = ""
            ' config_writeInstruction_error is not set here; Timer7 reads it a moment later to
            ' choose between printing the frame and T404.
            config_writeAll_instruction = readTheWriteArea()

            ' Printing is deferred by one 100 ms tick of Timer7 and not done inline.
            Timer7.Interval = 100
            Timer7.Enabled = True
        End If


    End Sub

    ''' <summary>
    ''' One-shot: it stops itself at once, so each rebuild prints the frame a single time.
    ''' </summary>
    Private Sub Timer7_Tick(sender As Object, e As EventArgs) Handles Timer7.Tick
        Timer7.Enabled = False
        RichTextBox1.Text = RichTextBox1.Text + T180(language) + vbNewLine

        ' Button3 is enabled only on this path, which keeps Button3 tied to a frame that was shown
        ' without error.
        If config_writeInstruction_error = False Then
            RichTextBox1.Text = RichTextBox1.Text + hexText(config_writeAll_instruction, 0, config_writeAll_instruction.Length) + vbNewLine + vbNewLine
            Button3.Enabled = True
        Else
            RichTextBox1.Text = RichTextBox1.Text + T404(language) + vbNewLine
            Button3.Enabled = False
        End If

    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox17.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    ''' <summary>
    ''' The frame is rebuilt only when the box holds exactly two characters, so a half-typed value
    ''' triggers nothing; clearing the box to one character also leaves the earlier frame in
    ''' config_writeAll_instruction.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If TextBox2.Text.Length = 2 Then
            Call displayWriteInstruction()
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        If TextBox5.Text.Length = 2 Then
            Call displayWriteInstruction()
        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
        If TextBox11.Text.Length = 2 Then
            Call displayWriteInstruction()
        End If
    End Sub

    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        If TextBox8.Text.Length = 2 Then
            Call displayWriteInstruction()
        End If
    End Sub

    Private Sub ComboBox13_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox13.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox12.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        Call displayWriteInstruction()
    End Sub

    ''' <summary>
    ''' DropDownList lets the user only pick listed entries; Timer6's final stage calls this after
    ''' the read values are in place.
    ''' </summary>
    Private Sub ProhibitComboboxWrite()
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox3.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox4.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox9.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox5.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox6.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox7.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox8.DropDownStyle = ComboBoxStyle.DropDownList

        ComboBox14.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox16.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox17.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox10.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox11.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox12.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox13.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox18.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

    ''' <summary>
    ''' Button2 calls this before Timer6 starts, so the combo boxes are in DropDown style, whose
    ''' text may hold any string, while the read values are loaded.
    ''' </summary>
    Private Sub AllowComboboxWrite()
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox3.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox4.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox9.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox5.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox6.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox7.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox8.DropDownStyle = ComboBoxStyle.DropDown

        ComboBox14.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox15.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox16.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox17.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox10.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox11.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox12.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox13.DropDownStyle = ComboBoxStyle.DropDown
        ComboBox18.DropDownStyle = ComboBoxStyle.DropDown

    End Sub

    Private Sub DisableComboboxEnable()


    End Sub

    ''' <summary>
    ''' Shows the key fields with default texts "11" to "14". The flag is held for the whole method
    ''' because setting ComboBox18.Text raises its SelectedIndexChanged again, and the texts raise
    ''' TextBox13 to TextBox16 changes; with the flag set those handlers do nothing, so there is no
    ''' loop and no rebuild per box.
    ''' </summary>
    Private Sub openMima_useMima()
        criticalTextIsChanging = True
        Label27.Visible = True
        Label28.Visible = True
        ComboBox18.Visible = True

        Label27.Enabled = True
        Label28.Enabled = True
        TextBox13.Enabled = True
        TextBox14.Enabled = True
        TextBox16.Enabled = True
        TextBox15.Enabled = True
        ComboBox18.Enabled = True

        ' Must match String_EncriptionSelect(1) exactly, since ComboBox18's handler chooses its
        ' branch by comparing text.
        ComboBox18.Text = String_EncriptionSelect(1)
        TextBox13.Text = "11"
        TextBox14.Text = "12"
        TextBox15.Text = "13"
        TextBox16.Text = "14"

        TextBox13.Visible = True
        TextBox14.Visible = True
        TextBox15.Visible = True
        TextBox16.Visible = True
        criticalTextIsChanging = False
    End Sub

    ''' <summary>
    ''' The four key boxes are hidden and locked, but Label27 and ComboBox18 stay enabled so the
    ''' user can switch back to using a key.
    ''' </summary>
    Private Sub openMima_notuseMima()
        criticalTextIsChanging = True
        Label27.Visible = True
        Label28.Visible = True
        ComboBox18.Visible = True

        Label27.Enabled = True
        Label28.Enabled = False
        TextBox13.Enabled = False
        TextBox14.Enabled = False
        TextBox16.Enabled = False
        TextBox15.Enabled = False
        ComboBox18.Enabled = True

        ComboBox18.Text = String_EncriptionSelect(2)
        TextBox13.Visible = False
        TextBox14.Visible = False
        TextBox15.Visible = False
        TextBox16.Visible = False
        criticalTextIsChanging = False
    End Sub

    ''' <summary>
    ''' Hides the whole key panel; Button1 calls it after a link succeeds. The flag keeps the
    ''' cleared texts from triggering rebuilds.
    ''' </summary>
    Private Sub closeMima()
        criticalTextIsChanging = True
        Label27.Enabled = False
        Label28.Enabled = False
        TextBox13.Enabled = False
        TextBox14.Enabled = False
        TextBox16.Enabled = False
        TextBox15.Enabled = False
        ComboBox18.Enabled = False
        TextBox13.Visible = False
        TextBox14.Visible = False
        TextBox15.Visible = False
        TextBox16.Visible = False

        ComboBox18.Text = ""
        Label27.Visible = False
        Label28.Visible = False
        ComboBox18.Visible = False
        criticalTextIsChanging = False
    End Sub

    ''' <summary>
    ''' Chooses by text, not by index: picking entry 1 shows the key boxes with defaults, entry 2
    ''' hides them, and each then rebuilds the frame once. Other texts, such as the empty text
    ''' closeMima sets, do nothing.
    ''' </summary>
    Private Sub ComboBox18_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox18.SelectedIndexChanged

        ' The flag test stops the re-entry caused by openMima_useMima setting this box's text from
        ' running the branch a second time.
        If ComboBox18.Text = String_EncriptionSelect(1) And criticalTextIsChanging = False Then
            Call openMima_useMima()
            Call displayWriteInstruction()
        End If

        If ComboBox18.Text = String_EncriptionSelect(2) And criticalTextIsChanging = False Then
            Call openMima_notuseMima()
            Call displayWriteInstruction()
        End If

    End Sub

    ''' <summary>
    ''' Same two-character rule as the other text boxes, but also ignored while openMima_useMima
    ''' writes the default key texts.
    ''' </summary>
    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged
        If TextBox13.Text.Length = 2 And criticalTextIsChanging = False Then
            Call displayWriteInstruction()
        End If
    End Sub

    Private Sub TextBox14_TextChanged(sender As Object, e As EventArgs) Handles TextBox14.TextChanged
        If TextBox14.Text.Length = 2 And criticalTextIsChanging = False Then
            Call displayWriteInstruction()
        End If
    End Sub


    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged
        If TextBox15.Text.Length = 2 And criticalTextIsChanging = False Then
            Call displayWriteInstruction()
        End If
    End Sub

    Private Sub TextBox16_TextChanged(sender As Object, e As EventArgs) Handles TextBox16.TextChanged
        If TextBox16.Text.Length = 2 And criticalTextIsChanging = False Then
            Call displayWriteInstruction()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other combo boxes, this one is also ignored while the flag is set.
    ''' </summary>
    Private Sub ComboBox16_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox16.SelectedIndexChanged
        If criticalTextIsChanging = False Then
            Call displayWriteInstruction()
        End If
    End Sub

    Private Sub Button3_ChangeUICues(sender As Object, e As UICuesEventArgs) Handles Button3.ChangeUICues

    End Sub
#End Region

#Region "Link, read, write and reset"

    ''' <summary>
    ''' Fills the lists and the ports, sets the texts of the chosen language and leaves only the
    ''' link button usable. Rebuilding the write frame is allowed only once this has run.
    ''' </summary>
    Private Sub ZigbeeConfigCC2650_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every serial port name the system reports is offered; the first one, if any, is
        ' preselected.
        For Each portName As String In IO.Ports.SerialPort.GetPortNames()
            ComboBox1.Items.Add(portName)
        Next
        If ComboBox1.Items.Count >= 1 Then
            ComboBox1.Text = ComboBox1.Items(0)
        End If
        ' The link baud list uses entries 1 to 8 and defaults to entry 8.
        fillList(ComboBox19, String_BraudRate, 1, 8)
        ComboBox19.Text = String_BraudRate(8)

        fillList(ComboBox2, String_pointType, 1, 3)
        ' Starting at entry 2 gives ComboBox16 one choice fewer than ComboBox2, though both use
        ' the same table.
        fillList(ComboBox16, String_pointType, 2, 3)
        fillList(ComboBox3, String_Channel, 1, 16)
        fillList(ComboBox15, String_Channel, 1, 16)
        fillList(ComboBox4, String_TransferType, 1, 5)
        fillList(ComboBox14, String_TransferType, 1, 5)
        fillList(ComboBox5, String_BraudRate, 1, 8)
        fillList(ComboBox13, String_BraudRate, 1, 8)
        ' Data bits and stop bits each offer only entry 1.
        fillList(ComboBox6, String_DataBits, 1, 1)
        fillList(ComboBox12, String_DataBits, 1, 1)
        fillList(ComboBox7, String_DataStopBits, 1, 1)
        fillList(ComboBox11, String_DataStopBits, 1, 1)
        fillList(ComboBox8, String_DataXiaoYanBit, 1, 3)
        fillList(ComboBox10, String_DataXiaoYanBit, 1, 3)
        fillList(ComboBox9, String_AntennaSelect, 1, 2)
        fillList(ComboBox17, String_AntennaSelect, 1, 2)
        fillList(ComboBox18, String_EncriptionSelect, 1, 2)

        ' The texts and label shifts come first, then initStatus sets the starting state, and only
        ' after that is rebuilding allowed.
        ZigbeeConfigLanguageSelect()
        initStatus()
        ZigbeeConfigCC2650_isLoaded = True
    End Sub

    ''' <summary>
    ''' Adds table(first) to table(last) inclusive, in order; the table must have an entry at index
    ''' last, or the indexing throws.
    ''' </summary>
    Private Sub fillList(ByVal box As ComboBox, ByVal table() As String, ByVal first As Integer, ByVal last As Integer)
        For index As Integer = first To last
            box.Items.Add(table(index))
        Next
    End Sub

    ''' <summary>
    ''' Locks every button; initStatus then opens Button1 alone.
    ''' </summary>
    Private Sub allDisable()
        Call allButton_Disable()
        Button5.Enabled = False
    End Sub

    ''' <summary>
    ''' Shows the read reply in the log over Timer6's stages 1 to 7: the reply bytes, the MAC
    ''' address (bytes 20 to 27) and the short address (bytes 44 and 45). A short address of FFFE
    ''' or FFFF means the module has not joined a network.
    ''' </summary>
    Private Sub display_AllReadData(ByVal input() As Byte)
        ' Stages 5 to 7 match no case, so those ticks only add a short pause before Timer6 moves
        ' on to loading the fields.
        Select Case display_count
            Case 1
                RichTextBox1.Text = T135(language) + vbNewLine
            Case 2
                RichTextBox1.Text = RichTextBox1.Text + hexText(input, 0, input.Length) + vbNewLine + vbNewLine
            Case 3
                ' Button2 only accepts replies of 47 or 53 bytes, so bytes 20 to 27 and 44 to 45
                ' are always present here.
                RichTextBox1.Text = RichTextBox1.Text + T148(language) + ": " + hexText(input, 20, 8) + vbNewLine
            Case 4
                RichTextBox1.Text = RichTextBox1.Text + T146(language) + ": " + hexText(input, 44, 2)
                If input(44) = &HFF And input(45) >= &HFE Then
                    RichTextBox1.Text = RichTextBox1.Text + " " + T147(language)
                End If
                RichTextBox1.Text = RichTextBox1.Text + vbNewLine + vbNewLine
        End Select
    End Sub

    ''' <summary>
    ''' Joins the text of each byte from value_to_Hex_String followed by one space, so a non-empty
    ''' result ends in a space; a count of 0 gives an empty string.
    ''' </summary>
    Private Function hexText(ByVal data() As Byte, ByVal start As Integer, ByVal count As Integer) As String
        Dim temp_String As String = ""
        For i = start To start + count - 1
            temp_String = temp_String + value_to_Hex_String(data(i)) + " "
        Next
        Return temp_String
    End Function

    ''' <summary>
    ''' Sends the first count bytes of frame and returns what arrived within 300 ms; an empty
    ''' array when the port is closed or nothing came.
    ''' </summary>
    Private Function sendAndReceive(ByVal frame() As Byte, ByVal count As Integer) As Byte()
        ' An empty array, so callers may test Length without a null check.
        Dim reply(-1) As Byte
        If MyComPort.IsOpen Then
            ' Stale input is dropped before sending, so the reply holds only bytes that came after
            ' this frame.
            MyComPort.DiscardInBuffer()
            MyComPort.Write(frame, 0, count)
            ' A fixed 300 ms wait on the UI thread; bytes arriving later stay in the buffer and
            ' are dropped by the next call's DiscardInBuffer.
            System.Threading.Thread.Sleep(300)
            ' When nothing has arrived BytesToRead is 0, so this gives an array of length 0 and
            ' the loop below does not run.
            ReDim reply(MyComPort.BytesToRead - 1)
            For i = 0 To reply.Length - 1
                reply(i) = MyComPort.ReadByte()
            Next
        End If
        Return reply
    End Function

    ''' <summary>
    ''' T129 links: the link frame goes out at the chosen port and baud rate, and a 10-byte answer
    ''' FA 06 0A 01 ... hands its version byte to ModuleConfigLinked. T136 unlinks.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The same button toggles: when linked it closes the port, restores the starting state and
        ' stops.
        If configUartIsOpen Then
            If MyComPort.IsOpen Then
                MyComPort.Close()
            End If
            initStatus()
            Exit Sub
        End If

        Dim reply(-1) As Byte
        Try
            MyComPort.PortName = ComboBox1.Text
            ' The baud text is converted to a number on assignment; a failed conversion, open or
            ' send lands in the Catch, leaves reply empty and so also takes the failure branch
            ' below.
            MyComPort.BaudRate = ComboBox19.Text
            MyComPort.Parity = IO.Ports.Parity.None
            MyComPort.Open()
            reply = sendAndReceive(FSKIns_LinkModule, 7)
        Catch ex As Exception
            RichTextBox1.Text = T134(language)
        End Try

        ' AndAlso checks the length before any index, so short or empty replies fail without an
        ' exception.
        If reply.Length = 10 AndAlso reply(0) = &HFA AndAlso reply(1) = 6 AndAlso reply(2) = &HA AndAlso reply(3) = 1 Then
            configUartIsOpen = True
            ' Held True while the panel is reset so none of the field changes made below rebuild
            ' the write frame.
            is_ButtonDown = True
            ModuleConfigLinked(reply)
            ' The threshold picks the read reply length in Button2: a version of 73 or more
            ' expects 53 bytes, 72 or less expects 47.
            FirmwareVersionAbove72 = ModuleVersion > 72
            closeMima()
            Label8.BackColor = Color.Green
            Label8.ForeColor = Color.Green
            Label9.Text = T137(language) + ModuleVersion.ToString
            Label10.Text = T138(language) + ComboBox19.Text
            Button1.Text = T136(language)
            Button2.Enabled = True
            Button5.Enabled = True
            is_ButtonDown = False
            claerAllAfterLinked()
        Else
            ' A failed link leaves the port closed, so a retry can set a new name and baud rate
            ' and open it again.
            If MyComPort.IsOpen Then
                MyComPort.Close()
            End If
            Label9.Text = T140(language)
            Label10.Text = T141(language)
        End If
    End Sub

    ''' <summary>
    ''' Sends the read frame. An answer FA n 0A 02 of the length this version sends, with a right
    ''' checksum, is shown by Timer6 stage by stage; anything else gives T181.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim reply() As Byte = sendAndReceive(FSKIns_ReadModule, 7)
        ' Worked sizes: 53 bytes means byte 1 must be 49 and the checksum sits in byte 52; 47
        ' bytes means byte 1 must be 43 and the checksum sits in byte 46.
        Dim replyLength As Integer = If(FirmwareVersionAbove72, 53, 47)
        ' The last byte must equal what SupperPointData.getXY returns for the reply and its
        ' length.
        If reply.Length = replyLength AndAlso reply(0) = &HFA AndAlso reply(1) = replyLength - 4 AndAlso reply(2) = &HA AndAlso reply(3) = 2 AndAlso reply(replyLength - 1) = SupperPointData.getXY(reply, replyLength) Then
            is_ButtonDown = True
            ' Both flags stay set until Timer6's stage 24, so the field loading done by the timer
            ' never rebuilds the frame half-way.
            criticalTextIsChanging = True
            Call allButton_Disable()
            Call AllowComboboxWrite()
            Call ClearWriteAreaDisplay()
            display_data = reply
            ' Starting at 0 makes the first tick, 100 ms later, stage 1.
            display_count = 0
            Timer6.Interval = 100
            Timer6.Enabled = True
        Else
            RichTextBox1.Text = RichTextBox1.Text + vbNewLine + T181(language) + vbNewLine
        End If
    End Sub

    ''' <summary>
    ''' Sends the last write frame built by readTheWriteArea; the answer FA 01 0A means written.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Sends whatever frame the last rebuild stored; Button3 is only enabled by Timer7 after
        ' that frame was printed without error, or by allButton_Enable at the end of a read.
        Dim reply() As Byte = sendAndReceive(config_writeAll_instruction, config_writeAll_instruction.Length)
        ' Only the first three bytes are tested; anything after them is ignored.
        If reply.Length >= 3 AndAlso reply(0) = &HFA AndAlso reply(1) = 1 AndAlso reply(2) = &HA Then
            RichTextBox1.Text = RichTextBox1.Text + T142(language) + vbNewLine + T143(language) + vbNewLine
        Else
            RichTextBox1.Text = RichTextBox1.Text + T179(language) + vbNewLine
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The reply is printed whatever it holds; with no answer only the two texts appear.
        Dim reply() As Byte = sendAndReceive(Get_Config_ResetInstruction, 9)
        RichTextBox1.Text = RichTextBox1.Text + T144(language) + vbNewLine + T135(language) + hexText(reply, 0, reply.Length) + vbNewLine
    End Sub
#End Region

End Class
