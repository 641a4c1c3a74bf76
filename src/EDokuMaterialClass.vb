''' <summary>
''' Material row filled from three Delimiter2 fields; Anzahl stays text and is not parsed.
''' </summary>
Public Class EDokuMaterialClass
    Public Name As String = ""
    Public Anzahl As String = ""
    Public Bemerkung As String = ""
End Class
