Imports System.IO
Imports System.Windows.Forms
Imports JalvaRel
Imports Xunit

' The TTS window as the program opens it, from the main window. Speech goes to an espeak-ng put first
' on PATH that logs its arguments and text and then speaks on (sleeps) until stopped; it hands
' "--voices" to the real espeak-ng.
Public Class TTSTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the espeak-ng script, its log and the sample files that the tests write.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "jalvarel-tests")
    ''' <summary>
    ''' The script writes the log under a temporary name and renames it, so once the file exists its
    ''' whole entry is there.
    ''' </summary>
    Private Shared ReadOnly SpeechLog As String = Path.Combine(Folder, "speech.log")
    Private ReadOnly main As frmMain = JalvaRel.My.MyProject.Forms.frmMain
    Private ReadOnly tts As TTS

    Shared Sub New()
        Directory.CreateDirectory(Folder)
        Dim espeak As String = Path.Combine(Folder, "espeak-ng")
        ' For "--voices" the real espeak-ng runs, so the voice list is genuine. Otherwise the
        ' script logs its own PID and arguments on one line, then the text read from standard
        ' input until SpeechLib closes it. It then execs sleep, which keeps the same PID. Rate 0
        ' with voice en-us and text "Hi" logs "1234 -s 175 -v en-us" then "Hi".
        File.WriteAllText(espeak, "#!/bin/sh" & vbLf &
            "[ ""$1"" = --voices ] && exec /usr/bin/espeak-ng ""$@""" & vbLf &
            "echo $$ ""$@"" > " & SpeechLog & ".new; cat >> " & SpeechLog & ".new" & vbLf &
            "mv " & SpeechLog & ".new " & SpeechLog & "; exec sleep 60" & vbLf)
        ' A file written by WriteAllText is not executable, and Process.Start cannot run the
        ' script until it is.
        Process.Start("chmod", "+x " & espeak).WaitForExit()
        ' Process.Start looks up "espeak-ng" on this process's PATH, so putting the folder first
        ' picks the script over the real program.
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with no log and a freshly
    ''' opened TTS window.
    ''' </summary>
    Public Sub New()
        ' Without this, Spoken could return an earlier test's speech.
        File.Delete(SpeechLog)
        main.Show()
        main.btnTTS.PerformClick()
        tts = JalvaRel.My.MyProject.Forms.TTS
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Empty text with a purge kills any script still sleeping and queues nothing, so no
        ' speaker outlives the test.
        tts.vox.Speak("", SpeechLib.SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak)
        tts.Close()
        main.Close()
    End Sub

    <Fact>
    Public Sub OpeningListsTheVoices_AndChoosingOneMakesItTheVoiceThatReads()
        ' At least two voices are needed, since the test then selects index 1.
        Assert.True(tts.cboVoxOptions.Items.Count > 1)
        Assert.Equal(0, tts.cboVoxOptions.SelectedIndex)
        Assert.Equal(tts.cboVoxOptions.Items(0), tts.vox.Voice.GetDescription)

        tts.cboVoxOptions.SelectedIndex = 1
        Assert.Equal(tts.cboVoxOptions.Items(1), tts.vox.Voice.GetDescription)
    End Sub

    <Fact>
    Public Sub TheRateTrackBarSetsTheRateOfTheNextRead()
        tts.tbarRateOfSpeech.Value = 5
        ' Setting Value does not raise Scroll, so the protected OnScroll is called as a user's
        ' drag would call it.
        GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tts.tbarRateOfSpeech, New Object() {EventArgs.Empty})
        tts.txtReadFile.Text = "Fast"
        tts.btnReadFile.PerformClick()
        ' Speak turns rate 5 into an espeak-ng speed of 175 × 3^0.5, which is about 303 words a
        ' minute.
        Assert.Equal(5, tts.vox.Rate)
    End Sub

    <Fact>
    Public Sub OpenFileLoadsPlainTextOrRichText_AndCancelLeavesTheText()
        Dim plain As String = Path.Combine(Folder, "plain.dat")
        ' The content looks like RTF but the name does not end in .rtf, and the test expects it to
        ' load word for word. Both casings of .rtf are expected to be parsed.
        File.WriteAllText(plain, "{\rtf1 plain}")
        OpenFile(plain)
        Assert.Equal("{\rtf1 plain}", tts.txtReadFile.Text)
        Assert.True(tts.btnReadFile.Enabled)

        For Each name As String In New String() {"rich.RTF", "rich.rtf"}
            File.WriteAllText(Path.Combine(Folder, name), "{\rtf1\ansi {\b Bold} " & name & "}")
            OpenFile(Path.Combine(Folder, name))
            Assert.Equal("Bold " & name, tts.txtReadFile.Text)
        Next

        OpenFile(Nothing)
        Assert.Equal("Bold rich.rtf", tts.txtReadFile.Text)
    End Sub

    <Fact>
    Public Sub PasteTextPastesClipboardText_AndNothingElse()
        Clipboard.SetText("From the clipboard")
        tts.btnPaste.PerformClick()
        Assert.Equal("From the clipboard", tts.txtReadFile.Text)
        Assert.True(tts.btnReadFile.Enabled)

        ' SetData replaces the clipboard contents, so no text is left to paste.
        Clipboard.SetData("JalvaRel.Tests", 42)
        tts.btnPaste.PerformClick()
        Assert.Equal("From the clipboard", tts.txtReadFile.Text)
    End Sub

    <Fact>
    Public Sub TypingEnablesReadText()
        Assert.False(tts.btnReadFile.Enabled)
        tts.txtReadFile.Text = "Typed"
        Assert.True(tts.btnReadFile.Enabled)
    End Sub

    <Fact>
    Public Sub ReadTextSpeaksAsynchronouslyWithTheChosenVoice()
        tts.cboVoxOptions.SelectedItem = "English (America)"
        tts.txtReadFile.Text = "Hello there"
        tts.btnReadFile.PerformClick()
        Assert.Matches("^\d+ -s \d+ -v en-us\nHello there$", Spoken())
        ' The script sleeps after logging, so a running process shows that the click returned
        ' while the speech was still going.
        Assert.False(Speaker().HasExited)
        Assert.True(tts.btnStop.Enabled)
        Assert.False(tts.btnPaste.Enabled)
        Assert.False(tts.btnOpenFile.Enabled)
    End Sub

    <Fact>
    Public Sub StopEndsTheSpeechUnderWay()
        tts.txtReadFile.Text = "Stop me"
        tts.btnReadFile.PerformClick()
        Dim espeak As Process = Speaker()
        tts.btnStop.PerformClick()
        ' Stop is expected to kill the sleeping script within five seconds.
        Assert.True(espeak.WaitForExit(5000))
        Assert.True(tts.btnOpenFile.Enabled)
        Assert.True(tts.btnPaste.Enabled)
        Assert.True(tts.btnReadFile.Enabled)
    End Sub

    ' Answers the dialog that Open File... shows: opens the file, or cancels where it is Nothing.
    Private Sub OpenFile(ByVal name As String)
        If name IsNot Nothing Then tts.OpenFileDialog1.FileName = name
        ' PerformClick blocks while the dialog is open, so a Windows Forms timer, whose ticks
        ' arrive through the dialog's message loop, answers it.
        Dim answer As New Timer With {.Interval = 100}
        AddHandler answer.Tick, Sub()
                                    ' Stopped first so that a single tick answers only once.
                                    answer.Stop()
                                    ' The newest open form is taken to be the dialog.
                                    Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                    If name Is Nothing Then dialog.CancelButton.PerformClick() Else dialog.AcceptButton.PerformClick()
                                End Sub
        answer.Start()
        tts.btnOpenFile.PerformClick()
    End Sub

    Private Function Speaker() As Process
        ' The first field in the log is the PID that the script wrote with $$.
        Return Process.GetProcessById(CInt(Spoken().Split(" "c)(0)))
    End Function

    Private Function Spoken() As String
        ' Polls every 50 ms, up to 100 times (about five seconds), and returns Nothing if no
        ' speech was logged by then.
        For i As Integer = 1 To 100
            If File.Exists(SpeechLog) Then Return File.ReadAllText(SpeechLog).Trim
            Threading.Thread.Sleep(50)
        Next
        Return Nothing
    End Function
End Class
