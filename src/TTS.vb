' Reads text aloud through a SAPI voice. On load, the installed voices fill a combo box. Text
' comes from a file or the clipboard into a rich text box and is spoken asynchronously by the
' shared SpVoice. The track bar value is copied into the voice's Rate only when opening a file or
' starting to read.
Imports SpeechLib
Imports System.IO

Public Class TTS
    Public WithEvents vox As SpVoice = New SpVoiceClass
    Public RateOfSpeech As Integer = 3

    Private Sub TTS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load Microsoft TTS Voice Options into Combobox
        Dim token As ISpeechObjectToken
        ' Voices are added in enumeration order, so a combo index later picks the same voice from
        ' a second GetVoices call.
        For Each token In vox.GetVoices("", "")
            Me.cboVoxOptions.Items.Add(token.GetDescription)
        Next
        ' Setting index 0 raises SelectedIndexChanged, which assigns the first voice; with no
        ' voices installed this throws.
        Me.cboVoxOptions.SelectedIndex = 0
    End Sub

    Private Sub tbarRateOfSpeech_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbarRateOfSpeech.Scroll
        ' Only stored here; the next open or read applies it.
        RateOfSpeech = Me.tbarRateOfSpeech.Value
    End Sub

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        vox.Rate = RateOfSpeech
        Dim fs As StreamReader

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Upper-casing makes ".rtf" and ".RTF" both load as rich text; every other extension
            ' is read as plain text.
            Select Case Path.GetExtension(OpenFileDialog1.FileName).ToUpper
                Case ".RTF"
                    txtReadFile.LoadFile(OpenFileDialog1.FileName, RichTextBoxStreamType.RichText)
                Case Else
                    fs = New StreamReader(OpenFileDialog1.FileName)
                    txtReadFile.Text = fs.ReadToEnd
                    fs.Close()
            End Select
        End If

        btnReadFile.Enabled = True

    End Sub

    Private Sub btnReadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFile.Click
        vox.Rate = RateOfSpeech
        ' The async flag returns at once, keeping the form responsive so Stop can interrupt.
        vox.Speak(txtReadFile.Text, SpeechVoiceSpeakFlags.SVSFlagsAsync)
        btnStop.Enabled = True
        btnPaste.Enabled = False
        btnOpenFile.Enabled = False
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' Speaking an empty string with the purge flag discards the current and queued speech.
        vox.Speak("", SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
        btnOpenFile.Enabled = True
        btnPaste.Enabled = True
        btnReadFile.Enabled = True
    End Sub

    Private Sub cboVoxOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVoxOptions.SelectedIndexChanged
        vox.Voice = vox.GetVoices("", "").Item(cboVoxOptions.SelectedIndex)
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        ' Paste inserts at the caret, only when text is present.
        Dim iData As Windows.Forms.IDataObject = Clipboard.GetDataObject()

        'Determine if Pastable if data is text
        If iData.GetDataPresent(DataFormats.Text) Then
            'Paste into textbox
            txtReadFile.Paste()
        End If
        'Allow Reading of Text
        btnReadFile.Enabled = True
    End Sub

    Private Sub TTS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.frmMain.Show()
    End Sub

    Private Sub txtReadFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReadFile.TextChanged
        btnReadFile.Enabled = True
    End Sub
End Class
