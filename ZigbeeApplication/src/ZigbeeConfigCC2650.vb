' Moves a radio module's configuration between this form's controls and byte frames. One routine
' fills the controls from a read-back byte array, one group per call, and another builds a write
' frame from the controls and puts a check byte from SupperPointData.getXY in its last slot.
' FirmwareVersionAbove72 picks the layout: older firmware gets a 36-byte frame that reports bad
' hex input in message boxes, and newer firmware gets a 42-byte frame that puts fallback values in
' the frame and writes "Error" into the control at fault. Both paths report failure through the
' shared config_writeInstruction_error flag, which each build clears first. Choosing the point
' type resizes the window and turns the second parameter group on or off, while the TextBox1,
' TextBox4 and ComboBox3 handlers copy their values into that group and call
' displayWriteInstruction.
Partial Public Class ZigbeeConfigCC2650
    Inherits Form

    ''''''' 载入单个的操作
    ''''''''''''''''''''''' '''''''''''''''''' '''''''''''''''''
    Private Sub LoardValueAfterRead(ByVal input() As Byte)
        ' display_count picks which single group of controls to refresh, so one call updates only
        ' the fields for the current step, and a value outside 11 to 23 leaves the form untouched.
        ' Each enumerated byte is range-checked before it indexes its lookup table; anything
        ' outside the range is shown as "--Error--".
        Select Case display_count
            Case 11
                ' Point-type bytes 1 to 3 are shown here, but the older-firmware write path
                ' recognises only types 1 and 2.
                If input(4) >= 1 And input(4) <= 3 Then ComboBox2.Text = String_pointType(input(4)) Else ComboBox2.Text = "--Error--"
            Case 12
                ' Plain byte fields accept any value, so they are shown as hex text with no range
                ' check.
                TextBox1.Text = value_to_Hex_String(input(5))
                TextBox4.Text = value_to_Hex_String(input(6))
            Case 13
                ' Channel bytes 11 to 26 map to table entries 1 to 16, e.g. byte 15 shows
                ' String_Channel(5); readTheWriteArea adds the 10 back when writing.
                If input(7) >= 11 And input(7) <= 26 Then ComboBox3.Text = String_Channel(input(7) - 10) Else ComboBox3.Text = "--Error--"
            Case 14
                ' The antenna byte is zero-based while the table starts at 1, so byte 0 shows
                ' entry 1 and byte 1 shows entry 2; the writer subtracts 1 again.
                If input(19) = 0 Or input(19) = 1 Then ComboBox9.Text = String_AntennaSelect(input(19) + 1) Else ComboBox9.Text = "--Error--"
            Case 15
                If input(8) >= 1 And input(8) <= 5 Then ComboBox4.Text = String_TransferType(input(8)) Else ComboBox4.Text = "--Error--"
            Case 16
                TextBox2.Text = value_to_Hex_String(input(9))
                TextBox5.Text = value_to_Hex_String(input(10))
            Case 17
                TextBox3.Text = value_to_Hex_String(input(11))
                TextBox6.Text = value_to_Hex_String(input(12))
            Case 18
                If input(13) >= 1 And input(13) <= 8 Then ComboBox5.Text = String_BraudRate(input(13)) Else ComboBox5.Text = "--Error--"
            Case 19
                ' Only the value 1 is accepted for data bits, and likewise for stop bits below;
                ' any other byte is shown as an error.
                If input(14) = 1 Then ComboBox6.Text = String_DataBits(input(14)) Else ComboBox6.Text = "--Error--"
            Case 20
                If input(15) = 1 Then ComboBox7.Text = String_DataStopBits(input(15)) Else ComboBox7.Text = "--Error--"
            Case 21
                If input(16) >= 1 And input(16) <= 3 Then ComboBox8.Text = String_DataXiaoYanBit(input(16)) Else ComboBox8.Text = "--Error--"
            Case 22
                ' Key bytes are read only for newer firmware: byte 47 equal to &HA1 marks a key in
                ' use, the same marker the newer write path stores in byte 36, and bytes 48 to 51
                ' are then shown as four hex pairs.
                If FirmwareVersionAbove72 Then
                    If input(47) = &HA1 Then
                        openMima_useMima()
                        TextBox13.Text = value_to_Hex_String(input(48))
                        TextBox14.Text = value_to_Hex_String(input(49))
                        TextBox15.Text = value_to_Hex_String(input(50))
                        TextBox16.Text = value_to_Hex_String(input(51))
                    Else
                        openMima_notuseMima()
                    End If
                End If

            ' Fills the whole second group at once from bytes 28 to 43; its point-type check
            ' accepts only 2 or 3, unlike the primary field, and a failure shows " Error" rather
            ' than "--Error--".
            Case 23
                If input(28) = 2 Or input(28) = 3 Then ComboBox16.Text = String_pointType(input(28)) Else ComboBox16.Text = " Error"
                If input(31) >= 11 And input(31) <= 26 Then ComboBox15.Text = String_Channel(input(31) - 10) Else ComboBox15.Text = " Error"
                If input(32) >= 1 And input(32) <= 5 Then ComboBox14.Text = String_TransferType(input(32)) Else ComboBox14.Text = " Error"
                If input(37) >= 1 And input(37) <= 8 Then ComboBox13.Text = String_BraudRate(input(37)) Else ComboBox13.Text = " Error"
                If input(38) = 1 Then ComboBox12.Text = String_DataBits(input(38)) Else ComboBox12.Text = " Error"
                If input(39) = 1 Then ComboBox11.Text = String_DataStopBits(input(39)) Else ComboBox11.Text = " Error"
                If input(40) >= 1 And input(40) <= 3 Then ComboBox10.Text = String_DataXiaoYanBit(input(40)) Else ComboBox10.Text = " Error"
                If input(43) = 0 Or input(43) = 1 Then ComboBox17.Text = String_AntennaSelect(input(43) + 1) Else ComboBox17.Text = " Error"
                TextBox12.Text = value_to_Hex_String(input(29))
                TextBox9.Text = value_to_Hex_String(input(30))
                TextBox11.Text = value_to_Hex_String(input(33))
                TextBox8.Text = value_to_Hex_String(input(34))
                TextBox10.Text = value_to_Hex_String(input(35))
                TextBox7.Text = value_to_Hex_String(input(36))
        End Select

    End Sub
    ''' <summary>
    ''' The primary controls are always blanked, but the second group only while GroupBox4 is
    ''' enabled, so its values survive while disable_router_parameters has the group switched off.
    ''' </summary>
    Private Sub ClearWriteAreaDisplay()
        ComboBox2.Text = ""
        ComboBox3.Text = ""
        ComboBox4.Text = ""
        ComboBox5.Text = ""
        ComboBox6.Text = ""
        ComboBox7.Text = ""
        ComboBox8.Text = ""
        ComboBox9.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        If GroupBox4.Enabled Then
            ComboBox10.Text = ""
            ComboBox11.Text = ""
            ComboBox12.Text = ""
            ComboBox13.Text = ""
            ComboBox14.Text = ""
            ComboBox15.Text = ""
            ComboBox16.Text = ""
            ComboBox17.Text = ""
            TextBox8.Text = ""
            TextBox9.Text = ""
            TextBox11.Text = ""
            TextBox12.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Returns the frame even when a field failed, so the caller must check
    ''' config_writeInstruction_error afterwards. Building the frame also writes to controls,
    ''' forcing fixed text into several boxes, so a call changes what the user sees.
    ''' </summary>
    Private Function readTheWriteArea() As Byte()
        ' Each branch resizes this array again; ReDim without Preserve gives a fresh all-zero
        ' array, so every byte not assigned below goes out as 0.
        Dim data(35) As Byte

        If Not FirmwareVersionAbove72 Then '<720 为老的配置
            ReDim data(35)

            Dim loopZ As Byte

            Dim Temp_pro1() As Byte = New Byte(1) {}

            ' Cleared first so the flag reflects only this build.
            config_writeInstruction_error = False

            data(0) = &HFC '头码
            ' &H21 (33) equals this frame's 36 bytes minus the three leading bytes; the newer
            ' frame's &H27 (39) has the same relation to its 42 bytes.
            data(1) = &H21
            data(2) = 7
            For loopZ = 1 To 2
                ' Only point types 1 and 2 are looked up here; any other selection leaves byte 3
                ' at 0 without raising the error flag.
                If ComboBox2.Text = String_pointType(loopZ) Then
                    data(3) = loopZ
                End If
            Next
            data(19) = 2 '本模式对应端点
            '好像只有协调器才能有多个端点，，路由器和终端只能有1个端点
            Temp_pro1 = checkInputParameters(TextBox1.Text)
            ' checkInputParameters returns a pair: element 0 is 1 only for exactly two hex digits,
            ' and element 1 holds the byte. On failure this path shows a message and leaves the
            ' byte at 0.
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show(T151(language))
            Else
                data(4) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox4.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show(T151(language))
            Else
                data(5) = Temp_pro1(1)
            End If
            ' The second endpoint copies bytes 4 and 5, so bytes 20 and 21 always equal them in
            ' this frame.
            data(20) = data(4) '模块2号端点
            data(21) = data(5)

            For loopZ = 1 To 16
                If ComboBox3.Text = String_Channel(loopZ) Then
                    ' Table index 1 to 16 becomes channel byte 11 to 26; with no match, byte 6 and
                    ' its copy in byte 22 stay 0.
                    data(6) = loopZ + 10
                End If
            Next
            data(22) = data(6)

            ' Only the first transfer type is looked up for older firmware, so any other selection
            ' leaves byte 7, and byte 23 below, at 0.
            For loopZ = 1 To 1
                If ComboBox4.Text = String_TransferType(loopZ) Then
                    data(7) = loopZ
                End If
            Next

            For loopZ = 1 To 1
                If ComboBox14.Text = String_TransferType(loopZ) Then
                    data(23) = loopZ
                End If
            Next

            Temp_pro1 = checkInputParameters(TextBox2.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show(T152(language) + "box2")
            Else
                data(8) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox5.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show(T152(language) + "box5")
            Else
                data(9) = Temp_pro1(1)
            End If


            '------------------
            'MuBiao短地址
            '------------------

            If (ComboBox2.Text = String_pointType(2)) Then
                ' For point type 2 these target short-address boxes are overwritten before
                ' parsing, so anything the user typed there is discarded in that mode.
                TextBox11.Text = "66"
                TextBox8.Text = "77"
            End If

            Temp_pro1 = checkInputParameters(TextBox11.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show(T152(language) + "box11")
            Else
                data(24) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox8.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show(T152(language) + "box8")
            Else
                data(25) = Temp_pro1(1)
            End If

            ' These four boxes are overwritten before they are parsed, so bytes 10, 11, 26 and 27
            ' come from these fixed texts and not from user input.
            TextBox3.Text = "AA"
            TextBox6.Text = "BB"
            TextBox10.Text = "CC"
            TextBox7.Text = "DD"


            Temp_pro1 = checkInputParameters(TextBox3.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show("自定义MuBiao地址输入错误")
            Else
                data(10) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox6.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show("自定义MuBiao地址输入错误")
            Else
                data(11) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox10.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show("自定义MuBiao地址输入错误")
            Else
                data(26) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox7.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                MessageBox.Show("自定义MuBiao地址输入错误")
            Else
                data(27) = Temp_pro1(1)
            End If


            ' In the older path an unmatched lookup leaves its byte at 0 and does not set the
            ' error flag.
            For loopZ = 1 To UBound(String_BraudRate)
                If ComboBox5.Text = String_BraudRate(loopZ) Then
                    data(12) = loopZ
                End If
            Next

            For loopZ = 1 To UBound(String_BraudRate)
                If ComboBox13.Text = String_BraudRate(loopZ) Then
                    data(28) = loopZ
                End If
            Next


            '这里会有个问题，因为Chinese版和English版的数组里边的选项不一样
            For loopZ = 1 To UBound(String_DataBits)
                If ComboBox6.Text = String_DataBits(loopZ) Then
                    data(13) = loopZ
                End If
            Next
            For loopZ = 1 To UBound(String_DataBits)
                If ComboBox12.Text = String_DataBits(loopZ) Then
                    data(29) = loopZ
                End If
            Next


            For loopZ = 1 To UBound(String_DataStopBits)
                If ComboBox7.Text = String_DataStopBits(loopZ) Then
                    data(14) = loopZ
                End If
            Next
            For loopZ = 1 To UBound(String_DataStopBits)
                If ComboBox11.Text = String_DataStopBits(loopZ) Then
                    data(30) = loopZ
                End If
            Next

            For loopZ = 1 To UBound(String_DataXiaoYanBit)
                If ComboBox8.Text = String_DataXiaoYanBit(loopZ) Then
                    data(15) = loopZ
                End If
            Next
            For loopZ = 1 To UBound(String_DataXiaoYanBit)
                If ComboBox10.Text = String_DataXiaoYanBit(loopZ) Then
                    data(31) = loopZ
                End If
            Next

            ' Bytes 16-17 and 32-33 are constants for the two groups and are not read from any
            ' control.
            data(16) = 5 '信道数量
            data(17) = 166

            data(32) = 5 '信道数量
            data(33) = 166

            ' Stored as the table index minus 1, matching the zero-based antenna byte that
            ' LoardValueAfterRead reads back.
            For loopZ = 1 To UBound(String_AntennaSelect)
                If ComboBox9.Text = String_AntennaSelect(loopZ) Then
                    data(18) = loopZ - 1
                End If
            Next

            For loopZ = 1 To UBound(String_AntennaSelect)
                If ComboBox17.Text = String_AntennaSelect(loopZ) Then
                    data(34) = loopZ - 1
                End If
            Next


            ' getXY is given the full length of 36 while byte 35 is still 0 from the ReDim, and
            ' its result fills that last byte.
            data(35) = SupperPointData.getXY(data, 36)


        Else

            ' Bytes 0 to 34 keep the same positions as the older frame; bytes 35 to 40 add an
            ' encryption marker and four key bytes before the check byte in 41.
            ReDim data(41)
            Dim loopZ As Byte

            Dim Temp_pro1() As Byte = New Byte(1) {}

            ' Reset before each lookup, so a 0 after a loop means the control's text matched no
            ' table entry.
            Dim Count_Correct As Byte = 0

            config_writeInstruction_error = False

            data(0) = &HFC '头码
            data(1) = &H27
            data(2) = 7    '数据长度
            Count_Correct = 0 '统计有错与工作数量
            '-------------------------------------------
            'data3 本模式  添加了发现了发现端点（必填项），取消了协调器发现了的端点
            '-------------------------------------------------------------


            '-------------------------------------数字1 =端点（必填项）--------------------------------------------------
            For loopZ = 1 To 3  '目前只有协调器有端点，
                If ComboBox2.Text = String_pointType(loopZ) Then
                    data(3) = loopZ
                    Count_Correct = Count_Correct + 1
                End If
            Next
            ' An unmatched point type sets the flag and writes " Error" into the combo, leaving
            ' byte 3 at 0.
            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                ComboBox2.Text = " Error"
            End If

            '--------------------------------所需设置的其他端点（可选短项）--------------------------------------------------------
            Count_Correct = 0

            ' Modules at version 77 or above take byte 19 from ComboBox16, limited to types 2 and
            ' 3; older modules always get 2.
            If Parameter.ModuleVersion >= 77 Then
                For loopZ = 2 To 3  '用来选中网络中的另一个路由端点
                    If ComboBox16.Text = String_pointType(loopZ) Then
                        data(19) = loopZ
                        Count_Correct = Count_Correct + 1
                    End If
                Next
                If Count_Correct = 0 Then
                    config_writeInstruction_error = True
                    ComboBox16.Text = "Error"
                End If
            Else
                data(19) = 2
            End If


            '-------------------------------------数字4 =本地端点_MuBiao地址（也就是本地模块端点）--------------------------------------------------


            Temp_pro1 = checkInputParameters(TextBox1.Text)
            ' A bad value puts &HFF in both byte 4 and its copy in byte 20 and marks both boxes.
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                data(4) = &HFF
                data(20) = &HFF
                ' Setting TextBox1 fires TextBox1_TextChanged, which copies the text into
                ' TextBox12; this six-character text fails that handler's length-2 test, so it
                ' does not call displayWriteInstruction.
                TextBox1.Text = " Error"
                TextBox12.Text = " Error"
            Else
                data(4) = Temp_pro1(1)
                data(20) = data(4)
            End If

            '-------------------------------------数字5 =本地协议簇（必填项）--------------------------------------------------

            Temp_pro1 = checkInputParameters(TextBox4.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                data(5) = &HFF
                data(21) = &HFF
                TextBox4.Text = " Error"
                TextBox9.Text = " Error"
            Else
                data(5) = Temp_pro1(1)
                data(21) = data(5)
            End If

            '-------------------------------------数字6 =本地信道（必填项）--------------------------------------------------
            Count_Correct = 0
            For loopZ = 1 To 16
                If ComboBox3.Text = String_Channel(loopZ) Then
                    Count_Correct = 1
                    data(6) = loopZ + 10
                    data(22) = data(6)
                End If
            Next
            ' An unmatched channel falls back to 11, the lowest value LoardValueAfterRead accepts,
            ' in both channel bytes.
            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                ComboBox3.Text = "Error"
                data(6) = 11
                data(22) = 11
            End If
            '-------------------------------------数字7 =本地协议（必填项）--------------------------------------------------
            Count_Correct = 0
            ' All five transfer types are accepted here, matching the 1 to 5 range
            ' LoardValueAfterRead checks; the fallback is 1.
            For loopZ = 1 To 5
                If ComboBox4.Text = String_TransferType(loopZ) Then
                    data(7) = loopZ
                    Count_Correct = 1
                End If
            Next

            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                ComboBox4.Text = "Error"
                data(7) = 1
            End If

            ' ComboBox14 is checked separately for byte 23 by the same rule.
            Count_Correct = 0
            For loopZ = 1 To 5
                If ComboBox14.Text = String_TransferType(loopZ) Then
                    data(23) = loopZ
                    Count_Correct = 1
                End If
            Next

            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                ComboBox14.Text = "Error"
                data(23) = 1
            End If

            '-------------------------------------数字8 = MuBiao端点--------------------------------------------------

            Temp_pro1 = checkInputParameters(TextBox2.Text)

            ' Bytes 8 and 9 have no copy elsewhere in the frame, so a failure sets only the one
            ' byte to &HFF.
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                TextBox2.Text = "Error"
                data(8) = &HFF
            Else
                data(8) = Temp_pro1(1)
            End If

            '-------------------------------------数字9 = MuBiao协议簇--------------------------------------------------

            Temp_pro1 = checkInputParameters(TextBox5.Text)

            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                TextBox5.Text = "Error"
                data(9) = &HFF
            Else
                data(9) = Temp_pro1(1)
            End If


            '------------------
            'MuBiao短地址 - ComboBox2为终端工作模式 ，是mubiao的
            '- - - - - - - - - - - - - - - - - - 
            If (ComboBox2.Text = String_pointType(2)) Then
                ' Same override as the older frame: point type 2 replaces the short-address boxes
                ' with 66 and 77 before parsing.
                TextBox11.Text = "66"
                TextBox8.Text = "77"
            End If

            '------------------
            'MuBiao短地址 
            '- - - - - - - - - - - - - - - - - - 

            Temp_pro1 = checkInputParameters(TextBox11.Text)

            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                TextBox11.Text = "Error"
                data(24) = &HFF
            Else
                data(24) = Temp_pro1(1)
            End If

            '------------------
            'MuBiao短地址
            '- - - - - - - - - - - - - - - - - - 

            Temp_pro1 = checkInputParameters(TextBox8.Text)

            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
                TextBox8.Text = "Error"
                data(25) = &HFF
            Else
                data(25) = Temp_pro1(1)
            End If


            '-----------------------------------------------------------------------------------------
            'MuBiao短地址
            '------------------------------------------------------------------------------------------
            TextBox3.Text = "AA"
            TextBox6.Text = "BB"
            TextBox10.Text = "CC"
            TextBox7.Text = "DD"


            ' These inputs were fixed just above, so unlike the other fields no box is marked.
            Temp_pro1 = checkInputParameters(TextBox3.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
            Else
                data(10) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox6.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
            Else
                data(11) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox10.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
            Else
                data(26) = Temp_pro1(1)
            End If

            Temp_pro1 = checkInputParameters(TextBox7.Text)
            If Temp_pro1(0) = 0 Then
                config_writeInstruction_error = True
            Else
                data(27) = Temp_pro1(1)
            End If

            Count_Correct = 0
            For loopZ = 1 To UBound(String_BraudRate)
                If ComboBox5.Text = String_BraudRate(loopZ) Then
                    data(12) = loopZ
                    Count_Correct = 1
                End If
            Next

            ' A baud-rate text that matches nothing falls back to table index 6.
            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                ComboBox5.Text = "Error"
                data(12) = 6
            End If

            Count_Correct = 0
            For loopZ = 1 To UBound(String_BraudRate)
                If ComboBox13.Text = String_BraudRate(loopZ) Then
                    data(28) = loopZ
                    Count_Correct = 1
                End If
            Next

            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                ComboBox13.Text = "Error"
                data(28) = 6
            End If


            '这里会有个问题，因为Chinese版和English版的数组里边的选项不一样
            ComboBox6.Text = T156(language)

            ' The data-bits and stop-bits combos are overwritten with the localised texts T156 and
            ' T157 before lookup, so the user's choice is ignored, and a text that matches no
            ' entry leaves the byte at 0 without setting the flag.
            For loopZ = 1 To UBound(String_DataBits)
                If ComboBox6.Text = String_DataBits(loopZ) Then
                    data(13) = loopZ
                End If
            Next

            ComboBox12.Text = T156(language)

            For loopZ = 1 To UBound(String_DataBits)
                If ComboBox12.Text = String_DataBits(loopZ) Then
                    data(29) = loopZ
                End If
            Next

            ComboBox7.Text = T157(language)
            For loopZ = 1 To UBound(String_DataStopBits)
                If ComboBox7.Text = String_DataStopBits(loopZ) Then
                    data(14) = loopZ
                End If
            Next

            ComboBox11.Text = T157(language)
            For loopZ = 1 To UBound(String_DataStopBits)
                If ComboBox11.Text = String_DataStopBits(loopZ) Then
                    data(30) = loopZ
                End If
            Next

            Count_Correct = 0
            For loopZ = 1 To UBound(String_DataXiaoYanBit)
                If ComboBox8.Text = String_DataXiaoYanBit(loopZ) Then
                    data(15) = loopZ
                    Count_Correct = 1
                End If
            Next

            ' The String_DataXiaoYanBit lookup falls back to index 1 when nothing matches.
            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                data(15) = 1
                ComboBox8.Text = "Error"
            End If

            Count_Correct = 0
            For loopZ = 1 To UBound(String_DataXiaoYanBit)
                If ComboBox10.Text = String_DataXiaoYanBit(loopZ) Then
                    data(31) = loopZ
                    Count_Correct = 1
                End If
            Next

            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                data(31) = 1
                ComboBox10.Text = "Error"
            End If

            data(16) = 5 '信道数量
            data(17) = 166

            data(32) = 5 '信道数量
            data(33) = 166


            ' The antenna fallback writes 1 directly, which is the zero-based byte for the second
            ' table entry, not the first.
            Count_Correct = 0
            For loopZ = 1 To UBound(String_AntennaSelect)
                If ComboBox9.Text = String_AntennaSelect(loopZ) Then
                    data(18) = loopZ - 1
                    Count_Correct = 1
                End If
            Next

            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                data(18) = 1
                ComboBox9.Text = "Error"
            End If

            Count_Correct = 0
            For loopZ = 1 To UBound(String_AntennaSelect)
                If ComboBox17.Text = String_AntennaSelect(loopZ) Then
                    data(34) = loopZ - 1
                    Count_Correct = 1
                End If
            Next

            If Count_Correct = 0 Then
                config_writeInstruction_error = True
                data(34) = 1
                ComboBox17.Text = "Error"
            End If

            ' Byte 35 is always 0 here; byte 36 takes the 1-based index of the ComboBox18
            ' selection among two entries, or stays 0 if none matches.
            data(35) = 0 '密文标识
            For loopZ = 1 To 2
                If ComboBox18.Text = String_EncriptionSelect(loopZ) Then
                    data(36) = loopZ
                End If
            Next

            ' Index 1 is replaced by &HA1, the marker LoardValueAfterRead tests for, and the key
            ' comes from TextBox13 to TextBox16; a bad box is marked and its byte stays 0.
            If data(36) = 1 Then '161 是用的密码 0xa1
                data(36) = 161
                Temp_pro1 = checkInputParameters(TextBox13.Text)
                '1st
                If Temp_pro1(0) = 0 Then
                    config_writeInstruction_error = True
                    TextBox13.Text = "Error"
                Else
                    data(37) = Temp_pro1(1)
                End If

                Temp_pro1 = checkInputParameters(TextBox14.Text)
                '2nd
                If Temp_pro1(0) = 0 Then
                    config_writeInstruction_error = True
                    TextBox14.Text = "Error"
                Else
                    data(38) = Temp_pro1(1)
                End If

                Temp_pro1 = checkInputParameters(TextBox15.Text)

                '3rd
                If Temp_pro1(0) = 0 Then
                    config_writeInstruction_error = True
                    TextBox15.Text = "Error"
                Else
                    data(39) = Temp_pro1(1)
                End If

                Temp_pro1 = checkInputParameters(TextBox16.Text)
                '4th
                If Temp_pro1(0) = 0 Then
                    config_writeInstruction_error = True
                    TextBox16.Text = "Error"
                Else
                    data(40) = Temp_pro1(1)
                End If
            Else 'data(36)可能会是0
                ' In every other case, including no match where byte 36 is 0, the key bytes get
                ' the fixed values 17 to 20 and the key boxes are not read.
                data(37) = 17
                data(38) = 18
                data(39) = 19
                data(40) = 20
            End If

            ' The check byte must be computed last, over bytes 0 to 40; any byte written after
            ' this call would not be covered.
            data(41) = SupperPointData.getXY(data, 42)

        End If

        ' Each call returns a newly sized array: 36 bytes for older firmware and 42 for newer.
        Return data

    End Function
    ''' <summary>
    ''' Accepts exactly two hex digits, e.g. "3F" gives b1 = 3 and b2 = 15, so 3*16+15 = 63 and the
    ''' result is {1, 63}. A wrong length, or a character that hexString_to_hexValue maps to 16 or
    ''' more, gives {0, 0}.
    ''' </summary>
    Private Function checkInputParameters(ByVal inputString As String) As Byte()
        '检查输入的数据是否正确
        '数据1字节，范围0x00 - 0xFF
        '不允许是其他字符
        '返回值的第一个byte表示数据的合法性(0-no,1-yes)，第二字节是正确的数据
        Dim value(1) As Byte
        value(0) = 0
        ' Both characters are converted before the length is checked, so for input shorter than
        ' two characters Mid hands hexString_to_hexValue an empty string.
        Dim b1 As Byte = hexString_to_hexValue(Mid(inputString, 1, 1))
        Dim b2 As Byte = hexString_to_hexValue(Mid(inputString, 2, 1))
        If (inputString.Length <> 2) Or (b1 >= 16) Or (b2 >= 16) Then
            value(0) = 0
        Else
            value(0) = 1
            value(1) = b1 * 16 + b2
        End If
        Return value
    End Function
    '''''' 启动 恢复、开始等几个特异的初始化
    ''''''''''''''''''''''' '''''''''''''''''' '''''''''''''''''
    Private Sub initStatus()
        ' Resets the form to its closed-port state: localised captions are reloaded, the open flag
        ' is cleared, and Label8 becomes grey on grey. Button1 is re-enabled after allDisable, so
        ' the order of those two calls matters.
        Button1.Text = T129(language)

        Label9.Text = T117(language)
        Label10.Text = T118(language)

        configUartIsOpen = False
        Label8.BackColor = Color.Gray
        Label8.ForeColor = Color.Gray
        allDisable()
        Button1.Enabled = True

        RichTextBox1.Text = ""

    End Sub
    '''''''''''''''''''''''------------------
    '模式选择
    '''''''''''''''''''''''''''''''''''
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Point type 1 widens the window, defaults ComboBox16 to type 2, which the newer write
        ' path accepts for modules at version 77 or above, and copies TextBox1, TextBox4,
        ' ComboBox3 and ComboBox4 into the second group. Types 2 and 3 narrow it instead, and
        ' displayWriteInstruction runs on every change, even for an unmatched type.
        If ComboBox2.Text = String_pointType(1) Then
            selected_coordinator_will_enable()
            ComboBox16.Text = String_pointType(2)

            TextBox12.Text = TextBox1.Text
            TextBox9.Text = TextBox4.Text
            ComboBox15.Text = ComboBox3.Text
            ComboBox14.Text = ComboBox4.Text

        End If
        If (ComboBox2.Text = String_pointType(2)) Or (ComboBox2.Text = String_pointType(3)) Then

            disable_router_parameters()
        End If
        displayWriteInstruction()
    End Sub
    ''''路由器与MuBiao端点是隐藏的
    Private Sub disable_router_parameters()
        ' Narrows the window to 640 and disables GroupBox4 along with the second group's controls
        ' and labels one by one; because ClearWriteAreaDisplay checks GroupBox4.Enabled, that
        ' group is not blanked while this layout is active.
        Me.Width = 640
        GroupBox4.Enabled = False '端口2,3，4，5，都要禁用
        TextBox12.Enabled = False
        TextBox9.Enabled = False
        ComboBox15.Enabled = False
        ComboBox17.Enabled = False
        ComboBox14.Enabled = False

        TextBox7.Enabled = False
        TextBox8.Enabled = False
        TextBox10.Enabled = False
        TextBox11.Enabled = False
        ComboBox10.Enabled = False
        ComboBox11.Enabled = False
        ComboBox12.Enabled = False
        ComboBox13.Enabled = False

        Label16.Enabled = False
        Label17.Enabled = False
        Label18.Enabled = False
        Label19.Enabled = False
        Label20.Enabled = False
        Label21.Enabled = False
        Label22.Enabled = False
        Label23.Enabled = False
        Label24.Enabled = False
        Label25.Enabled = False

    End Sub

    ''' <summary>
    ''' Undoes disable_router_parameters at width 920, but leaves TextBox12, TextBox9, ComboBox15
    ''' and ComboBox16 alone, since the first three are filled by the change handlers, and keeps
    ''' Label23 to Label25 disabled.
    ''' </summary>
    Private Sub selected_coordinator_will_enable()
        Me.Width = 920 '设置窗口大小
        '端点，MuBiao地址，信道，工作模式
        '----------------------Set the Hide Parameter   ----------------------
        GroupBox4.Enabled = True '端口2,3，4，5，都要取消禁用
        ComboBox17.Enabled = True    '''SelectAntenna
        ComboBox14.Enabled = True
        'data(34) SelectAntenna,
        TextBox7.Enabled = True '短地址 2
        TextBox8.Enabled = True  '短地址 1
        TextBox10.Enabled = True
        TextBox11.Enabled = True
        ComboBox10.Enabled = True
        ComboBox11.Enabled = True
        ComboBox12.Enabled = True
        ComboBox13.Enabled = True

        Label16.Enabled = True
        Label17.Enabled = True
        Label18.Enabled = True
        Label19.Enabled = True
        Label20.Enabled = True
        Label21.Enabled = True
        Label22.Enabled = True
        Label23.Enabled = False
        Label24.Enabled = False
        Label25.Enabled = False

    End Sub
    ''''''''''''''''''''''------------------
    '地址变化
    '''''''''''''''''''''''''''''''''''
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' TextBox12 copies every keystroke, but displayWriteInstruction runs only when the text is
        ' exactly two characters, the length checkInputParameters requires, and only while
        ' criticalTextIsChanging is False.
        TextBox12.Text = TextBox1.Text
        If TextBox1.Text.Length = 2 And criticalTextIsChanging = False Then
            displayWriteInstruction()
        End If
    End Sub
    ''' <summary>
    ''' Same rule as TextBox1_TextChanged, copying into TextBox9.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        TextBox9.Text = TextBox4.Text
        If TextBox4.Text.Length = 2 And criticalTextIsChanging = False Then
            displayWriteInstruction()
        End If

    End Sub
    ''''''''''''''''''''''------------------
    '信道变化
    '''''''''''''''''''''''''''''''''''
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' The channel is copied into ComboBox15 even while criticalTextIsChanging is set; only the
        ' call to displayWriteInstruction is suppressed.
        ComboBox15.Text = ComboBox3.Text
        If criticalTextIsChanging = False Then
            displayWriteInstruction()
        End If
    End Sub


End Class
