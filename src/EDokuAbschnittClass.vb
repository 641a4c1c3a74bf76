''' <summary>
''' Record for one Abschnitt, filled by EDokuExportClass from a delimited string.
''' </summary>
Public Class EDokuAbschnittClass
    Public Nummer As Integer = 0
    Public Name As String = ""
    Public Beschreibung As String = ""
    Public Leiter As String = ""
    Public Funk As String = ""
End Class
