''' <summary>
''' Loads the saved topology map into the ZigbeeTopology form's picture box, and draws or removes a
''' labelled distance grid over it. The grid is drawn directly on the control's surface rather than
''' into the image, so reassigning the image repaints the box and clears it. TopoDeletDisplayBiaoChi
''' uses this to remove the grid.
''' </summary>
Module TopoMapFunction

    'ZigbeeTopology界面开启时, 加载上一次最新的地图模板
    Public Sub TopoLoadLastMap()
        Dim lastMapInfo, info() As String
        ' The list file is split into lines: the first holds the isFistUseMap flag and the second
        ' a map path. Fewer than two lines shows the error.
        lastMapInfo = FileApp.readFile_To_String(Parameter.fTopoMapList)
        info = Split(lastMapInfo, vbCrLf)
        If info.Length >= 2 Then
            ' When the flag is True, the bundled test map is shown and the second line is ignored.
            ' When it is False, the path on the second line is loaded.
            If info(0) = "isFistUseMap=True" Then
                ZigbeeTopology.PictureBox2.Image = Image.FromFile(Parameter.fTopoTestMap)
            ElseIf info(0) = "isFistUseMap=False" Then
                ZigbeeTopology.PictureBox2.Image = Image.FromFile(info(1))
            Else
                MessageBox.Show("系统错误 -06")
            End If
        Else
            MessageBox.Show("系统错误 -06")
        End If
    End Sub

    'ZigbeeTopology界面开启时, 加载上一次最新的地图模板
    Public Sub TopoLoadLastMapNew()
        Dim mapName As String = fileFunction.getTopoMapName()
        Dim isExist As Boolean = fileFunction.checkFileExist(mapName)

        ' A missing map file leaves the picture as it is.
        If isExist Then
            ZigbeeTopology.PictureBox2.Image = Image.FromFile(mapName)
        Else

        End If
    End Sub

    Public Sub TopoDisplayBiaoChi()
        Dim biaochi() As String = {"0", "100", "200", "300", "400", "500", "600", "700", "800", "900", "1000", _
                                   "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", _
                                   "2100", "2200", "2300", "2400", "2500", "2600", "2700", "2800", "2900", "3000", "3100", "3200", "3300", "3400", "3500"}
        Dim g As Graphics = ZigbeeTopology.PictureBox2.CreateGraphics
        Dim labelFont As New Font("arial", 10)
        Dim i As Integer
        Dim w, h, ww, hh, m, n
        w = ZigbeeTopology.PictureBox2.Width
        h = ZigbeeTopology.PictureBox2.Height
        ' Grid lines are spaced 50 pixels apart and labels 100 pixels apart. For example, a width
        ' of 420 gives ww = 8 vertical lines and m = 4 labels, "100" to "400".
        ww = w \ 50
        hh = h \ 50
        m = w \ 100
        n = h \ 100
        For i = 1 To ww
            g.DrawLine(Pens.Green, i * 50, 0, i * 50, h)
        Next
        For i = 1 To hh
            g.DrawLine(Pens.Green, 0, i * 50, w, i * 50)
        Next
        For i = 1 To m
            ' biaochi(i) is i*100 as text. With 36 entries, i must stay at or below 35, so each
            ' box dimension must be under 3600 pixels.
            g.DrawString(biaochi(i), labelFont, Brushes.Green, New Point(i * 100 - 10, 6))
        Next
        For i = 1 To n
            g.DrawString(biaochi(i), labelFont, Brushes.Green, New Point(6, i * 100 - 10))
        Next
        labelFont.Dispose()
        g.Dispose()
    End Sub

    Public Sub TopoDeletDisplayBiaoChi()
        ' Reloading the image repaints the box, which removes the grid overlay. The old image is
        ' disposed, which frees its file.
        Dim oldImage As Image = ZigbeeTopology.PictureBox2.Image
        ZigbeeTopology.PictureBox2.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        ' The reload goes through the flag-based loader, not TopoLoadLastMapNew.
        TopoLoadLastMap()
    End Sub

End Module
