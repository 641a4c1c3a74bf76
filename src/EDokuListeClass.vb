''' <summary>
''' Summary row for a record list, holding basic identifying fields and an access level that is
''' turned into display text.
''' </summary>
Public Class EDokuListeClass
    Public EID As String = ""
    Public EinsatzNr As String = ""
    Public StichwortText As String = ""
    Public Strasse As String = ""
    Public Hausnummer As String = ""
    Public Ort As String = ""
    Public Text As String = ""
    Public ZeitBeginn As DateTime
    Public ZeitEnde As DateTime
    Public Berechtigung As Integer = 0
    Public GrPRI As String = ""

    ''' <summary>
    ''' Maps 1 to "NUR LESEN" and 2 to "SCHREIBEN"; any other value, including the default 0, gives
    ''' an empty string.
    ''' </summary>
    Public ReadOnly Property BerechtigungText As String
        Get
            If Berechtigung = 1 Then
                Return "NUR LESEN"
            ElseIf Berechtigung = 2 Then
                Return "SCHREIBEN"
            Else
                Return ""
            End If
        End Get
    End Property
End Class
