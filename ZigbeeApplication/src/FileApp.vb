''' <summary>
''' Keeps the Form4 tables and check lists in step with comma-separated text files (card records in
''' fLocationCard, position records in fPosition), and turns received records into rows of
''' DataGridView1. Loaders read a whole file, split it into lines and fields, and refill a grid or
''' list. Savers rebuild the text from a grid, replace the file with a copy of fTemp and write the
''' text from its start. Write_to_DataGridView1 depends on those tables: it looks up names in
''' DataGridView3 and places in DataGridView4, filters by the checked items gathered by the
''' get_Selected_ routines, and may add and save an unknown card. checkCard_Is_Leave marks rows by
''' the time since their last record, deletLeavedCard removes rows past the longest threshold, and
''' write_to_tempLocationData copies the grid into five rotating arrays. The remaining routines seed
''' default files, choose the log file for received data and set Form4's captions.
''' </summary>
Module FileApp
    '刷新DataGridview3---------------------------------------------------------------------------
    Public Sub updataDataGridview_3()
        ' Refills DataGridView3 from fLocationCard with the first four comma-separated fields of
        ' each line. The grid is cleared first so rows are not doubled when this runs again.
        Form4.DataGridView3.Rows.Clear()
        Dim strTemp As String
        Dim arrStrLine As String()
        Dim strlines As String
        Dim nCount As Integer
        Dim nId As Integer
        ' Encoding.Default is the system ANSI code page in .NET Framework; the writers that save
        ' these files use the same encoding, so reading and writing agree.
        Dim fileStream As New System.IO.StreamReader(fLocationCard, System.Text.Encoding.Default)
        strTemp = fileStream.ReadToEnd
        arrStrLine = Split(strTemp, vbNewLine)
        nCount = arrStrLine.Length

        ' The loop stops at the next-to-last piece, which skips the text after the final line
        ' break. For "a,b,c,d" + vbNewLine + "e,f,g,h" + vbNewLine, Split gives three pieces and
        ' only pieces 0 and 1 are read, so files must end with a line break or their last line is
        ' lost.
        For nId = 0 To nCount - 2
            strlines = arrStrLine(nId)
            Dim strs As String()
            strs = Split(strlines, ",")
            ' Lines with fewer than four fields are skipped instead of causing an index error.
            ' This includes blank lines, which split into a single field.
            If strs.Length < 4 Then
                Continue For
            End If
            ' Only the first four slots of this array are filled before the row is added.
            Dim writeToControl(strs.Length) As String
            writeToControl(0) = strs(0)
            writeToControl(1) = strs(1)
            writeToControl(2) = strs(2)
            writeToControl(3) = strs(3)
            Form4.DataGridView3.Rows.Add(writeToControl)
        Next
        fileStream.Close()
        fileStream.Dispose()
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the DataGridView3 loader, but reads fPosition and keeps only the
    ''' first three fields of lines that have at least three.
    ''' </summary>
    Public Sub updataDatagridview_4()
        Form4.DataGridView4.Rows.Clear()
        Dim strTemp As String
        Dim arrStrLine As String()
        Dim strlines As String
        Dim nCount As Integer
        Dim nId As Integer
        Dim fileStream As New System.IO.StreamReader(fPosition, System.Text.Encoding.Default)
        strTemp = fileStream.ReadToEnd
        arrStrLine = Split(strTemp, vbNewLine)
        nCount = arrStrLine.Length

        For nId = 0 To nCount - 2
            strlines = arrStrLine(nId)
            Dim strs As String()
            strs = Split(strlines, ",")
            If strs.Length < 3 Then
                Continue For
            End If
            Dim writeToControl(strs.Length) As String
            writeToControl(0) = strs(0)
            writeToControl(1) = strs(1)
            writeToControl(2) = strs(2)
            Form4.DataGridView4.Rows.Add(writeToControl)
        Next
        fileStream.Close()
        fileStream.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the full ten-field records of fPosition into DataGridView41. A line with three to nine
    ''' fields shows in DataGridView4 but is skipped here.
    ''' </summary>
    Public Sub updataDatagridview_41()
        Form4.DataGridView41.Rows.Clear()
        Dim strTemp As String
        Dim arrStrLine As String()
        Dim strlines As String
        Dim nCount As Integer
        Dim nId As Integer
        Dim fileStream As New System.IO.StreamReader(fPosition, System.Text.Encoding.Default)
        strTemp = fileStream.ReadToEnd
        arrStrLine = Split(strTemp, vbNewLine)
        nCount = arrStrLine.Length

        For nId = 0 To nCount - 2
            strlines = arrStrLine(nId)
            Dim strs As String()
            strs = Split(strlines, ",")
            If strs.Length < 10 Then
                Continue For
            End If
            Dim writeToControl(strs.Length) As String
            writeToControl(0) = strs(0)
            writeToControl(1) = strs(1)
            writeToControl(2) = strs(2)
            writeToControl(3) = strs(3)
            writeToControl(4) = strs(4)
            writeToControl(5) = strs(5)
            writeToControl(6) = strs(6)
            writeToControl(7) = strs(7)
            writeToControl(8) = strs(8)
            writeToControl(9) = strs(9)
            Form4.DataGridView41.Rows.Add(writeToControl)
        Next
        fileStream.Close()
        fileStream.Dispose()
    End Sub
    '更新坐标和位置的"选择列表"---------------------------------------------------------------------------
    Public Sub updata_CheckListBox_1()
        ' Fills CheckedListBox1 with one item per card line: the last six characters of field 0, a
        ' space, field 1, a space, then field 2. Write_to_DataGridView1 matches a card against the
        ' first six characters of a checked item's text, so that width must stay the same in both
        ' places.
        Form4.CheckedListBox1.Items.Clear()
        Dim strTemp As String
        Dim arrStrLine As String()
        Dim strlines As String
        Dim nCount As Integer
        Dim nId As Integer
        Dim fileStream As New System.IO.StreamReader(fLocationCard, System.Text.Encoding.Default)
        strTemp = fileStream.ReadToEnd
        arrStrLine = Split(strTemp, vbNewLine)
        nCount = arrStrLine.Length
        For nId = 0 To nCount - 2
            strlines = arrStrLine(nId)
            Dim strs As String()
            strs = Split(strlines, ",")
            If strs.Length < 4 Then
                Continue For
            End If
            Dim writeToControl(strs.Length) As String
            ' Example: field 0 "12345678" becomes "345678". If field 0 is shorter than six
            ' characters, Right returns it whole, and the six-character match then also takes in
            ' the space and the start of field 1.
            writeToControl(0) = Microsoft.VisualBasic.Right(strs(0), 6)
            writeToControl(1) = strs(1)
            writeToControl(2) = strs(2)
            writeToControl(3) = strs(3)
            Dim datastr As String
            datastr = writeToControl(0) & " " & writeToControl(1) & " " & writeToControl(2)
            Form4.CheckedListBox1.Items.Add(datastr)
        Next
        fileStream.Close()
        fileStream.Dispose()
    End Sub
    Public Sub updata_CheckListBox_2()
        ' Fills CheckedListBox2 from fPosition in the same "ID name name" form, with the ID cut to
        ' four characters.
        Form4.CheckedListBox2.Items.Clear()
        Dim strTemp As String
        Dim arrStrLine As String()
        Dim strlines As String
        Dim nCount As Integer
        Dim nId As Integer
        Dim fileStream As New System.IO.StreamReader(fPosition, System.Text.Encoding.Default)
        strTemp = fileStream.ReadToEnd
        arrStrLine = Split(strTemp, vbNewLine)
        nCount = arrStrLine.Length
        For nId = 0 To nCount - 2
            strlines = arrStrLine(nId)
            Dim strs As String()
            strs = Split(strlines, ",")
            If strs.Length < 3 Then
                Continue For
            End If
            Dim writeToControl(strs.Length - 1) As String
            ' Example: "000101" becomes "0101", the width that Write_to_DataGridView1 compares
            ' against input(3).
            writeToControl(0) = Microsoft.VisualBasic.Right(strs(0), 4)
            writeToControl(1) = strs(1)
            writeToControl(2) = strs(2)
            Dim datastr As String
            datastr = writeToControl(0) & " " & writeToControl(1) & " " & writeToControl(2)
            Form4.CheckedListBox2.Items.Add(datastr)
        Next
        fileStream.Close()
        fileStream.Dispose()
    End Sub
    '保存数据位置数据---------------------------------------------------------------------------
    Public Sub save_LocationCard_from_DataGridview3()
        ' Rebuilds fLocationCard from the rows of DataGridView3. Each row is written as
        ' "c0,c1,c2,c3" followed by vbNewLine, so the file ends with a line break, as the loaders'
        ' nCount - 2 bound expects.
        Dim inputData As String
        inputData = ""
        Dim nId As Integer
        Dim i
        For nId = 0 To Form4.DataGridView3.RowCount - 1
            For i = 0 To 2
                inputData += Form4.DataGridView3.Rows(nId).Cells.Item(i).value + ","
            Next
            i = 3
            inputData += Form4.DataGridView3.Rows(nId).Cells.Item(i).value + vbNewLine
        Next
        ' The file is deleted and replaced by a copy of fTemp before writing. The writer then
        ' opens the copy with FileMode.Open, so the text is written starting at offset 0.
        Call My.Computer.FileSystem.DeleteFile(fLocationCard)
        Call My.Computer.FileSystem.CopyFile(fTemp, fLocationCard)
        Dim bFileStream As System.IO.FileStream
        bFileStream = New System.IO.FileStream(fLocationCard, IO.FileMode.Open, IO.FileAccess.ReadWrite)
        '写入数据文件
        Dim wFileStream As System.IO.StreamWriter
        wFileStream = New System.IO.StreamWriter(bFileStream, System.Text.Encoding.Default)
        wFileStream.Write(inputData)
        ' Closing the StreamWriter flushes the text and also closes bFileStream beneath it.
        wFileStream.Close()
        wFileStream.Dispose()
    End Sub
    Public Sub save_Position_from_DataGridview4()
        ' Writes edits from DataGridView4 back into fPosition without losing the seven fields the
        ' grid does not show. The file is read into a table, fields 1 and 2 are replaced from
        ' matching grid rows, and the whole file is written again.
        Dim tempStr As String
        Dim datastring(,) As String
        Dim tempDatastring(,) As String
        Dim strArray() As String
        Dim fileLenCount As Integer
        Dim i As Integer
        Dim j

        Dim fileStream As New System.IO.StreamReader(fPosition, System.Text.Encoding.Default)

        tempStr = fileStream.ReadToEnd
        strArray = Split(tempStr, vbNewLine)
        fileLenCount = strArray.Length

        ' Each record is stored at its line index in the file. cuttentCount ends as the index of
        ' the last line with at least ten fields; for three valid lines plus the empty piece after
        ' the final break, it becomes 2.
        ReDim datastring(fileLenCount, 9)
        Dim cuttentCount As Integer = 0
        For i = 0 To fileLenCount - 2
            Dim strs As String()
            strs = Split(strArray(i), ",")
            If strs.Length < 10 Then
                Continue For
            End If
            cuttentCount = i
            For j = 0 To 9
                datastring(i, j) = strs(j)
            Next
        Next
        '根据当前计数，更新额外的数据
        ReDim tempDatastring(cuttentCount, 9)
        ' Copies rows 0 through cuttentCount into a table of exactly that height, so the later
        ' loops and the written file cover only those rows.
        For i = 0 To cuttentCount
            For j = 0 To 9
                tempDatastring(i, j) = datastring(i, j)
            Next
        Next
        '从表格提交"坐标"和"位置"的简短名称
        For i = 0 To cuttentCount
            ' IDs are cut to their last four characters so they compare with grid IDs cut the same
            ' way. The shortened ID is also what gets written back to the file.
            tempDatastring(i, 0) = Microsoft.VisualBasic.Right(tempDatastring(i, 0), 4)
        Next

        fileStream.Close()
        fileStream.Dispose()

        '把表格保存进文件
        Dim inputData As String
        inputData = ""
        Dim ID As Integer, getID As String
        '把datagridview4中的数据更新到fPosition文件中
        For i = 0 To cuttentCount
            ' Each file row is checked against every grid row; if two grid rows end in the same
            ' four characters, the later one wins. Example: if the grid row "0102" has fields 1
            ' and 2 edited, file row 0102 takes those two values and keeps fields 3 to 9 as they
            ' were read.
            For ID = 0 To Form4.DataGridView4.RowCount - 1
                getID = Microsoft.VisualBasic.Right(Form4.DataGridView4.Rows(ID).Cells.Item(0).Value.ToString, 4)
                If getID = tempDatastring(i, 0) Then
                    tempDatastring(i, 1) = Form4.DataGridView4.Rows(ID).Cells.Item(1).Value.ToString
                    tempDatastring(i, 2) = Form4.DataGridView4.Rows(ID).Cells.Item(2).Value.ToString
                End If
            Next
        Next
        '把更新后的数据保存至文件
        For i = 0 To cuttentCount
            ' Fields 0 to 8 are each followed by a comma and field 9 by vbNewLine. This gives the
            ' ten-field lines the loaders require, ending in a line break.
            For j = 0 To 8

                inputData += tempDatastring(i, j) + ","

            Next
            j = 9
            inputData += tempDatastring(i, j) + vbNewLine
        Next

        ' Replaces fPosition the same way as the card save: delete the file, copy fTemp, then
        ' write from the start.
        Call My.Computer.FileSystem.DeleteFile(fPosition)
        Call My.Computer.FileSystem.CopyFile(fTemp, fPosition)
        Dim bFileStream As System.IO.FileStream
        Dim wFileStream As System.IO.StreamWriter
        bFileStream = New System.IO.FileStream(fPosition, IO.FileMode.Open, IO.FileAccess.ReadWrite)
        '写入数据文件
        wFileStream = New System.IO.StreamWriter(bFileStream, System.Text.Encoding.Default)
        wFileStream.Write(inputData)
        wFileStream.Close()
        wFileStream.Dispose()
    End Sub
    '获取被检查的"选择列表","位置"和"坐标"--------------------------------------------------------------------
    Public Sub get_Selected_LocationCard()
        ' The upper bound is Items.Count, one slot more than the number of items, so every item
        ' fits. Checked items are packed from index 0, and selected_LocationCard_Numbers tells how
        ' many slots are valid. Example: with five items and items 1 and 3 checked, slots 0 and 1
        ' are filled and TextBox1 shows "2".
        ReDim selected_LocationCard(Form4.CheckedListBox1.Items.Count)
        Dim index As Integer
        Dim index_selected As Object
        index_selected = 0
        For index = 0 To Form4.CheckedListBox1.Items.Count - 1
            If Form4.CheckedListBox1.GetItemChecked(index) Then

                selected_LocationCard(index_selected) = Form4.CheckedListBox1.GetItemText(Form4.CheckedListBox1.Items(index))
                index_selected += 1
            End If
        Next
        selected_LocationCard_Numbers = index_selected
        Form4.TextBox1.Text = selected_LocationCard_Numbers.ToString
    End Sub
    Public Sub get_Selected_Position()
        ' Works like the card version but reads CheckedListBox2, and does not show the count in a
        ' text box.
        ReDim selected_Position(Form4.CheckedListBox2.Items.Count)
        Dim index As Integer
        Dim index_selected As Object
        index_selected = 0
        For index = 0 To Form4.CheckedListBox2.Items.Count - 1
            If Form4.CheckedListBox2.GetItemChecked(index) Then

                selected_Position(index_selected) = Form4.CheckedListBox2.GetItemText(Form4.CheckedListBox2.Items(index))
                index_selected += 1
            End If
        Next
        selected_Position_Numbers = index_selected

    End Sub
    '全选"坐标"和"位置"的"选择列表"--------------------------------------------------------------------
    Public Sub select_All_LocationCard()
        Dim index As Integer
        ' Applies CheckBox1's state to every item, then re-reads the selection so that
        ' selected_LocationCard and TextBox1 match the list.
        If Form4.CheckBox1.Checked = True Then
            For index = 0 To Form4.CheckedListBox1.Items.Count - 1
                Form4.CheckedListBox1.SetItemChecked(index, True)
            Next
        Else
            For index = 0 To Form4.CheckedListBox1.Items.Count - 1
                Form4.CheckedListBox1.SetItemChecked(index, False)
            Next
        End If
        get_Selected_LocationCard()
    End Sub
    '全选"坐标"和"位置"的"选择列表"
    Public Sub select_All_Position()
        Dim index As Integer

        ' Applies CheckBox2's state to every position item, then refreshes selected_Position and
        ' its count.
        If Form4.CheckBox2.Checked = True Then
            For index = 0 To Form4.CheckedListBox2.Items.Count - 1
                Form4.CheckedListBox2.SetItemChecked(index, True)
            Next
        Else
            For index = 0 To Form4.CheckedListBox2.Items.Count - 1
                Form4.CheckedListBox2.SetItemChecked(index, False)
            Next
        End If
        get_Selected_Position()
    End Sub
    '通用---------------------------------------------------------------------------
    Public Sub Write_To_TextFile_NewLine(ByVal FileName As String, ByVal input As String)
        ' Appends by reading the whole file, adding input to that text and writing the result over
        ' the file from offset 0. The new text is never shorter than the old, so no old bytes
        ' remain past its end. No line break is added here; callers include it in input.
        Dim strTemp As String
        Dim fileStream As New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
        strTemp = fileStream.ReadToEnd

        strTemp += input
        fileStream.Close()
        fileStream.Dispose()

        Dim bFileStream As System.IO.FileStream
        Dim wFileStream As System.IO.StreamWriter

        bFileStream = New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.ReadWrite)
        '写入数据文件
        wFileStream = New System.IO.StreamWriter(bFileStream, System.Text.Encoding.Default)
        wFileStream.Write(strTemp)
        wFileStream.Close()
        wFileStream.Dispose()
    End Sub
    '无换行覆盖写入文件
    Public Sub ReWrite_File(ByVal FileName As String, ByVal input As String)
        ' Overwrites FileName by deleting it, copying fTemp in its place and writing input from
        ' offset 0. My.Computer.FileSystem.DeleteFile raises an exception when the file does not
        ' exist, so FileName must already be present.
        Call My.Computer.FileSystem.DeleteFile(FileName)
        Call My.Computer.FileSystem.CopyFile(fTemp, FileName)
        Dim bFileStream As System.IO.FileStream
        Dim wFileStream As System.IO.StreamWriter

        bFileStream = New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.ReadWrite)
        '写入数据文件
        wFileStream = New System.IO.StreamWriter(bFileStream, System.Text.Encoding.Default)
        wFileStream.Write(input)
        wFileStream.Close()
        wFileStream.Dispose()
    End Sub
    '读取文本文件---------------------------------------------------------------------------
    Public Function readTextFile(ByRef fileName As String) As String
        ' Returns the whole file as read with Encoding.Default. fileName is passed ByRef but is
        ' not changed.
        Dim strTemp As String
        strTemp = ""
        Dim fileStream_1 As New System.IO.StreamReader(fileName, System.Text.Encoding.Default)
        strTemp = fileStream_1.ReadToEnd()
        fileStream_1.Close()
        fileStream_1.Dispose()
        Return strTemp
    End Function
    '比较两个时间，返回时间间隔---------------------------------------------------------------------------
    Public Function CheckTwoTimer_Interval(ByVal timer_1 As String, ByVal timer_2 As String) As Integer
        ' Reads both times as "HH:MM:SS" from characters 1-2, 4-5 and 7-8 and converts each to
        ' seconds since midnight. Val yields 0 for any part that is not numeric.
        Dim timer1 As Integer
        Dim strT, strM, strS
        Dim timer2
        timer1 = 0
        strT = Mid(timer_1, 1, 2)
        strM = Mid(timer_1, 4, 2)
        strS = Mid(timer_1, 7, 2)
        timer1 = Val(strT) * 60 * 60 + Val(strM) * 60 + Val(strS)
        strT = Mid(timer_2, 1, 2)
        strM = Mid(timer_2, 4, 2)
        strS = Mid(timer_2, 7, 2)

        timer2 = Val(strT) * 60 * 60 + Val(strM) * 60 + Val(strS) + 1
        '因为当timer1 = timer2 = 0时，它们实际相差1

        If timer2 >= timer1 Then
            ' Example: "10:00:00" then "10:00:05" gives 36000 and 36006, so the result is 6. When
            ' timer2 is smaller, the second time is taken to fall on the next day: "23:59:50" and
            ' "00:00:10" give 86390 and 11, so the result is 11 + (86400 - 86390) = 21.
            CheckTwoTimer_Interval = timer2 - timer1
        Else
            '跨天情况
            CheckTwoTimer_Interval = timer2 + (86400 - timer1)
        End If
    End Function
    '把一行tr-1的接收数据写入datagridview1，不支持多条数据同时写入---------------------------------------------------------------------------
    Public Sub Write_to_DataGridView1(ByRef input() As String)
        ' Builds one 16-column row from a split record. input(1) goes to column 0 and is the key
        ' for every lookup, input(2) chooses the alarm columns, input(3) is the position ID, and
        ' input(9) is the time kept in column 7, which checkCard_Is_Leave reads.
        Dim DataStorage(15) As String

        Dim i As Integer, j1 As Object
        Dim found As Boolean
        Dim found_Name As Boolean
        Dim found_Card As Boolean
        DataStorage(0) = input(1)
        DataStorage(3) = input(2)
        DataStorage(4) = input(3)
        DataStorage(7) = input(9)

        ' The alarm columns start as "---", so a record without a listed code leaves them as
        ' placeholders. Select Case then fills exactly one pair with its label and the time from
        ' input(9): code 255 fills columns 8 and 9, 254 fills 10 and 11, and 253 fills 14 and 15.
        ' Columns 12 and 13 are not set here; checkCard_Is_Leave writes column 12.
        DataStorage(8) = "---"
        DataStorage(9) = "---"
        DataStorage(10) = "---"
        DataStorage(11) = "---"
        DataStorage(14) = "---"
        DataStorage(15) = "---"
        Select Case DataStorage(3)
            Case "255"
                DataStorage(8) = T048(language)
                DataStorage(9) = input(9)
                '资源报警
            Case "254"
                DataStorage(10) = T049(language)
                DataStorage(11) = input(9)
                '一般警报
            Case "253"
                DataStorage(14) = T055(language)
                DataStorage(15) = input(9)
        End Select




        ' found_Card decides whether the row reaches DataGridView1. It is set only when
        ' Checked_Card or Checked_Position is on and the record matches a checked item, with the
        ' selection re-read from the lists first. The card compares with the first six characters
        ' of an item's text and the position with the first four, the widths the list loaders
        ' build.
        found_Card = False

        If Checked_Card Then
            get_Selected_LocationCard()
            For i = 0 To selected_LocationCard_Numbers - 1
                If DataStorage(0) = Mid(selected_LocationCard(i), 1, 6) Then
                    found_Card = True
                End If
            Next
        End If

        If Checked_Position Then
            get_Selected_Position()
            For i = 0 To selected_Position_Numbers - 1
                If DataStorage(4) = Mid(selected_Position(i), 1, 4) Then
                    found_Card = True
                End If
            Next
        End If

        ' Looks up the card in DataGridView3; a row whose column 0 equals the card supplies
        ' columns 1 and 2. If several rows match, the last one wins.
        found_Name = False

        Dim temp_name(3) As String
        If Form4.DataGridView3.RowCount < 1 Then
            found_Name = False
        Else
            For i = 0 To Form4.DataGridView3.RowCount - 1
                If DataStorage(0) = Form4.DataGridView3.Rows(i).Cells.Item(0).Value Then
                    DataStorage(1) = Form4.DataGridView3.Rows(i).Cells.Item(1).Value
                    DataStorage(2) = Form4.DataGridView3.Rows(i).Cells.Item(2).Value
                    found_Name = True
                End If
            Next
        End If
        '如果没有找到相应的卡号，就把这个新的卡号存起来
        If found_Name = False Then
            '卡号
            temp_name(0) = DataStorage(0)
            ' An unknown card is added to DataGridView3 with only its ID, the file is saved at
            ' once, and CheckedListBox1 is rebuilt. This happens whether or not the row is later
            ' shown in DataGridView1.
            Form4.DataGridView3.Rows.Add(temp_name)
            save_LocationCard_from_DataGridview3()
            updata_CheckListBox_1()
        End If
        '寻找显示坐标和位置
        If Not Form4.DataGridView4.RowCount < 1 Then
            ' Looks up the position by an exact match of column 0 with input(3). Columns 5 and 6
            ' stay empty when no row matches.
            For i = 0 To Form4.DataGridView4.RowCount - 1
                If DataStorage(4) = Form4.DataGridView4.Rows(i).Cells.Item(0).Value Then
                    DataStorage(5) = Form4.DataGridView4.Rows(i).Cells.Item(1).Value
                    DataStorage(6) = Form4.DataGridView4.Rows(i).Cells.Item(2).Value
                End If
            Next
        End If


        '执行添加数据
        If found_Card Then

            ' An existing row for the same card is updated in place. Columns 0 to 7 are always
            ' overwritten, but an alarm pair is written and coloured only when this record carries
            ' that alarm, so an earlier alarm stays visible until the same kind arrives again. A
            ' new row is added only when no row matched.
            found = False

            If Form4.DataGridView1.RowCount < 1 Then
                Form4.DataGridView1.Rows.Add(DataStorage)
                found = True
            Else
                Dim getCardTemp As String
                For i = 0 To Form4.DataGridView1.RowCount - 1
                    getCardTemp = Form4.DataGridView1.Rows(i).Cells.Item(0).Value
                    If DataStorage(0) = getCardTemp Then
                        For j1 = 0 To 7
                            Form4.DataGridView1.Rows(i).Cells.Item(j1).value = DataStorage(j1)
                        Next
                        If DataStorage(8) = T048(language) Then
                            ' Alarm 255 is shown as white on red; the other two alarm pairs use
                            ' white on dark blue. The colours are not reset anywhere in this
                            ' method.
                            Form4.DataGridView1.Rows(i).Cells.Item(8).Style.BackColor = Color.Red
                            Form4.DataGridView1.Rows(i).Cells.Item(8).Style.ForeColor = Color.White
                            Form4.DataGridView1.Rows(i).Cells.Item(8).value = DataStorage(8)

                            Form4.DataGridView1.Rows(i).Cells.Item(9).Style.BackColor = Color.Red
                            Form4.DataGridView1.Rows(i).Cells.Item(9).Style.ForeColor = Color.White
                            Form4.DataGridView1.Rows(i).Cells.Item(9).value = DataStorage(9)
                        End If
                        If DataStorage(10) = T049(language) Then

                            Form4.DataGridView1.Rows(i).Cells.Item(10).Style.BackColor = Color.DarkBlue
                            Form4.DataGridView1.Rows(i).Cells.Item(10).Style.ForeColor = Color.White
                            Form4.DataGridView1.Rows(i).Cells.Item(10).value = DataStorage(10)

                            Form4.DataGridView1.Rows(i).Cells.Item(11).Style.BackColor = Color.DarkBlue
                            Form4.DataGridView1.Rows(i).Cells.Item(11).Style.ForeColor = Color.White
                            Form4.DataGridView1.Rows(i).Cells.Item(11).value = DataStorage(11)
                        End If
                        If DataStorage(14) = T055(language) Then

                            Form4.DataGridView1.Rows(i).Cells.Item(14).Style.BackColor = Color.DarkBlue
                            Form4.DataGridView1.Rows(i).Cells.Item(14).Style.ForeColor = Color.White
                            Form4.DataGridView1.Rows(i).Cells.Item(14).value = DataStorage(14)

                            Form4.DataGridView1.Rows(i).Cells.Item(15).Style.BackColor = Color.DarkBlue
                            Form4.DataGridView1.Rows(i).Cells.Item(15).Style.ForeColor = Color.White
                            Form4.DataGridView1.Rows(i).Cells.Item(15).value = DataStorage(15)
                        End If
                        found = True

                    End If
                Next
            End If
            If Not found Then
                Form4.DataGridView1.Rows.Add(DataStorage)
            End If
        End If
        ' Ticking CheckBox1 and calling select_All_LocationCard checks every card after each
        ' record, including one just added. Later records from any known card then pass the card
        ' filter while Checked_Card is on.
        Form4.CheckBox1.Checked = True
        select_All_LocationCard()
    End Sub
    '检查衣卡间隔
    '对dataGridview1的衣卡间隔进行操作，生成各种状态
    Public Sub checkCard_Is_Leave()
        ' Compares each row's column 7 time with the current TimeString and writes a status into
        ' column 12. Under 30 seconds it is reset to "---" in black on white; 30 to 59 gives
        ' T050(language) on dark grey; 60 or more gives T051(language) on dim grey. Example: a row
        ' stamped "12:00:00" checked at "12:00:45" gets 46 and shows T050(language).
        Dim i As Integer, interval As Integer
        Dim timer2 As String
        timer2 = TimeString

        For i = 0 To Form4.DataGridView1.RowCount - 1
            interval = CheckTwoTimer_Interval(Form4.DataGridView1.Rows(i).Cells.Item(7).Value, timer2)

            If interval < 30 Then
                Form4.DataGridView1.Rows(i).Cells.Item(12).Value = "---"
                Form4.DataGridView1.Rows(i).Cells.Item(12).Style.BackColor = Color.White
                Form4.DataGridView1.Rows(i).Cells.Item(12).Style.ForeColor = Color.Black
            End If
            If interval >= 30 And interval < 60 Then
                Form4.DataGridView1.Rows(i).Cells.Item(12).Value = T050(language)
                Form4.DataGridView1.Rows(i).Cells.Item(12).Style.BackColor = Color.DarkGray
                Form4.DataGridView1.Rows(i).Cells.Item(12).Style.ForeColor = Color.White
            End If
            If interval >= 60 Then
                Form4.DataGridView1.Rows(i).Cells.Item(12).Value = T051(language)
                Form4.DataGridView1.Rows(i).Cells.Item(12).Style.BackColor = Color.DimGray
                Form4.DataGridView1.Rows(i).Cells.Item(12).Style.ForeColor = Color.White
            End If
        Next


    End Sub


    Public Sub deletLeavedCard()
        ' Removes the rows whose column 12 holds T051(language), so checkCard_Is_Leave has to run
        ' first to mark them.
        Dim lastRow As Integer = Form4.DataGridView1.RowCount - 1
        Dim i As Object

        ' Removing a row moves the later rows up one index, so the same index is checked again.
        ' The loop bound is fixed when the loop starts, so indexes past the shrinking end are left
        ' to the Try block.
        For i = 0 To lastRow

            Try
                If Form4.DataGridView1.Rows(i).Cells.Item(12).Value = T051(language) Then
                    Form4.DataGridView1.Rows.RemoveAt(i)
                    i = i - 1
                    lastRow = lastRow - 1
                    If i > lastRow Then
                        i = lastRow
                    End If
                End If
            Catch ex As Exception

            End Try

        Next
    End Sub
    ''' <summary>
    ''' Does the same as readTextFile, but takes the name ByVal.
    ''' </summary>
    Public Function readFile_To_String(ByVal fName As String) As String
        Dim strTemp As String
        strTemp = ""
        Dim fileStream_1 As New System.IO.StreamReader(fName, System.Text.Encoding.Default)
        strTemp = fileStream_1.ReadToEnd()
        fileStream_1.Close()
        fileStream_1.Dispose()
        Return strTemp
    End Function
    Public Sub write_to_tempLocationData()
        ' Rotates tempLocationData_Count through 1 to 5. The count is raised first and wraps from
        ' 6 to 1, so after slot 5 the next copy overwrites tempLocationData_1. Each array is one
        ' row and one column larger than the data copied into it, which covers rows 0 to RowCount
        ' - 1 and columns 0 to 13.
        tempLocationData_Count += 1
        If tempLocationData_Count >= 6 Then
            tempLocationData_Count = 1
        End If
        ' locationCardNumbers records how many rows the newest copy holds.
        locationCardNumbers = Form4.DataGridView1.RowCount
        Select Case tempLocationData_Count
            Case 1
                ReDim tempLocationData_1(locationCardNumbers, 14)
                For i = 0 To locationCardNumbers - 1
                    For j = 0 To 13
                        tempLocationData_1(i, j) = Form4.DataGridView1.Rows(i).Cells.Item(j).Value
                    Next
                Next
            Case 2
                ReDim tempLocationData_2(locationCardNumbers, 14)
                For i = 0 To locationCardNumbers - 1
                    For j = 0 To 13
                        tempLocationData_2(i, j) = Form4.DataGridView1.Rows(i).Cells.Item(j).Value
                    Next
                Next
            Case 3
                ReDim tempLocationData_3(locationCardNumbers, 14)
                For i = 0 To locationCardNumbers - 1
                    For j = 0 To 13
                        tempLocationData_3(i, j) = Form4.DataGridView1.Rows(i).Cells.Item(j).Value
                    Next
                Next
            Case 4
                ReDim tempLocationData_4(locationCardNumbers, 14)
                For i = 0 To locationCardNumbers - 1
                    For j = 0 To 13
                        tempLocationData_4(i, j) = Form4.DataGridView1.Rows(i).Cells.Item(j).Value
                    Next
                Next
            Case 5
                ReDim tempLocationData_5(locationCardNumbers, 14)
                For i = 0 To locationCardNumbers - 1
                    For j = 0 To 13
                        tempLocationData_5(i, j) = Form4.DataGridView1.Rows(i).Cells.Item(j).Value
                    Next
                Next
        End Select

    End Sub
    ''' <summary>
    ''' Chooses the log file for received data from the index in fReceiveDataFileName and sets
    ''' fReceivedData. A new numbered file is started when the current one is larger than 50,000,000
    ''' bytes.
    ''' </summary>
    Public Sub getReceiveDataFileName()
        '获得一个可用的数据存储文件名

        Dim strTemp As String, lineNumbers() As String
        Dim receiveDataFile As String
        receiveDataFile = ""
        Dim i As Integer

        Dim len1 As Long
        strTemp = readFile_To_String(fReceiveDataFileName)

        Dim fileName_num As String, fileName_Num_len As Byte, fileName_add As String
        ' zero_placehoder(n) holds n zeros and is used to left-pad the file number to ten digits.
        Dim zero_placehoder(9) As String, fillChar_Num As Long
        zero_placehoder(0) = ""
        zero_placehoder(1) = "0"
        zero_placehoder(2) = "00"
        zero_placehoder(3) = "000"
        zero_placehoder(4) = "0000"
        zero_placehoder(5) = "00000"
        zero_placehoder(6) = "000000"
        zero_placehoder(7) = "0000000"
        zero_placehoder(8) = "00000000"
        zero_placehoder(9) = "000000000"
        lineNumbers = Split(strTemp, vbNewLine)
        If lineNumbers.Length < 1 Then
            MessageBox.Show("系统文件错误 -05")
            GoTo gotoLine
        End If
        ' Lines are scanned from the end and lines under 50 characters are skipped. Setting i to 0
        ' ends the loop, so the last qualifying line names the current log, taken from the 28
        ' characters after its first comma (the number before it grows with the counter).
        For i = lineNumbers.Length To 1 Step -1
            If lineNumbers(i - 1).Length < 50 Then
                Continue For
            End If
            lineNumbers(i - 1) = Trim(lineNumbers(i - 1))
            receiveDataFile = Mid(lineNumbers(i - 1), InStr(lineNumbers(i - 1), ",") + 1, 28)
            i = 0
        Next
        fReceivedData = Application.StartupPath + "\Data\" + receiveDataFile
        Dim receiveDataFile_Info As System.IO.FileInfo
        receiveDataFile_Info = New System.IO.FileInfo(fReceivedData)

        ' FileInfo.Length raises FileNotFoundException when the file is missing, so the log named
        ' in the index must exist.
        len1 = receiveDataFile_Info.Length()

        If len1 > 50000000 Then
            ' A name is "DataReceived-A" (14 characters), ten digits and ".txt", 28 characters in
            ' all, which is why 28 characters are taken from the index and the digits start at
            ' position 15. Example: "DataReceived-A0000000007.txt" gives 7; the next number is 8,
            ' padded with nine zeros to make "DataReceived-A0000000008.txt".
            fileName_num = Mid(receiveDataFile, 15, 10)
            fillChar_Num = (Val(fileName_num) + 1)
            fileName_num = fillChar_Num.ToString
            fileName_Num_len = 10 - fileName_num.Length
            fileName_add = "DataReceived-A" + zero_placehoder(fileName_Num_len) + fileName_num + ".txt"
            ' The new index line is "8,DataReceived-A0000000008.txt," followed by DateString, a
            ' comma and TimeString. With ten and eight characters for those, the line is 50
            ' characters long, so it passes the 50-character test the next time this method runs.
            strTemp = strTemp + fileName_num + "," + fileName_add + "," + DateString + "," + TimeString + vbNewLine
            ReWrite_File(fReceiveDataFileName, strTemp)

            fReceivedData = Application.StartupPath + "\Data\" + fileName_add
            Dim fileSreamWriter As System.IO.StreamWriter
            ' Creates the new log and writes a header line with the current date and time.
            ' Otherwise the same header line is appended to the current log, so each call adds one
            ' such line.
            fileSreamWriter = System.IO.File.CreateText(fReceivedData)
            fileSreamWriter.Write("CONTOSO DEVICES," & DateString + "," + TimeString + vbNewLine)
            fileSreamWriter.Close()
            fileSreamWriter.Dispose()
        Else
            Write_To_TextFile_NewLine(fReceivedData, "CONTOSO DEVICES," & DateString + "," + TimeString + vbNewLine)
        End If

