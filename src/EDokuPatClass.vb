''' <summary>
''' Parsed patient row with twelve required and four optional text fields, plus a numeric category.
''' </summary>
Public Class EDokuPatClass
    Public Nummer As String = ""
    Public Nachname As String = ""
    Public Vorname As String = ""
    Public Adresse As String = ""
    ''' <summary>
    ''' -1 marks a category left blank in the source row, so it stays distinct from a parsed 0.
    ''' </summary>
    Public Kategorie As Integer = -1
    Public Verletzungsmuster As String = ""
    Public TransportZiel As String = ""
    Public TransportArt As String = ""
    Public Verbleib As String = ""
    Public Einheit As String = ""
    Public Abschnitt As String = ""
    Public Bemerkung As String = ""
    Public ZeitEingang As String = ""
    Public ZeitAusgang As String = ""
    Public Geschlecht As String = ""
    Public Telefon As String = ""
End Class
