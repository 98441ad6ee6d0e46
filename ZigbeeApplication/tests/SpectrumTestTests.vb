''' <summary>
''' Drives the SpectrumTest screen from start to finish. runTest opens it from the main window in
''' language 0, enters the port and the value 20, and starts the run with Button1. Each test then
''' pumps the UI thread and checks the log text, its colour, the serial port state and, through
''' StandIn, which frames reached the line.
''' </summary>
Public Class SpectrumTestTests
    Private Shared Function runTest(ByVal port As String) As SpectrumTest
        Dim spectrum = Screen.OpenFromMain(Of SpectrumTest)(0, Function(m) m.Button3)
        spectrum.ComboBox1.Text = port
        spectrum.ComboBox2.Text = "20"
        spectrum.Button1.PerformClick()
        Return spectrum
    End Function

    <Fact>
    Public Sub AllFourStepsPassAndTheLogTurnsGreen()
        Using module1 As New StandIn("zigbee", 77)
            Screen.OnUiThread(
                Sub()
                    Dim spectrum = runTest(module1.Port)
                    ' spectrum_is_uartOpen turning false marks the end of the run, whether it
                    ' passed or failed.
                    Screen.PumpUntil(Function() Not spectrum.spectrum_is_uartOpen, "the end of the test")
                    Assert.Equal("模块设置为外置天线成功|模块重启成功|正在测试|模块设置默认参数成功|模块测试完成|",
                                 spectrum.RichTextBox1.Text.Replace(vbCrLf, "|").Replace(vbLf, "|"))
                    Assert.Equal(Color.Green, spectrum.RichTextBox1.BackColor)
                    Assert.False(spectrum.MyComPort.IsOpen)
                    Assert.Equal("连接 测试", spectrum.Button1.Text)
                    ' StandIn gathers the module's printed lines on another thread, so this pause
                    ' lets the last ones arrive before they are counted.
                    Screen.Pump(200)
                    Assert.Equal(22, module1.Frames("RX F1 F2 F3 F4 F5 F6 F7 F8 F9").Count)
                    Assert.Single(module1.Frames("RX FC 27 07 02"))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AModuleThatDoesNotTakeTheFirstStepStopsTheRunInRed()
        Using module1 As New StandIn("fsk", 33)
            Screen.OnUiThread(
                Sub()
                    Dim spectrum = runTest(module1.Port)
                    Screen.PumpUntil(Function() spectrum.RichTextBox1.BackColor = Color.Red, "the failure")
                    ' The extra half second gives any further frame time to arrive, so the single
                    ' frame asserted below shows that nothing was sent after the first step.
                    Screen.Pump(500)
                    Assert.Equal("模块设置为外置天线失败", spectrum.RichTextBox1.Text.Trim())
                    Assert.Single(module1.Frames("RX "))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnpluggedPortIsReportedInRed()
        Screen.OnUiThread(
            Sub()
                ' No StandIn runs here, and the red result is checked right after the click, with
                ' no pumping.
                Dim spectrum = runTest(IO.Path.Combine(IO.Path.GetTempPath(), "no-such-port"))
                Assert.Equal(languageSelect.T134(0), spectrum.RichTextBox1.Text)
                Assert.Equal(Color.Red, spectrum.RichTextBox1.BackColor)
                Assert.False(spectrum.spectrum_is_uartOpen)
            End Sub)
    End Sub
End Class
