Imports System.Windows.Forms
Imports JalvaRel
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Both tests drive the program's shared default form instances, so the assembly-wide setting runs
''' them one at a time.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartOpensTheMainWindow_AndClosingItEndsTheProgram()
        Dim shown As Form = Nothing
        ' Main blocks in the message loop until the main window closes, so the check runs from
        ' Application.Idle once the loop is waiting; the guard stops later Idle events from acting
        ' a second time.
        Dim idle As EventHandler = Sub()
                                       If shown IsNot Nothing Then Return
                                       shown = Application.OpenForms(0)
                                       Assert.True(shown.Visible)
                                       shown.Close()
                                   End Sub
        AddHandler Application.Idle, idle
        Try
            ' Returns only after the form that was found has been closed.
            JalvaRel.My.MyApplication.Main(New String() {})
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        Assert.IsType(Of frmMain)(shown)
    End Sub

    <Fact>
    Public Sub TtsButtonOpensTTS_AndClosingTTSShowsTheMainWindow()
        Dim main As frmMain = JalvaRel.My.MyProject.Forms.frmMain
        main.Show()
        ' PerformClick runs the click handler at once, so both windows can be checked on the next
        ' lines.
        main.btnTTS.PerformClick()
        Dim tts As TTS = JalvaRel.My.MyProject.Forms.TTS
        Assert.True(tts.Visible)
        Assert.False(main.Visible)

        ' The test expects closing TTS to show the hidden main window again.
        tts.Close()
        Assert.True(main.Visible)
        main.Close()
    End Sub
End Class
