' Holds the form's shared state: two TCP clients whose events the form can handle, timestamps,
' text buffers, a collection with a last-count field, and a speech voice, plus the constructor and
' Dispose.
Imports System.Web.Script.Serialization
Imports SpeechLib

Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    Public WithEvents cl As New TCPClientAHK
    Public WithEvents cl2 As New TCPClientAHK
    ''' <summary>
    ''' Both connection-start times begin at a fixed early date, converted from the string when the
    ''' form is built.
    ''' </summary>
    Dim cl1ConnectionStart As DateTime = "01.01.2000 00:00:00"
    Dim cl2ConnectionStart As DateTime = "01.01.2000 00:00:00"
    Dim clLastConnTime As DateTime = Now()
    Dim TempMeldText As String = ""
    Dim RecDataOffen As String = ""
    Dim ZuSenden As New Collection
    Dim ZuSendenCountlast As Integer = 0
    Dim TSMeldungRefresh As DateTime = Now()
    Dim TSMeldungSound As DateTime = Now()
    Public tts As SpeechLib.SpVoice = New SpeechLib.SpVoice

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

End Class
