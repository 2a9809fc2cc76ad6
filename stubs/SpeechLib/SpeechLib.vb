' Stand-in for Windows' SAPI 5 SpeechLib interop, which these machines lack. It holds only what
' JalvaRel calls and hands the speaking to Debian's espeak-ng, on the default sound output.
Imports System.IO

Public Enum SpeechVoiceSpeakFlags
    SVSFlagsAsync = 1
    SVSFPurgeBeforeSpeak = 2
End Enum

Public Interface ISpeechObjectToken
    Function GetDescription() As String
End Interface

Public Interface SpVoice
    Property Rate As Integer
    Property Voice As ISpeechObjectToken
    Function GetVoices(ByVal RequiredAttributes As String, ByVal OptionalAttributes As String) As IList(Of ISpeechObjectToken)
    Sub Speak(ByVal Text As String, ByVal Flags As SpeechVoiceSpeakFlags)
End Interface

Public Class SpVoiceClass
    Implements SpVoice

    ' SAPI's rate: -10 to 10, 0 being normal speed.
    Public Property Rate As Integer Implements SpVoice.Rate
    Public Property Voice As ISpeechObjectToken Implements SpVoice.Voice
    ' The speech under way, with what is queued behind it.
    Private speech As Task = Task.FromResult(0)
    Private purges As Integer
    Private espeak As Process

    ' The voices that espeak-ng lists, in its order; the attributes are not filtered on.
    Public Function GetVoices(ByVal RequiredAttributes As String, ByVal OptionalAttributes As String) As IList(Of ISpeechObjectToken) Implements SpVoice.GetVoices
        Dim voices As New List(Of ISpeechObjectToken)
        Dim lines() As String = Start("--voices", False).StandardOutput.ReadToEnd.Split(Chr(10))
        For i As Integer = 1 To lines.Length - 1
            Dim fields() As String = lines(i).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length > 3 Then voices.Add(New EspeakVoice With {.Language = fields(1), .Name = fields(3)})
        Next
        Return voices
    End Function

    Public Sub Speak(ByVal Text As String, ByVal Flags As SpeechVoiceSpeakFlags) Implements SpVoice.Speak
        SyncLock Me
            If (Flags And SpeechVoiceSpeakFlags.SVSFPurgeBeforeSpeak) <> 0 Then
                purges += 1
                If espeak IsNot Nothing AndAlso Not espeak.HasExited Then espeak.Kill()
            End If
        End SyncLock
        If Text = "" Then Return

        ' espeak-ng's normal speed is 175 words a minute; SAPI's rate 10 is three times normal.
        Dim args As String = "-s " & CInt(175 * 3 ^ (Rate / 10))
        If Voice IsNot Nothing Then args &= " -v " & DirectCast(Voice, EspeakVoice).Language
        Dim purge As Integer = purges
        speech = speech.ContinueWith(Sub() Say(args, Text, purge))
        If (Flags And SpeechVoiceSpeakFlags.SVSFlagsAsync) = 0 Then speech.Wait()
    End Sub

    Private Sub Say(ByVal args As String, ByVal text As String, ByVal purge As Integer)
        Dim p As Process
        SyncLock Me
            If purge <> purges Then Return
            p = Start(args, True)
            espeak = p
        End SyncLock
        Try
            p.StandardInput.Write(text)
            p.StandardInput.Close()
        Catch ex As IOException
            ' Purged before espeak-ng had read it all.
        End Try
        p.WaitForExit()
    End Sub

    Private Shared Function Start(ByVal args As String, ByVal input As Boolean) As Process
        Return Process.Start(New ProcessStartInfo("espeak-ng", args) With {.UseShellExecute = False, .RedirectStandardInput = input, .RedirectStandardOutput = Not input})
    End Function

    Private Class EspeakVoice
        Implements ISpeechObjectToken
        Public Language As String
        Public Name As String

        ' espeak-ng writes the spaces of a voice's name as underscores.
        Public Function GetDescription() As String Implements ISpeechObjectToken.GetDescription
            Return Name.Replace("_", " ").Trim
        End Function
    End Class
End Class
