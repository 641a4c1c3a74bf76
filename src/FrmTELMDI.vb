' Gives the form a public speech synthesizer and timer.
Imports System.Speech.Synthesis
Imports System.Threading
Partial Public Class FrmTELMDI
    Public synth As New SpeechSynthesizer
    ''' <summary>
    ''' WithEvents lets form methods handle this timer's events.
    ''' </summary>
    Public WithEvents swtTTSMeld As New Timers.Timer
End Class
