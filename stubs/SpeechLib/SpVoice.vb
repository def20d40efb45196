' Stand-in for the Windows speech engine (the SAPI voice of SpeechLib), which this machine lacks.
' It "speaks" by writing each sentence as one line to standard output. The root namespace is the
' project's name, SpeechLib.

''' <summary>The voice that Talker speaks through, with only the members that Talker calls.</summary>
Public Class SpVoice
    ''' <summary>Speaking rate, -10 to 10 with 0 as normal. Kept, but a written line has no speed.</summary>
    Public Property Rate As Integer

    ''' <summary>Speaks the text and returns when done, as SAPI's default flags do.</summary>
    Public Sub Speak(ByVal text As String)
        Console.WriteLine(text)
    End Sub
End Class
