' Stand-in for System.Speech.Synthesis, which Mono does not have. Only the members the game calls.
' The voices are the ones `espeak-ng --voices` lists; Speak runs espeak-ng with the selected
' voice, rate and volume on the default audio device.
Namespace System.Speech.Synthesis

    Public Class VoiceInfo
        Public ReadOnly Property Culture As CultureInfo
        Public ReadOnly Property Name As String
        Friend ReadOnly Property Language As String

        Friend Sub New(language As String, name As String, culture As CultureInfo)
            Me.Language = language
            Me.Name = name
            Me.Culture = culture
        End Sub
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo

        Friend Sub New(info As VoiceInfo)
            VoiceInfo = info
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        Const Espeak As String = "espeak-ng"
        Private selected As VoiceInfo

        ''' <summary>-10 (slowest) to 10 (fastest); 0 is espeak-ng's own 175 words a minute.</summary>
        Public Property Rate As Integer
        ''' <summary>0 to 100, handed to espeak-ng as its amplitude.</summary>
        Public Property Volume As Integer = 100

        ''' <summary>
        ''' Asked of espeak-ng once a process: the game makes a synthesizer, and selects its voice, for
        ''' every message it speaks.
        ''' </summary>
        Private Shared ReadOnly Installed As New Lazy(Of ReadOnlyCollection(Of InstalledVoice))(AddressOf ListVoices)

        Public Function GetInstalledVoices() As ReadOnlyCollection(Of InstalledVoice)
            Return Installed.Value
        End Function

        Private Shared Function ListVoices() As ReadOnlyCollection(Of InstalledVoice)
            Dim voices As New List(Of InstalledVoice)
            Dim lines = Run("--voices", True).Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Columns: Pty Language Age/Gender VoiceName File [Other Languages]; the first line is the header.
            For i = 1 To lines.Length - 1
                Dim cols = lines(i).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If cols.Length < 5 Then Continue For
                Dim culture As CultureInfo
                Try
                    culture = New CultureInfo(cols(1))
                Catch ex As CultureNotFoundException
                    Continue For
                End Try
                voices.Add(New InstalledVoice(New VoiceInfo(cols(1), cols(3), culture)))
            Next
            Return voices.AsReadOnly()
        End Function

        Public Sub SelectVoice(name As String)
            For Each v In GetInstalledVoices()
                If v.VoiceInfo.Name = name Then
                    selected = v.VoiceInfo
                    Return
                End If
            Next
            Throw New ArgumentException("Cannot set voice. No matching voice is installed or the voice was disabled.", "name")
        End Sub

        Public Sub SetOutputToDefaultAudioDevice()
            ' espeak-ng plays on the default audio device unless told otherwise.
        End Sub

        Public Sub Speak(textToSpeak As String)
            Run(Arguments(textToSpeak), True)
        End Sub

        Public Sub SpeakAsync(textToSpeak As String)
            Run(Arguments(textToSpeak), False)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function Arguments(text As String) As String
            Dim args = String.Format(CultureInfo.InvariantCulture, "-s {0} -a {1}", 175 + 15 * Math.Max(-10, Math.Min(10, Rate)), Math.Max(0, Math.Min(100, Volume)))
            If selected IsNot Nothing Then args &= " -v " & selected.Language
            Return args & " """ & text.Replace("""", "'") & """"
        End Function

        Private Shared Function Run(args As String, wait As Boolean) As String
            Dim psi As New ProcessStartInfo(Espeak, args) With {.UseShellExecute = False, .RedirectStandardOutput = wait, .RedirectStandardError = wait}
            Using p = Process.Start(psi)
                If Not wait Then Return ""
                Dim output = p.StandardOutput.ReadToEnd()
                p.StandardError.ReadToEnd()
                p.WaitForExit()
                Return output
            End Using
        End Function
    End Class

End Namespace
