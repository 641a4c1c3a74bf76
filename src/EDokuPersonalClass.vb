''' <summary>
''' Parsed personnel row; VA holds a number and ImEinsatz is set to 1 on export.
''' </summary>
Public Class EDokuPersonalClass
    Public Name As String = ""
    Public Einheit As String = ""
    Public Funktion As String = ""
    Public Bemerkung As String = ""
    Public PAmin As String = ""
    Public VA As Integer = 0
    Public ImEinsatz As Integer = 0
End Class
