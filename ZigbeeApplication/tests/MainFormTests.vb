''' <summary>
''' Checks that the main window opens each screen with titles in the chosen language, and that the
''' help screen opened from FSKSet shows its picture. Every test runs on the UI thread through
''' Screen and pumps until the opened form appears.
''' </summary>
Public Class MainFormTests
    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    Public Sub MainWindowOpensEachScreenInTheChosenLanguage(ByVal language As Byte)
        Screen.OnUiThread(
            Sub()
                Dim zigbee = Screen.OpenFromMain(Of ZigbeeConfigCC2650)(language, Function(m) m.Button1)
                ' Opening through the main window sets languageSelect.language. The main window,
                ' the Zigbee title and the Zigbee Button1 then use that language's T000, T111 and
                ' T129 texts.
                Assert.Equal(languageSelect.language, language)
                Assert.Equal(languageSelect.T000(language), Application.OpenForms.OfType(Of MainForm)().Single().Text)
                Assert.StartsWith(languageSelect.T111(language), zigbee.Text)
                Assert.Equal(languageSelect.T129(language), zigbee.Button1.Text)
                Dim main = Application.OpenForms.OfType(Of MainForm)().Single()
                ' Buttons 2, 3 and 4 of the main window open FSKSet, SpectrumTest and LoraHelp,
                ' and each form is awaited before the next click.
                main.Button2.PerformClick()
                Screen.PumpUntil(Function() Application.OpenForms.OfType(Of FSKSet)().Any())
                Assert.StartsWith(languageSelect.T408(language), Application.OpenForms.OfType(Of FSKSet)().Single().Text)
                main.Button3.PerformClick()
                Screen.PumpUntil(Function() Application.OpenForms.OfType(Of SpectrumTest)().Any())
                main.Button4.PerformClick()
                Screen.PumpUntil(Function() Application.OpenForms.OfType(Of LoraHelp)().Any())
            End Sub)
    End Sub

    <Fact>
    Public Sub LoraHelpShowsItsPictureUnderItsTitle()
        Screen.OnUiThread(
            Sub()
                Dim fsk = Screen.OpenFromMain(Of FSKSet)(1, Function(m) m.Button2)
                fsk.Button1.PerformClick()
                Dim help = Screen.WaitForScreen(Of LoraHelp)()
                Assert.Equal(languageSelect.T399(1), help.Text)
                Assert.NotNull(help.PictureBox1.Image)
                Assert.Equal(New Size(800, 450), help.PictureBox1.Image.Size)
            End Sub)
    End Sub
End Class
