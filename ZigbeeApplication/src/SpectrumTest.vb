' Drives a four-step serial test of a radio module from a form, using two one-shot timers in turn.
' Button1 opens the chosen port at 38400 baud and arms Timer1. Each Timer1 tick writes the frame
' for the current step and arms Timer2. Each Timer2 tick reads whatever reply has arrived, checks
' it, and either advances spectrum_testCount and re-arms Timer1 or reports the failure in red and
' ends the chain. Step 4 always closes the port.
Imports System.IO.Ports

Public Class SpectrumTest
    ''' <summary>
    ''' Written in step 1. It counts as accepted only when the reply begins FA 01 0A.
    ''' </summary>
    Public spectrum_write_extAntena() As Byte = {&HFC, &H27, &H7, &H1, &H2A, &H1, &H14, &H1, &H66, &H77, &HAA, &HBB, _
                                      &H6, &H1, &H1, &H1, &H5, &HA6, &H1, &H2, &H2A, &H1, &H14, &H1, &H66, &H77, &HCC, &HDD, &H6, &H1, &H1, &H1, &H5, &HA6, &H1, &H0, _
                                      &H2, &H11, &H12, &H13, &H14, &H2B}
    ''' <summary>
    ''' Written in step 4. It is judged on the same FA 01 0A reply header as step 1.
    ''' </summary>
    Public spectrum_write_Default() As Byte = {&HFC, &H27, &H7, &H2, &H2A, &H1, &H14, &H1, &H66, &H77, &HAA, &HBB, _
                                      &H6, &H1, &H1, &H1, &H5, &HA6, &H0, &H2, &H2A, &H1, &H14, &H1, &H66, &H77, &HCC, &HDD, &H6, &H1, &H1, &H1, &H5, &HA6, &H0, &H0, _
                                      &H2, &H11, &H12, &H13, &H14, &H2A}
    '指令：关闭芯片测试模式：
    Public spectrum_instruction_reset() As Byte = {&HFC, &H6, &H6, &H44, &H54, &H4B, &HAA, &HBB, &H50}
    ''' <summary>
    ''' Written repeatedly in step 3. The replies to it are read but never checked.
    ''' </summary>
    Public spectrum_instruction_testData() As Byte = {&HF1, &HF2, &HF3, &HF4, &HF5, &HF6, &HF7, &HF8, &HF9}
    Public spectrum_is_uartOpen As Boolean = False
    ''' <summary>
    ''' Current step, 1 to 4. Both timer handlers branch on it, and only Timer2 advances it.
    ''' </summary>
    Public spectrum_testCount As Byte = 0
    Public spectrum_testFaild As Byte = 0
    ''' <summary>
    ''' Starts as 100 zero bytes. Each read in Timer2 replaces it with an array sized to the reply.
    ''' </summary>
    Public spectrum_received_data(99) As Byte
    ''' <summary>
    ''' Counts Timer2 ticks in step 3 and sets how often the test data is resent.
    ''' </summary>
    Public spectrum_testDataCount As Byte = 0
    ''' <summary>
    ''' Repeat setting for step 3, taken from ComboBox2.
    ''' </summary>
    Public spectrum_testNumber As Integer = 0
    ''' <summary>
    ''' Fills ComboBox1 with the serial ports present and preselects the first one. With no ports,
    ''' the list stays empty and Button1 does nothing.
    ''' </summary>
    Private Sub SpectrumTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim result As String()
        Dim portName As String
        result = SerialPort.GetPortNames
        If (SerialPort.GetPortNames.Count < 1) Then
            'no ports
            Exit Sub
        End If
        For Each portName In result
            ComboBox1.Items.Add(portName)
        Next
        ComboBox1.Text = ComboBox1.Items(0)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If (spectrum_is_uartOpen = False) Then
            ' An empty port choice leaves the button inert and the port closed.
            If (ComboBox1.Text <> "") Then

                MyComPort.PortName = ComboBox1.Text
                MyComPort.BaudRate = 38400
                MyComPort.Parity = IO.Ports.Parity.None
                ' A port in use or unplugged is reported in red, and no test starts.
                Try
                    MyComPort.Open()
                Catch ex As Exception
                    RichTextBox1.Text = T134(language)
                    RichTextBox1.BackColor = Color.Red
                    Exit Sub
                End Try
                Button1.Text = "停止 断开"
                spectrum_is_uartOpen = True
                '开始测试：

                spectrum_testCount = 1
                spectrum_testFaild = 0
                spectrum_testDataCount = 0
                ' Val turns non-numeric text into 0, so step 3 still sends twice.
                spectrum_testNumber = Val(ComboBox2.Text)
                RichTextBox1.Text = ""
                RichTextBox1.BackColor = Color.White
                ' A 20 ms delay before step 1. The run then continues only through the timer
                ' handlers.
                Timer1.Interval = 20
                Timer1.Enabled = True
            End If
        Else 'SERIAL Port is open
            ' Both timers are stopped before closing, so a pending tick cannot write to or read
            ' from the port mid-run.
            Timer1.Enabled = False
            Timer2.Enabled = False
            Button1.Text = "连接 测试"
            spectrum_is_uartOpen = False
            If (MyComPort.IsOpen = True) Then
                MyComPort.Close()
            End If
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabled first so that each tick fires exactly once. Timer2 decides whether Timer1 runs
        ' again.
        Timer1.Enabled = False
        Select Case spectrum_testCount
            Case 1
                MyComPort.Write(spectrum_write_extAntena, 0, spectrum_write_extAntena.Length)
                ' The Timer2 interval is how long the module gets to answer before its reply is
                ' read. Step 3 uses a shorter 50 ms gap.
                Timer2.Interval = 100
                Timer2.Enabled = True
            Case 2
                MyComPort.Write(spectrum_instruction_reset, 0, spectrum_instruction_reset.Length)
                Timer2.Interval = 100
                Timer2.Enabled = True
            Case 3
                MyComPort.Write(spectrum_instruction_testData, 0, spectrum_instruction_testData.Length)
                Timer2.Interval = 50
                Timer2.Enabled = True
            Case 4
                MyComPort.Write(spectrum_write_Default, 0, spectrum_write_Default.Length)
                Timer2.Interval = 100
                Timer2.Enabled = True

        End Select
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' One-shot like Timer1. A failed check simply never re-arms Timer1, which halts the
        ' sequence with the port still open.
        Timer2.Enabled = False
        clear_receive_data()
        If (spectrum_is_uartOpen = True) Then
            ' When the port is closed, the old array is kept, zeroed by the line above, so every
            ' header check below fails.
            spectrum_received_data = test_get_Data_from_uart()

        End If
        Select Case spectrum_testCount
            Case 1
                ' The length check guards the three index reads. An empty or short reply counts as
                ' failure.
                If (spectrum_received_data.Length >= 5) Then
                    If (spectrum_received_data(0) = &HFA) And (spectrum_received_data(1) = &H1) And (spectrum_received_data(2) = &HA) Then
                        'OK
                        RichTextBox1.Text = RichTextBox1.Text & "模块设置为外置天线成功" & vbCrLf
                        ' The step advances only on a matching header. Timer1 then sends the next
                        ' frame after 100 ms.
                        spectrum_testCount = 2 '进行下一项测试
                        Timer1.Interval = 100
                        Timer1.Enabled = True
                    Else
                        RichTextBox1.Text = RichTextBox1.Text & "模块设置为外置天线失败" & vbCrLf
                        RichTextBox1.BackColor = Color.Red
                    End If
                Else
                    RichTextBox1.Text = RichTextBox1.Text & "模块设置为外置天线失败" & vbCrLf
                    RichTextBox1.BackColor = Color.Red
                End If
            Case 2 '重启芯片
                If (spectrum_received_data.Length >= 5) Then

                    If (spectrum_received_data(0) = &HFA) And (spectrum_received_data(1) = &H6) And (spectrum_received_data(2) = &HA) Then
                        'OK
                        RichTextBox1.Text = RichTextBox1.Text & "模块重启成功" & vbCrLf
                        spectrum_testCount = 3 '进行下一项测试
                        Timer1.Interval = 200
                        Timer1.Enabled = True
                    Else
                        RichTextBox1.Text = RichTextBox1.Text & "模块重启失败" & vbCrLf
                        RichTextBox1.BackColor = Color.Red
                    End If
                Else
                    RichTextBox1.Text = RichTextBox1.Text & "模块重启失败" & vbCrLf
                    RichTextBox1.BackColor = Color.Red
                End If
            Case 3 '连续发送串口编号
                ' Step 3 runs N+2 sends for N from ComboBox2. With N = 3, Timer2 ticks with counts
                ' 1 to 4 each resend (four more after the first send), and count 5 moves to step
                ' 4, giving five sends.
                spectrum_testDataCount += 1
                If (spectrum_testDataCount = 1) Then
                    RichTextBox1.Text = RichTextBox1.Text & "正在测试" & vbCrLf
                    RichTextBox1.BackColor = Color.Yellow
                End If
                If (spectrum_testDataCount <= spectrum_testNumber + 1) Then

                    Timer1.Interval = 20
                    Timer1.Enabled = True

                Else '下一个指令：
                    ' Leaving step 3 does not depend on any reply content.
                    spectrum_testCount = 4 '进行下一项测试
                    Timer1.Interval = 100
                    Timer1.Enabled = True
                End If
            Case 4 '设为默认检测值：
                If (spectrum_received_data.Length >= 5) Then
                    If (spectrum_received_data(0) = &HFA) And (spectrum_received_data(1) = &H1) And (spectrum_received_data(2) = &HA) Then
                        'OK
                        RichTextBox1.Text = RichTextBox1.Text & "模块设置默认参数成功" & vbCrLf
                        ' Green is set only on success here. A failure adds text but leaves the
                        ' current yellow background.
                        RichTextBox1.BackColor = Color.Green
                    Else
                        RichTextBox1.Text = RichTextBox1.Text & "模块设置默认参数失败" & vbCrLf
                    End If
                Else
                    RichTextBox1.Text = RichTextBox1.Text & "模块设置默认参数失败" & vbCrLf
                End If
                ' Step 4 ends the run whatever the result. It resets the button and flag and
                ' closes the port itself instead of going through Button1.
                RichTextBox1.Text = RichTextBox1.Text & "模块测试完成" & vbCrLf
                Button1.Text = "连接 测试"
                spectrum_is_uartOpen = False
                MyComPort.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Returns every byte pending when called, or an empty array if the port is closed or nothing
    ''' has arrived.
    ''' </summary>
    Private Function test_get_Data_from_uart() As Byte()
        Dim NumberBytesRead As Integer
        Dim received_data(-1) As Byte
        Dim num_j As Integer = 0
        If (spectrum_is_uartOpen = False) Then
            Return received_data
        End If
        ' BytesToRead is sampled once, so exactly that many ReadByte calls succeed without
        ' blocking.
        NumberBytesRead = MyComPort.BytesToRead
        If (NumberBytesRead >= 1) Then
            ReDim received_data(NumberBytesRead - 1)
            For num_j = 0 To NumberBytesRead - 1
                received_data(num_j) = MyComPort.ReadByte()
            Next
            ' Discarding any bytes that arrived after the sample keeps late data from being read
            ' as the next step's reply.
            MyComPort.DiscardInBuffer()

        End If
        Return received_data
    End Function
    ''' <summary>
    ''' Zeroes the array in place. It matters only when no new read replaces the array, so a stale
    ''' header cannot pass again.
    ''' </summary>
    Private Sub clear_receive_data()
        Dim i As Integer
        If (spectrum_received_data.Length > 0) Then
            For i = 0 To spectrum_received_data.Length - 1
                spectrum_received_data(i) = 0
            Next
        End If
    End Sub
End Class
