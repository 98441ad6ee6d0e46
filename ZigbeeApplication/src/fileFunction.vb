Module fileFunction

    ''' <summary>
    ''' Tag pairs that delimit a block, its title and each value item; the "+3" and "+4" offsets
    ''' used below depend on "&lt;p&gt;" being three characters and "&lt;/p&gt;" four.
    ''' </summary>
    Public parameterStart As String = "<parameter>"
    Public parameterEnd As String = "</parameter>"

    Public titleStart As String = "<title>"
    Public titleEnd As String = "</title>"

    Public pStart As String = "<p>"
    Public pEnd As String = "</p>"


    ''' <summary>
    ''' Paths under the Data folder of the startup directory; fTemp is used as the template copied
    ''' before each rewrite.
    ''' </summary>
    Public config_fTemp As String = Application.StartupPath & "\Data\TempFile.txt"
    Public config_fCustomer As String = Application.StartupPath & "\Data\Customer.txt"
    Public config_fMACaddress As String = Application.StartupPath & "\Data\MACAddress.txt"


    ''' <summary>
    ''' Appends input to the end of the file's existing text, with no separator added. The stream
    ''' opens in Open mode, which does not truncate, but the text written starts with the whole old
    ''' content, so it covers every old byte.
    ''' </summary>
    Public Sub config_Write_To_TextFile_NewLine(ByVal FileName As String, ByVal input As String)
        Dim s As String
        Dim sr As New System.IO.StreamReader(FileName, System.Text.Encoding.Default)
        s = sr.ReadToEnd
        s = s & input
        sr.Close()
        sr.Dispose()

        Dim sw As System.IO.StreamWriter
        Dim fs2 As New System.IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite)
        sw = New System.IO.StreamWriter(fs2, System.Text.Encoding.Default)
        sw.Write(s)
        sw.Close()
        sw.Dispose()
    End Sub
    ''' <summary>
    ''' Replaces the file's content with input: the file is deleted, recreated as a copy of fTemp,
    ''' and input is written from the first byte.
    ''' </summary>
    Public Sub config_ReWrite_File(ByVal FileName As String, ByVal input As String)
        If checkFileExist(FileName) Then
            My.Computer.FileSystem.DeleteFile(FileName)
        End If


        My.Computer.FileSystem.CopyFile(fTemp, FileName)

        Dim sw As System.IO.StreamWriter
        Dim fs2 As New System.IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite)
        sw = New System.IO.StreamWriter(fs2, System.Text.Encoding.Default)
        sw.Write(input)
        sw.Close()
        sw.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the whole file as one string, decoded with the system default encoding, the same
    ''' encoding every writer here uses.
    ''' </summary>
    Public Function config_readTextFile(ByRef fileName As String) As String
        Dim s As String = ""
        Dim sr As New System.IO.StreamReader(fileName, System.Text.Encoding.Default)
        s = sr.ReadToEnd
        sr.Close()
        sr.Dispose()
        Return s
    End Function

    Public Function checkFileExist(ByVal fileName As String) As Boolean
        Dim rValue As Boolean = False
        If My.Computer.FileSystem.FileExists(fileName) Then
            rValue = True
        Else
            rValue = False

        End If
        Return rValue
    End Function

    ''' <summary>
    ''' The copy fails if inputFileName already exists, so call it only for an absent file.
    ''' </summary>
    Public Sub creatNewFile(ByVal inputFileName As String)
        My.Computer.FileSystem.CopyFile(fTemp, inputFileName)
    End Sub

