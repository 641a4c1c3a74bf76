''' <summary>
''' Parsed message row; Geloescht is True when the source row began with the "-" deletion mark.
''' </summary>
Public Class EDokuMeldungClass
    Public ZeitStempel As String = ""
    Public Typ As String = ""
    Public Abschnitt As String = ""
    Public Sender As String = ""
    Public Empfaenger As String = ""
    Public Text As String = ""
    Public Geloescht As Boolean = False
    Public ErfasserID As String = ""
End Class
