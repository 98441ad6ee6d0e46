''' <summary>
''' The program's main window: the language choice and one button for each screen. Screens open
''' through their default instances, which ZigbeeConfigLinked relies on.
''' </summary>
Public Class MainForm

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting Checked raises RadioButton_CheckedChanged, which writes language back from
        ' RadioButton2, so for a stored 0 or 1 the value comes back unchanged.
        RadioButton1.Checked = (languageSelect.language = 0)
        RadioButton2.Checked = (languageSelect.language = 1)
        ' Called directly too, since no CheckedChanged fires when a button already holds the state
        ' set above.
        mainLanguageSelect()
    End Sub

    Private Sub mainLanguageSelect()
        Me.Text = languageSelect.T000(languageSelect.language)
        GroupBox1.Text = languageSelect.T360(languageSelect.language)
        Button1.Text = languageSelect.T102(languageSelect.language)
        Button2.Text = languageSelect.T408(languageSelect.language)
        Button3.Text = languageSelect.T184(languageSelect.language)
        Button4.Text = languageSelect.T399(languageSelect.language)
    End Sub

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        ' Any state with RadioButton2 unchecked means 0. The handler also runs for the button
        ' losing its check, so one switch may relabel twice.
        If RadioButton2.Checked Then
            languageSelect.language = 1
        Else
            languageSelect.language = 0
        End If
        ' Only this window is relabelled here; screens already open keep the texts they loaded
        ' with.
        mainLanguageSelect()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Show on an open default instance brings back that same window; after it closes, the next
        ' click creates a new one.
        My.Forms.ZigbeeConfigCC2650.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        My.Forms.FSKSet.Show()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        My.Forms.SpectrumTest.Show()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        My.Forms.LoraHelp.Show()
    End Sub

End Class
