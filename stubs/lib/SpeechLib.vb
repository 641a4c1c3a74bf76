' Stand-in for SAPI's COM speech library (SpeechLib), which does not exist on this machine.
' SpVoice.Speak writes the text it would speak, without its markup, to the console.
Namespace SpeechLib
    Public Enum SpeechVoiceSpeakFlags
        SVSFDefault = 0
        SVSFlagsAsync = 1
    End Enum

    Public Class SpVoice
        Public Function Speak(Text As String, Optional Flags As SpeechVoiceSpeakFlags = SpeechVoiceSpeakFlags.SVSFDefault) As Integer
            Console.WriteLine("SpVoice: " & System.Text.RegularExpressions.Regex.Replace(Text, "<[^>]*>", ""))
            Return 0
        End Function
    End Class
End Namespace
