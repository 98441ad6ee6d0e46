''' <summary>
''' Help window of the Zigbee configuration screen: one picture, titled T185.
''' </summary>
Public Class Form9

    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureBox1.Image = Image.FromFile(Parameter.fHelpZigbeeConfigC)
        Me.Text = languageSelect.T185(languageSelect.language)
    End Sub

    ''' <summary>
    ''' Frees the picture and its file; the next opening loads it again.
    ''' </summary>
    Private Sub Form9_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        PictureBox1.Image.Dispose()
    End Sub

End Class
