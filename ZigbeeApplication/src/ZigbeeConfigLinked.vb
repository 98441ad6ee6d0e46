''' <summary>
''' Sets up the CC2650 configuration form for the module that has just linked, using the byte at
''' index 8 of the given array as the version. ModuleConfigLinked first reopens the role and
''' serial-port boxes. It then lays out the form case by case for versions 70 to 76, or for 77 and
''' up hands the ones digit to one of three private layout routines. Each layout refills the role
''' list and both transfer-type lists with fresh defaults and decides the antenna and ComboBox16
''' boxes; the home-gateway layouts also fix and lock the serial settings. claerAllAfterLinked
''' stands apart: it disables two buttons and appends a message to the log box.
''' </summary>
Module ZigbeeConfigLinked
    ''' <summary>
    ''' input must hold at least nine bytes, or reading input(8) throws IndexOutOfRangeException
    ''' before any box is touched.
    ''' </summary>
    Public Sub ModuleConfigLinked(ByVal input() As Byte)
        ' ModuleVersion is not declared in this method, so the version read here stays set after
        ' the call returns.
        ModuleVersion = input(8)
        ' The home-gateway layouts (76 and doAsVersion_3) lock the role and serial boxes; every
        ' link opens them first, and those layouts lock them again.
        ZigbeeConfigCC2650.ComboBox2.Enabled = True
        ZigbeeConfigCC2650.ComboBox5.Enabled = True
        ZigbeeConfigCC2650.ComboBox6.Enabled = True
        ZigbeeConfigCC2650.ComboBox7.Enabled = True
        ' Only these five boxes are reopened here. ComboBox9 and ComboBox16 keep their last state
        ' until a layout sets them, so a version under 70, or one of 77 and up ending in 0, leaves
        ' them as the previous link did.
        ZigbeeConfigCC2650.ComboBox8.Enabled = True
        ' Versions 70 to 76 each have their own case below. A version under 70 falls through both
        ' checks and changes nothing else.
        If ModuleVersion >= 70 And ModuleVersion <= 76 Then
            Select Case ModuleVersion
                Case 70 ' Zigbee Coordinator
                    ZigbeeConfigCC2650.ComboBox2.Items.Clear()
                    ' For 70 and 71 the role list runs from index 1 to Length - 2, so both index 0
                    ' and the last entry of String_pointType are left out; from 72 on it runs to
                    ' Length - 1. With five entries, 70 lists indices 1 to 3 while 72 lists 1 to
                    ' 4. Every layout preselects index 2.
                    For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 2 Step 1
                        ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

                    ZigbeeConfigCC2650.ComboBox4.Items.Clear()
                    ' Versions 70 to 73 offer only transfer type 1 in ComboBox4 and ComboBox14.
                    ' Versions 74 to 76 offer 1 to 4, and the layouts for 77 and up offer 1 to 5,
                    ' so String_TransferType needs at least six entries for those.
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox14.Items.Clear()
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ' ComboBox16 is locked for every version from 70 to 76 but keeps whatever
                    ' items an earlier link put in; only the layouts for 77 and up clear, refill
                    ' and enable it.
                    ZigbeeConfigCC2650.ComboBox16.Enabled = False
                    ' Every case but 75 and 76 re-enables the antenna choice in case an earlier
                    ' link with 75 or 76 locked it.
                    ZigbeeConfigCC2650.ComboBox9.Enabled = True

                ' Same steps as 70, line for line.
                Case 71 ' Zigbee Router
                    ZigbeeConfigCC2650.ComboBox2.Items.Clear()
                    For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 2 Step 1
                        ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

                    ZigbeeConfigCC2650.ComboBox4.Items.Clear()
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox14.Items.Clear()
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)
                    ZigbeeConfigCC2650.ComboBox16.Enabled = False
                    ZigbeeConfigCC2650.ComboBox9.Enabled = True

                ' 72 and 73 differ from 70 only in listing the last role as well.
                Case 72 'Endpoint
                    ZigbeeConfigCC2650.ComboBox2.Items.Clear()
                    For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
                        ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

                    ZigbeeConfigCC2650.ComboBox4.Items.Clear()
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox14.Items.Clear()
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox16.Enabled = False
                    ZigbeeConfigCC2650.ComboBox9.Enabled = True

                Case 73 ' IP-Nv

                    ZigbeeConfigCC2650.ComboBox2.Items.Clear()
                    For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
                        ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

                    ZigbeeConfigCC2650.ComboBox4.Items.Clear()
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox14.Items.Clear()
                    For index As Object = 1 To 1 Step 1
                        ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox16.Enabled = False
                    ZigbeeConfigCC2650.ComboBox9.Enabled = True

                ' Same as 73 except that both transfer lists grow to four entries.
                Case 74

                    ZigbeeConfigCC2650.ComboBox2.Items.Clear()
                    For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
                        ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

                    ZigbeeConfigCC2650.ComboBox4.Items.Clear()
                    For index As Object = 1 To 4 Step 1
                        ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox14.Items.Clear()
                    For index As Object = 1 To 4 Step 1
                        ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox16.Enabled = False
                    ZigbeeConfigCC2650.ComboBox9.Enabled = True

                ' Same lists as 74, but the antenna is fixed to index 2 of String_AntennaSelect
                ' and locked, so ComboBox9 stays locked until a later layout enables it.
                Case 75 'Evaluation kit
                    ZigbeeConfigCC2650.ComboBox2.Items.Clear()
                    For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
                        ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

                    ZigbeeConfigCC2650.ComboBox4.Items.Clear()
                    For index As Object = 1 To 4 Step 1
                        ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox14.Items.Clear()
                    For index As Object = 1 To 4 Step 1
                        ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox9.Text = ZigbeeConfigCC2650.String_AntennaSelect(2)
                    ZigbeeConfigCC2650.ComboBox9.Enabled = False
                    ZigbeeConfigCC2650.ComboBox16.Enabled = False

                ' Starts exactly as 75, then fixes the role and serial settings the way
                ' doAsVersion_3 does.
                Case 76  ' Home gateway

                    ZigbeeConfigCC2650.ComboBox2.Items.Clear()
                    For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
                        ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

                    ZigbeeConfigCC2650.ComboBox4.Items.Clear()
                    For index As Object = 1 To 4 Step 1
                        ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox14.Items.Clear()
                    For index As Object = 1 To 4 Step 1
                        ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
                    Next
                    ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

                    ZigbeeConfigCC2650.ComboBox9.Text = ZigbeeConfigCC2650.String_AntennaSelect(2)
                    ZigbeeConfigCC2650.ComboBox9.Enabled = False
                    ZigbeeConfigCC2650.ComboBox16.Enabled = False

                    ' This runs after the role list is filled, so the literal replaces the index 2
                    ' default set a few lines up, and the user cannot change it.
                    ZigbeeConfigCC2650.ComboBox2.Text = "Coordinator"
                    ZigbeeConfigCC2650.ComboBox2.Enabled = False

                    ' The serial boxes get a fixed 115200 rate, the entries of T156 and T157 for
                    ' the current language, and "None".
                    ZigbeeConfigCC2650.ComboBox5.Text = "115200"
                    ZigbeeConfigCC2650.ComboBox6.Text = T156(language)
                    ZigbeeConfigCC2650.ComboBox7.Text = T157(language)
                    ZigbeeConfigCC2650.ComboBox8.Text = "None"

                    ' They stay locked until the next link opens them.
                    ZigbeeConfigCC2650.ComboBox5.Enabled = False
                    ZigbeeConfigCC2650.ComboBox6.Enabled = False
                    ZigbeeConfigCC2650.ComboBox7.Enabled = False
                    ZigbeeConfigCC2650.ComboBox8.Enabled = False
            End Select
        End If
            ' This check is separate from the one above and never overlaps it, since that one ends
            ' at 76. The ones digit picks the layout: 1, 4 or 7 go to doAsVersion_1, 2, 5 or 8 go
            ' to doAsVersion_2, and 3, 6 or 9 go to doAsVersion_3. For example, 77 gives 7 and
            ' layout 1, 79 gives 9 and layout 3, and 255 gives 5 and layout 2. A version such as
            ' 80 or 90 gives 0, matches no case, and leaves the form as reopened at the top.
            If ModuleVersion >= 77 Then
                Select Case ModuleVersion Mod 10
                    ' Each case label is a base of 0, 3 or 6 plus the layout number, so the labels
                    ' are just the constants 1 to 9.
                    Case 0 + 1
                        doAsVersion_1()
                    Case 3 + 1
                        doAsVersion_1()
                    Case 6 + 1
                        doAsVersion_1()

                    Case 0 + 2
                        doAsVersion_2()
                    Case 3 + 2
                        doAsVersion_2()
                    Case 6 + 2
                        doAsVersion_2()

                    Case 0 + 3
                        doAsVersion_3()
                    Case 3 + 3
                        doAsVersion_3()
                    Case 6 + 3
                        doAsVersion_3()
                End Select
            End If
    End Sub
    ''' <summary>
    ''' Layout for ones digits 1, 4 and 7. It lists every role after index 0 and five transfer types
    ''' in both transfer boxes. It also offers roles 2 and 3 in ComboBox16 with 2 preselected, and
    ''' leaves the antenna box free, unlike the other two layouts.
    ''' </summary>
    Private Sub doAsVersion_1()
        ZigbeeConfigCC2650.ComboBox2.Items.Clear()
        For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
            ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
        Next
        ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

        ZigbeeConfigCC2650.ComboBox4.Items.Clear()
        For index As Object = 1 To 5 Step 1
            ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
        Next
        ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

        ZigbeeConfigCC2650.ComboBox14.Items.Clear()
        For index As Object = 1 To 5 Step 1
            ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
        Next
        ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

        ' ComboBox16 is enabled before it is refilled, which undoes the lock that versions 70 to
        ' 76 apply.
        ZigbeeConfigCC2650.ComboBox16.Enabled = True
        ZigbeeConfigCC2650.ComboBox16.Items.Clear()
        ' The bounds are fixed at 2 and 3, so String_pointType needs at least four entries or this
        ' loop throws.
        For index As Object = 2 To 3 Step 1
            ZigbeeConfigCC2650.ComboBox16.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
        Next
        ZigbeeConfigCC2650.ComboBox16.Text = ZigbeeConfigCC2650.String_pointType(2)

        ' Re-enabling ComboBox9 undoes the lock left by 75, 76 or the other two layouts.
        ZigbeeConfigCC2650.ComboBox9.Enabled = True
    End Sub
    ''' <summary>
    ''' Layout for ones digits 2, 5 and 8. It matches doAsVersion_1 except that the antenna is fixed
    ''' to index 2 of String_AntennaSelect and locked, as versions 75 and 76 do.
    ''' </summary>
    Private Sub doAsVersion_2()
        ZigbeeConfigCC2650.ComboBox2.Items.Clear()
        For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
            ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
        Next
        ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

        ZigbeeConfigCC2650.ComboBox4.Items.Clear()
        For index As Object = 1 To 5 Step 1
            ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
        Next
        ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

        ZigbeeConfigCC2650.ComboBox14.Items.Clear()
        For index As Object = 1 To 5 Step 1
            ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
        Next
        ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

        ' The antenna text is set before the box is locked, so the user sees the forced choice and
        ' cannot change it.
        ZigbeeConfigCC2650.ComboBox9.Text = ZigbeeConfigCC2650.String_AntennaSelect(2)
        ZigbeeConfigCC2650.ComboBox9.Enabled = False
        ZigbeeConfigCC2650.ComboBox16.Enabled = True
        ZigbeeConfigCC2650.ComboBox16.Items.Clear()
        For index As Object = 2 To 3 Step 1
            ZigbeeConfigCC2650.ComboBox16.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
        Next
        ZigbeeConfigCC2650.ComboBox16.Text = ZigbeeConfigCC2650.String_pointType(2)
    End Sub
    ''' <summary>
    ''' Layout for ones digits 3, 6 and 9. It is doAsVersion_2 plus the same lock-down that case 76
    ''' applies: a fixed Coordinator role and fixed serial settings, all locked until the next call
    ''' to ModuleConfigLinked reopens them.
    ''' </summary>
    Private Sub doAsVersion_3()
        ZigbeeConfigCC2650.ComboBox2.Items.Clear()
        For index As Object = 1 To ZigbeeConfigCC2650.String_pointType.Length - 1 Step 1
            ZigbeeConfigCC2650.ComboBox2.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
        Next
        ZigbeeConfigCC2650.ComboBox2.Text = ZigbeeConfigCC2650.String_pointType(2)

        ZigbeeConfigCC2650.ComboBox4.Items.Clear()
        For index As Object = 1 To 5 Step 1
            ZigbeeConfigCC2650.ComboBox4.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
        Next
        ZigbeeConfigCC2650.ComboBox4.Text = ZigbeeConfigCC2650.String_TransferType(1)

        ZigbeeConfigCC2650.ComboBox14.Items.Clear()
        For index As Object = 1 To 5 Step 1
            ZigbeeConfigCC2650.ComboBox14.Items.Add(ZigbeeConfigCC2650.String_TransferType(index))
        Next
        ZigbeeConfigCC2650.ComboBox14.Text = ZigbeeConfigCC2650.String_TransferType(1)

        ZigbeeConfigCC2650.ComboBox9.Text = ZigbeeConfigCC2650.String_AntennaSelect(2)
        ZigbeeConfigCC2650.ComboBox9.Enabled = False
        ZigbeeConfigCC2650.ComboBox16.Enabled = True
        ZigbeeConfigCC2650.ComboBox16.Items.Clear()
        For index As Object = 2 To 3 Step 1
            ZigbeeConfigCC2650.ComboBox16.Items.Add(ZigbeeConfigCC2650.String_pointType(index))
        Next
        ZigbeeConfigCC2650.ComboBox16.Text = ZigbeeConfigCC2650.String_pointType(2)

        ' Set after the role list is filled, so this literal overrides the index 2 default chosen
        ' above.
        ZigbeeConfigCC2650.ComboBox2.Text = "Coordinator"
        ZigbeeConfigCC2650.ComboBox2.Enabled = False

        ' These are the same serial values case 76 uses; change both places together to keep 76
        ' and the 77-and-up gateway versions alike.
        ZigbeeConfigCC2650.ComboBox5.Text = "115200"
        ZigbeeConfigCC2650.ComboBox6.Text = T156(language)
        ZigbeeConfigCC2650.ComboBox7.Text = T157(language)
        ZigbeeConfigCC2650.ComboBox8.Text = "None"

        ZigbeeConfigCC2650.ComboBox5.Enabled = False
        ZigbeeConfigCC2650.ComboBox6.Enabled = False
        ZigbeeConfigCC2650.ComboBox7.Enabled = False
        ZigbeeConfigCC2650.ComboBox8.Enabled = False
    End Sub
    ''' <summary>
    ''' Disables Button3 and Button4 and appends a message to RichTextBox1. It does not touch the
    ''' combo boxes or ModuleVersion.
    ''' </summary>
    Public Sub claerAllAfterLinked()
        ZigbeeConfigCC2650.Button3.Enabled = False
        ZigbeeConfigCC2650.Button4.Enabled = False

        ' The two vbCrLf pairs end the current last line and leave one blank line before the
        ' message. Each assignment rebuilds the whole Text of the box from its old contents.
        ZigbeeConfigCC2650.RichTextBox1.Text = ZigbeeConfigCC2650.RichTextBox1.Text & vbCrLf & vbCrLf

        ' language indexes T309 in the same way it indexes T156 and T157 above, so it must be a
        ' valid index for each of them.
        ZigbeeConfigCC2650.RichTextBox1.Text = ZigbeeConfigCC2650.RichTextBox1.Text & T309(language)

    End Sub
End Module