gotoLine:
        ' checkedDate is set to the current time on every path through this method.
        checkedDate = Now()

    End Sub
    ''' <summary>
    ''' Seeds default content into the map list, last-record, position and alarm-time files when
    ''' they are empty or unset. It also sets s_CanTingAlarmTime from the alarm-time file.
    ''' </summary>
    Public Sub initFileSystem()
        Dim strTemp As String
        strTemp = readFile_To_String(fMapList)
        Dim strArrayline() As String
        strArrayline = Split(strTemp, vbNewLine)
        Dim strfiletemp, strfiletemp_1
        ' The map list counts as not yet set up when its first line is "MapTotal=0" or empty. It
        ' is then given two map entries, while fLastRecord gets only the first one.
        If strArrayline(0) = "MapTotal=0" Or strArrayline(0) = "" Then 'fMapList文件还没初始化
            strfiletemp_1 = "MapTotal=1" + vbNewLine + "1,tMap," + fTestMap + vbNewLine
            strfiletemp = "MapTotal=2" + vbNewLine + "1,tMap," + fTestMap + vbNewLine
            strfiletemp = strfiletemp + "2,机场," + Application.StartupPath + "\Pic\tMap2.jpg" + vbNewLine
            ReWrite_File(fMapList, strfiletemp)
            ReWrite_File(fLastRecord, strfiletemp_1)
        End If

        '检查fPositionINfPosition文件存在吗
        strTemp = ""
        strfiletemp = ""
        strTemp = readFile_To_String(fPosition)
        ' Seeds three position lines of ten fields each, matching the ten-field check in
        ' save_Position_from_DataGridview4 and updataDatagridview_41. Each line ends in vbNewLine,
        ' as the loaders' line bound needs.
        If strTemp = "" Then
            strfiletemp = "0101,综合楼,会议室,100,-65536,1391,221,1623,893," + Application.StartupPath + "\Pic\tMap1.jpg" + vbNewLine
            strfiletemp = strfiletemp + "0102,综合楼,研发部,100,-65536,1096,98,1623,893," + Application.StartupPath + "\Pic\tMap1.jpg" + vbNewLine
            strfiletemp = strfiletemp + "0103,综合楼,销售部,100,-65536,799,411,1623,893," + Application.StartupPath + "\Pic\tMap1.jpg" + vbNewLine
            ReWrite_File(fPosition, strfiletemp)
        End If


        strTemp = ""
        strTemp = readFile_To_String(fAlarmTime)
        Dim alarmCount As String
        alarmCount = ""

        ' The count is read from characters 11 and 12, right after "AlarmTime=", and mapped by (n
        ' - 1) * 6 + 5. "AlarmTime=10" gives 59, the same value the default branch sets;
        ' "AlarmTime=3" reads "3" and gives 17.
        If Mid(strTemp, 1, 9) = "AlarmTime" Then
            alarmCount = Mid(strTemp, 11, 2)
            s_CanTingAlarmTime = CType((Val(alarmCount) - 1) * 6 + 5, Integer)
        Else
            strfiletemp = "AlarmTime=10"
            s_CanTingAlarmTime = 59
            ReWrite_File(fAlarmTime, strfiletemp)
        End If


    End Sub
    Public Sub init_Customer()

    End Sub

    Public Sub form4LanguageSelect()
        'Language
        Form4.Text = T007(language) & buildData
        Form4.GroupBox1.Text = T008(language)
        Form4.GroupBox2.Text = T009(language)
        Form4.GroupBox3.Text = T010(language)

        ' TabPages is indexed by position, so reordering tabs in the designer changes which page
        ' gets which caption.
        Form4.TabControl1.TabPages(0).Text = T011(language)
        Form4.TabControl1.TabPages(1).Text = T012(language)
        Form4.TabControl1.TabPages(2).Text = T013(language)
        Form4.TabControl1.TabPages(3).Text = T014(language)
        Form4.TabControl1.TabPages(4).Text = T015(language)
        Form4.TabControl1.TabPages(5).Text = T016(language)
        Form4.TabControl1.TabPages(7).Text = T242(language)

        Form4.RadioButton1.Text = T017(language)
        Form4.RadioButton2.Text = T018(language)
        Form4.CheckBox1.Text = T019(language)
        Form4.CheckBox2.Text = T020(language)
        Form4.GroupBox4.Text = T021(language)

        Form4.DataGridView3.Columns(0).HeaderText = T022(language)
        Form4.DataGridView3.Columns(1).HeaderText = T023(language)
        Form4.DataGridView3.Columns(2).HeaderText = T024(language)
        Form4.DataGridView3.Columns(3).HeaderText = T025(language)
        Form4.DataGridView4.Columns(0).HeaderText = T026(language)
        Form4.DataGridView4.Columns(1).HeaderText = T027(language)
        Form4.DataGridView4.Columns(2).HeaderText = T028(language)

        Form4.Button30.Text = T029(language)
        Form4.Button31.Text = T031(language)
        Form4.Button40.Text = T030(language)
        Form4.Button41.Text = T037(language)

        Form4.Button1.Text = T043(language)
        Form4.Button2.Text = T044(language)

        Form4.Label2.Text = T239(language)
        Form4.Label3.Text = T240(language)
        Form4.Label4.Text = T241(language)

        Form4.Button3.Text = T243(language)
        Form4.Button4.Text = T244(language)

        ' DataGridView1 and DataGridView2 columns and the menu items are found by their designer
        ' names; renaming one makes the lookup return nothing and the assignment fail. Several
        ' DataGridView1 columns share T259(language) as their header.
        Form4.DataGridView1.Columns("Column25").HeaderText = T252(language)
        Form4.DataGridView1.Columns("Column31").HeaderText = T253(language)
        Form4.DataGridView1.Columns("Column32").HeaderText = T254(language)
        Form4.DataGridView1.Columns("Column26").HeaderText = T255(language)
        Form4.DataGridView1.Columns("Column27").HeaderText = T256(language)
        Form4.DataGridView1.Columns("Column33").HeaderText = T257(language)
        Form4.DataGridView1.Columns("Column34").HeaderText = T258(language)
        Form4.DataGridView1.Columns("Column28").HeaderText = T259(language)
        Form4.DataGridView1.Columns("Column29").HeaderText = T260(language)
        Form4.DataGridView1.Columns("Column35").HeaderText = T259(language)
        Form4.DataGridView1.Columns("Column36").HeaderText = T262(language)
        Form4.DataGridView1.Columns("Column37").HeaderText = T259(language)
        Form4.DataGridView1.Columns("Column30").HeaderText = T263(language)
        Form4.DataGridView1.Columns("Column38").HeaderText = T264(language)
        Form4.DataGridView1.Columns("手腕断开报警").HeaderText = T265(language)
        Form4.DataGridView1.Columns("时间").HeaderText = T259(language) '时间

        Form4.ContextMenuStrip2.Items("m01").Text = T266(language)
        Form4.ContextMenuStrip2.Items("m02").Text = T267(language)
        Form4.ContextMenuStrip2.Items("m03").Text = T268(language)

        Form4.ContextMenuStrip1.Items("ToolStripMenuItem1").Text = T269(language)
        Form4.ContextMenuStrip1.Items("ToolStripMenuItem2").Text = T270(language)
        Form4.ContextMenuStrip1.Items("ToolStripMenuItem3").Text = T271(language)
        Form4.ContextMenuStrip1.Items("ToolStripMenuItem4").Text = T272(language)
        Form4.ContextMenuStrip1.Items("ToolStripMenuItem5").Text = T273(language)
        Form4.ContextMenuStrip1.Items("ToolStripMenuItem6").Text = T274(language)
        Form4.ContextMenuStrip1.Items("ToolStripMenuItem8").Text = T275(language)
        Form4.ContextMenuStrip1.Items("ToolStripMenuItem9").Text = T276(language)

        Form4.DataGridView2.Columns("Column15").HeaderText = T296(language)
        Form4.DataGridView2.Columns("Column16").HeaderText = T252(language)
        Form4.DataGridView2.Columns("Column17").HeaderText = T297(language)
        Form4.DataGridView2.Columns("Column18").HeaderText = T298(language)
        Form4.DataGridView2.Columns("Column19").HeaderText = T299(language)
        Form4.DataGridView2.Columns("Column20").HeaderText = T300(language)
        Form4.DataGridView2.Columns("Column21").HeaderText = T301(language)
        Form4.DataGridView2.Columns("Column22").HeaderText = T302(language)
        Form4.DataGridView2.Columns("Column23").HeaderText = T303(language)
        Form4.DataGridView2.Columns("Column24").HeaderText = T304(language)
    End Sub
End Module