#Region "Topology Function"
    ''' <summary>
    ''' Writes the default topology settings: five blocks, of which MapName gets fTopoTestMap and
    ''' DisplayType gets "ShortAddress", while PointName, PointLocation and MapDescription start
    ''' with no items. The copy to fSettingTopology fails if that file already exists.
    ''' </summary>
    Public Sub creatTopoDefaultSettingFile()
        Dim input As String = ""

        input = parameterStart & vbCrLf
        input = input & titleStart & "MapName" & titleEnd & vbCrLf
        input = input & pStart & fTopoTestMap & pEnd & vbCrLf
        input = input & parameterEnd & vbCrLf

        input = input & parameterStart & vbCrLf
        input = input & titleStart & "PointName" & titleEnd & vbCrLf
        input = input & parameterEnd & vbCrLf

        input = input & parameterStart & vbCrLf
        input = input & titleStart & "PointLocation" & titleEnd & vbCrLf
        input = input & parameterEnd & vbCrLf

        input = input & parameterStart & vbCrLf
        input = input & titleStart & "MapDescription" & titleEnd & vbCrLf
        input = input & parameterEnd & vbCrLf

        input = input & parameterStart & vbCrLf
        input = input & titleStart & "DisplayType" & titleEnd & vbCrLf
        input = input & pStart & "ShortAddress" & pEnd & vbCrLf
        input = input & parameterEnd & vbCrLf

        My.Computer.FileSystem.CopyFile(fTemp, fSettingTopology)

        Dim sw As System.IO.StreamWriter
        Dim fs2 As New System.IO.FileStream(fSettingTopology, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite)
        sw = New System.IO.StreamWriter(fs2, System.Text.Encoding.Default)
        sw.Write(input)
        sw.Close()
        sw.Dispose()
    End Sub
    ''' <summary>
    ''' Appends an empty block with the given title to an existing file and does nothing if the file
    ''' is missing. It does not check for a duplicate, so calling it twice gives two blocks with the
    ''' same title.
    ''' </summary>
    Public Sub addTopoTitle(ByVal fileName As String, ByVal title As String)
        If My.Computer.FileSystem.FileExists(fileName) Then
            Dim input As String = ""
            input = config_readTextFile(fileName)

            input = input & parameterStart & vbCrLf
            input = input & titleStart & title & titleEnd & vbCrLf
            input = input & parameterEnd & vbCrLf

            Dim sw As System.IO.StreamWriter
            Dim fs2 As New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite)
            sw = New System.IO.StreamWriter(fs2, System.Text.Encoding.Default)
            sw.Write(input)
            sw.Close()
            sw.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' In-memory counterpart of addTopoTitle, appending the empty block to topologySettingAll.
    ''' </summary>
    Public Sub addTopoTitleToSettingAll(ByVal title As String)
        Dim input As String = ""
        input = topologySettingAll
        input = input & parameterStart & vbCrLf
        input = input & titleStart & title & titleEnd & vbCrLf
        input = input & parameterEnd & vbCrLf
        topologySettingAll = input
    End Sub
    Public Sub deletTopoTitle(ByVal fileName As String, ByVal title As String)
        If My.Computer.FileSystem.FileExists(fileName) Then
            Dim input As String = ""
            Dim i As Integer = 0

            input = config_readTextFile(fileName)

            Dim tName As String = titleStart & title & titleEnd
            Dim haveTitle As Boolean = False
            haveTitle = InStr(input, tName) <> 0
            Dim output As String = ""

            If haveTitle Then
                Dim s() As String
                s = Split(input, parameterStart)
                For i = 0 To s.Length - 1
                    If InStr(s(i), tName) = 0 And s(i) <> "" Then
                        output = output & parameterStart & s(i)
                    End If
                Next
                My.Computer.FileSystem.DeleteFile(fileName)
                My.Computer.FileSystem.CopyFile(fTemp, fileName)

                Dim sw As System.IO.StreamWriter
                Dim fs2 As New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite)
                sw = New System.IO.StreamWriter(fs2, System.Text.Encoding.Default)
                sw.Write(output)
                sw.Close()
                sw.Dispose()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same removal as deletTopoTitle, applied to topologySettingAll instead of a file.
    ''' </summary>
    Public Sub deletTopoTitleInSettingAll(ByVal title As String)
        Dim input As String = ""
        Dim i As Integer = 0

        input = topologySettingAll

        Dim tName As String = titleStart & title & titleEnd
        Dim haveTitle As Boolean = False
        haveTitle = InStr(input, tName) <> 0
        Dim output As String = ""

        If haveTitle Then
            Dim s() As String
            s = Split(input, parameterStart)

            For i = 0 To s.Length - 1
                If InStr(s(i), tName) = 0 And s(i) <> "" Then
                    output = output & parameterStart & s(i)
                End If
            Next
            topologySettingAll = output
        End If
    End Sub
    ''' <summary>
    ''' Adds parameter as the last item of the block with this title, or appends a new block holding
    ''' it if the title is absent. A matched block is rebuilt as the tag, the title, its existing
    ''' items and then parameter; any other text in that chunk is dropped.
    ''' </summary>
    Public Sub addTopoParameter(ByVal fileName As String, ByVal title As String, ByVal parameter As String)
        If My.Computer.FileSystem.FileExists(fileName) Then
            Dim input As String = config_readTextFile(fileName)
            Dim tName As String = titleStart & title & titleEnd
            Dim st() As String
            Dim lineIndex
            Dim output As String = ""

            If InStr(input, tName) <> 0 Then
                st = Split(input, parameterStart)
                For lineIndex = 0 To st.Length - 1
                    If InStr(st(lineIndex), tName) <> 0 Then
                        output = output & parameterStart & tName & vbCrLf
                        ' s1 is the first "<p>" and s2 the last "</p>". For a chunk of CRLF,
                        ' "<title>A</title>", CRLF, "<p>x</p>", s1 = 21 and s2 = 25, so Mid takes
                        ' 25 - 21 + 4 = 8 characters, exactly "<p>x</p>".
                        Dim s1 As Integer = InStr(st(lineIndex), pStart)
                        Dim s2 As Integer = InStrRev(st(lineIndex), pEnd)
                        Dim input2 As String = ""
                        If s1 > 0 And s2 > 0 Then
                            input2 = Mid(st(lineIndex), s1, s2 - s1 + 4)
                        End If
                        output = output & input2
                        ' parameter is added with no line break here, unlike the new-block branch,
                        ' so the caller's text decides the separation from the existing items.
                        output = output & parameter
                        output = output & parameterEnd & vbCrLf
                    Else
                        If st(lineIndex) <> "" Then
                            output = output & parameterStart & st(lineIndex)
                        End If
                    End If
                Next
            Else
                '//add title and lineIndex
                input = input & parameterStart & vbCrLf
                input = input & titleStart & title & titleEnd & vbCrLf
                input = input & parameter & vbCrLf
                input = input & parameterEnd & vbCrLf
                output = input
            End If

            ' The file is recreated only when there is text to write, so an empty result never
            ' wipes it.
            If output <> "" Then
                My.Computer.FileSystem.DeleteFile(fileName)
                My.Computer.FileSystem.CopyFile(fTemp, fileName)
                Dim sw As System.IO.StreamWriter
                Dim fs2 As New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite)
                sw = New System.IO.StreamWriter(fs2, System.Text.Encoding.Default)
                sw.Write(output)
                sw.Close()
                sw.Dispose()


            End If

        End If
    End Sub
    ''' <summary>
    ''' In-memory counterpart of addTopoParameter working on topologySettingAll, with the same
    ''' rebuild of the matched block.
    ''' </summary>
    Public Sub addTopoParameterToSettingAll(ByVal title As String, ByVal parameter As String)
        Dim input As String = topologySettingAll
        Dim tName As String = titleStart & title & titleEnd
        Dim st() As String
        Dim lineIndex
        Dim output As String = ""

        If InStr(input, tName) <> 0 Then
            st = Split(input, parameterStart)
            For lineIndex = 0 To st.Length - 1
                If InStr(st(lineIndex), tName) <> 0 Then
                    output = output & parameterStart & tName & vbCrLf
                    Dim s1 As Integer = InStr(st(lineIndex), pStart)
                    Dim s2 As Integer = InStrRev(st(lineIndex), pEnd)
                    Dim input2 As String = ""
                    If s1 > 0 And s2 > 0 Then
                        input2 = Mid(st(lineIndex), s1, s2 - s1 + 4)
                    End If

                    output = output & input2
                    output = output & parameter
                    output = output & parameterEnd & vbCrLf
                Else
                    If st(lineIndex) <> "" Then
                        output = output & parameterStart & st(lineIndex)
                    End If
                End If
            Next
        Else
            '//add title and lineIndex
            input = input & parameterStart & vbCrLf
            input = input & titleStart & title & titleEnd & vbCrLf
            input = input & parameter & vbCrLf
            input = input & parameterEnd & vbCrLf
            output = input
        End If

        If output <> "" Then
            topologySettingAll = output
        End If
    End Sub
    ''' <summary>
    ''' Returns the text between the first "&lt;p&gt;" and the last "&lt;/p&gt;" of the MapName
    ''' block. If several blocks match, the last one wins; with no match the result is empty.
    ''' </summary>
    Public Function getTopoMapName() As String
        Dim rValue As String = ""
        Dim st As String
        Dim ss As String = titleStart & "MapName" & titleEnd
        Dim sArray() As String = Split(topologySettingAll, parameterStart)

        Dim value As String = ""
        For Each st In sArray
            If InStr(st, ss) <> 0 Then
                Dim s1 As Integer = InStr(st, pStart)
                Dim s2 As Integer = InStrRev(st, pEnd)
                ' Start s1 + 3 skips "<p>", and the length s2 - s1 - 3 stops before "</p>": with
                ' s1 = 21 and s2 = 25 it takes the single character at 24.
                value = Mid(st, s1 + 3, s2 - s1 - 3)

            End If
        Next
        rValue = value
        Return rValue
    End Function

    ''' <summary>
    ''' Splits on the closing tag here, so each chunk holds one block's title and items. value1 gets
    ''' all PointLocation items with their tags, and value2 gets the MapDescription items.
    ''' </summary>
    Public Sub readPointToRAM()
        Dim i
        Dim sArray() As String = Split(topologySettingAll, parameterEnd)
        Dim titleName1 As String = titleStart & "PointLocation" & titleEnd
        Dim titleName2 As String = titleStart & "MapDescription" & titleEnd
        Dim value1 As String = ""
        Dim value2 As String = ""

        '////////////////////////////PointLocation///////////////////////////////
        If sArray.Length > 0 Then
            For i = 0 To sArray.Length - 1
                If InStr(sArray(i), titleName1) <> 0 Then
                    Dim s1 As Integer = InStr(sArray(i), pStart)
                    Dim s2 As Integer = InStrRev(sArray(i), pEnd)
                    If s1 > 0 And s2 > 0 Then
                        value1 = Mid(sArray(i), s1, s2 - s1 + 4)
                    End If
                End If
            Next
            For i = 0 To sArray.Length - 1
                If InStr(sArray(i), titleName2) <> 0 Then
                    Dim s1 As Integer = InStr(sArray(i), pStart)
                    Dim s2 As Integer = InStrRev(sArray(i), pEnd)
                    If s1 > 0 And s2 > 0 Then
                        value2 = Mid(sArray(i), s1, s2 - s1 + 4)
                    End If
                End If
            Next
        End If


        If value1 <> "" Then

            Dim st_temp As String = ""
            ' Removes the three-character "<p>" and four-character "</p>" around one item:
            ' "<p>3000,2000</p>" (16 characters) becomes Mid(…, 4, 9) = "3000,2000", the original
            ' map width and height.
            st_temp = Mid(value2, 4, (value2.Length - 7))
            Dim s_temp() As String = Split(st_temp, ",")
            Dim maxXButton_original As Integer = Convert.ToInt32(s_temp(0))
            Dim maxYButton_original As Integer = Convert.ToInt32(s_temp(1))
            Dim ratioX As Double
            Dim ratioY As Double

            ' A zero or negative original size falls back to a scale of 1, so stored coordinates
            ' are used unchanged.
            If maxXButton_original > 0 And maxYButton_original > 0 Then
                ratioX = ZigbeeTopology.PictureBox2.Width / maxXButton_original  '  300 / 3000 = 0.1
                ratioY = ZigbeeTopology.PictureBox2.Height / maxYButton_original   'MapTopoHeight / MapHight orginal

            Else
                ratioX = 1
                ratioY = 1
            End If


            ' Splitting on "</p>" leaves an empty last element, so for two items the array length
            ' is 3 and the stored count is 2.
            Dim dArrayData() As String = Split(value1, pEnd)
            ZigbeePoint_ZuoBiao_List(0) = dArrayData.Length - 1

            If dArrayData.Length > 0 Then
                For i = 0 To dArrayData.Length - 2
                    ' Drops the first three characters, which is the "<p>" tag when the item
                    ' starts with it. The rest is expected as "address,x,y,type".
                    Dim divPointZuo As String = Mid(dArrayData(i), 4)
                    Dim sp As String() = Split(divPointZuo, ",")
                    ' The four-character address is turned into a number from its four digit
                    ' values as high byte * 256 + low byte: digit values 1, 10, 2, 11 give 26 *
                    ' 256 + 43 = 6699.
                    Dim shortAddress_H As Integer = hexString_to_hexValue(Mid(sp(0), 1, 1)) * 16 + hexString_to_hexValue(Mid(sp(0), 2, 1))
                    Dim shortAddress_L As Integer = hexString_to_hexValue(Mid(sp(0), 3, 1)) * 16 + hexString_to_hexValue(Mid(sp(0), 4, 1))
                    Dim shortAddress As Integer = shortAddress_H * 256 + shortAddress_L
                    ' Scaled coordinates are rounded to Integer by the implicit conversion: with a
                    ' ratio of 0.1, x = 1234 becomes 123.
                    Dim paX As Integer = Convert.ToInt32(sp(1)) * ratioX
                    Dim paY As Integer = Convert.ToInt32(sp(2)) * ratioY

                    ' Slot 0 holds the count and each point takes three consecutive slots after
                    ' it: point 0 uses 1, 2 and 3, point 1 uses 4, 5 and 6.
                    ZigbeePoint_ZuoBiao_List(((i + 1) * 3) - 2) = shortAddress
                    ZigbeePoint_ZuoBiao_List(((i + 1) * 3) - 1) = paX
                    ZigbeePoint_ZuoBiao_List(((i + 1) * 3) - 0) = paY

                    ' Point types go to a separate array indexed by point number, not by slot.
                    ZigbeePoint_PointType_List(i) = Convert.ToInt32(sp(3))

                Next

                ZigbeePoint_ZuoBiao_Index = ZigbeePoint_ZuoBiao_List(0)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the text after the last backslash, or the whole string if it has none.
    ''' </summary>
    Public Function getSettingFileName(ByVal fileName As String) As String
        Dim rValue As String = ""
        Dim s() As String = Split(fileName, "\")

        If s.Length >= 1 Then
            Dim lastIndex As Integer = s.Length - 1
            rValue = s(lastIndex)
        End If

        Return rValue
    End Function

    ''' <summary>
    ''' Reads the DisplayType value the same way getTopoMapName reads MapName.
    ''' </summary>
    Public Function getDisplayType() As String
        Dim rValue As String = ""
        Dim st As String
        Dim ss As String = titleStart & "DisplayType" & titleEnd
        Dim sArray() As String = Split(topologySettingAll, parameterStart)
        Dim value As String = ""
        For Each st In sArray
            If InStr(st, ss) <> 0 Then
                Dim s1 As Integer = InStr(st, pStart)
                Dim s2 As Integer = InStrRev(st, pEnd)
                value = Mid(st, s1 + 3, s2 - s1 - 3)

            End If
        Next
        rValue = value
        Return rValue
    End Function

    ''' <summary>
    ''' Looks up the name for a short address in the PointName block, whose items are
    ''' "address,name". The address is compared as a string, so "1A2B" and "1a2b" differ. If several
    ''' items match, the last one wins; with no match the result is empty.
    ''' </summary>
    Public Function getPointDisplayName(ByVal inShortAddress As String) As String

        Dim rValue As String = ""
        Dim ss As String = titleStart & "PointName" & titleEnd
        Dim sArray() As String = Split(topologySettingAll, parameterStart)
        Dim value As String = ""
        For Each st As String In sArray
            If InStr(st, ss) <> 0 Then

                Dim s1 As Integer = InStr(st, pStart)
                Dim s2 As Integer = InStrRev(st, pEnd)

                If s1 > 0 And s2 > 0 Then
                    ' The length s2 - s1 stops before the final "</p>", so the later split yields
                    ' no trailing empty element.
                    value = Mid(st, s1, s2 - s1)
                End If
            End If
        Next

        If value <> "" Then
            Dim sArray_1() As String = Split(value, pEnd)

            For Each s1 As Object In sArray_1
                Dim s2 As Integer = InStr(s1, pStart)
                ' Takes the text after the item's first "<p>", so a leading CRLF left by the split
                ' is skipped as well.
                Dim s3 As String = Mid(s1, (s2 + 3))
                Dim sArray_2() As String = Split(s3, ",")

                If sArray_2(0) = inShortAddress Then
                    rValue = sArray_2(1)
                End If

            Next
        End If

        Return rValue
    End Function

#End Region

    ''' <summary>
    ''' Returns the seconds from timer_1 to timer_2, both "HH:MM:SS", wrapping past midnight and
    ''' adding one second. For "23:59:50" to "00:00:05", 6 is below 86390, so the result is 6 +
    ''' (86400 - 86390) = 16. Equal times give 1, and non-numeric fields count as 0 through Val.
    ''' </summary>
    Public Function config_CheckTwoTimer_Interval(ByVal timer_1 As String, ByVal timer_2 As String) As Integer

        Dim rValue As Integer = 0

        Dim hour As String = Mid(timer_1, 1, 2)
        Dim min As Object = Mid(timer_1, 4, 2)
        Dim sec As Object = Mid(timer_1, 7, 2)

        Dim timerInt1 As Integer = (Val(hour) * 60 * 60) + (Val(min) * 60) + Val(sec)


        hour = Mid(timer_2, 1, 2)
        min = Mid(timer_2, 4, 2)
        sec = Mid(timer_2, 7, 2)

        Dim timerInt2 As Object = (Val(hour) * 60 * 60) + (Val(min) * 60) + Val(sec) + 1


        If timerInt2 >= timerInt1 Then
            rValue = timerInt2 - timerInt1
        Else
            rValue = timerInt2 + (86400 - timerInt1)
        End If

        Return rValue

    End Function


End Module
