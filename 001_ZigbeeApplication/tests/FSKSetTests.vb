Public Class FSKSetTests
    Private Shared Function openFSKSet(ByVal port As String) As FSKSet
        Dim fsk = Screen.OpenFromMain(Of FSKSet)(1, Function(m) m.Button2)
        fsk.ComboBox1.Text = port
        Return fsk
    End Function

    Private Shared Sub waitFor(ByVal fsk As FSKSet, ByVal state As Byte)
        Screen.PumpUntil(Function() FSKSetParameter.FSKsys_StatusCount = state AndAlso fsk.Button2.Enabled, "state " & state)
    End Sub

    <Fact>
    Public Sub LinksToTheStandInAndShowsItsVersion()
        Using module1 As New StandIn("fsk", 33)
            Screen.OnUiThread(
                Sub()
                    Dim fsk = openFSKSet(module1.Port)
                    fsk.ComboBox2.Text = "9600"
                    fsk.Button2.PerformClick()
                    waitFor(fsk, FSKSetParameter.FSKsys_Linked)
                    Assert.Equal(languageSelect.T137(1) & "3.3", fsk.Label6.Text)
                    Assert.True(fsk.Button3.Enabled And fsk.Button4.Enabled And fsk.Button5.Enabled)

                End Sub)
        End Using
    End Sub
End Class
