''' <summary>
''' Hands the user on to the TTS window and hides itself.
''' </summary>
Public Class frmMain

    Private Sub btnTTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTTS.Click
        My.Forms.TTS.Show()
        Me.Hide()
    End Sub
End Class
