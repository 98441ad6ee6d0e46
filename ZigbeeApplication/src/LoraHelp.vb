Public Class LoraHelp

    Private Sub LoraHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Image.FromFile keeps the file locked while the image lives; a missing file throws.
        If languageSelect.language = 0 Then
            PictureBox1.Image = Image.FromFile(Parameter.fHelpLoraMeshC)
        Else
            PictureBox1.Image = Image.FromFile(Parameter.fHelpLoraMeshE)
        End If

        Me.Text = languageSelect.T399(languageSelect.language)

    End Sub

    ''' <summary>
    ''' Frees the picture and its file; the next opening loads it again.
    ''' </summary>
    Private Sub LoraHelp_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        PictureBox1.Image.Dispose()
    End Sub

End Class
