''' <summary>
''' Keeps one record as flat fields plus fixed-size string arrays whose entries are
''' Delimiter2-separated rows, which EDokuExportClass later parses into typed lists. Messages are
''' added through MeldungNeu, marked deleted through MeldungLoeschen by prefixing "-", and located
''' through the default Item property; all three match a row by how it ends.
''' </summary>
Public Class EDokuClass

    Public Aktiv As Integer = 0
    Public EID As String = "" ' UNIQUE ID
    Public EinsatzNr As String = ""
    Public LstReferenz As String = ""
    Public StichwortText As String = ""
    Public StichwortID As String = ""
    Public Strasse As String = ""
    Public Hausnummer As String = ""
    Public Ort As String = ""
    Public Text As String = ""
    Public ZielN As Double = 0.0
    Public ZielE As Double = 0.0
    Public ZielPrecision As Integer = 0
    ''' <summary>
    ''' Seven slots, 0 to 6; slot 0 supplies the fallback section name for vehicles without a
    ''' section during export.
    ''' </summary>
    Public Abschnitte(0 To 6) As String
    ''' <summary>
    ''' Message rows; when only MeldungNeu adds them they fill from index 0 without gaps, so Item
    ''' can stop at the first empty slot.
    ''' </summary>
    Public Meldungen(0 To 2000) As String
    Public Einheiten(0 To 250) As String
    Public Personal(0 To 300) As String
    Public Patienten(0 To 250) As String
    Public Material(0 To 100) As String
    Public ZeitBeginn As DateTime
    Public ZeitEnde As DateTime
    Public Lage As String = ""
    Public Massnahmen As String = ""
    Public Kostenpflichtig As Integer = 0
    Public AdrGeschaedigter As String = ""
    Public AdrEigentuemer As String = ""
    Public AdrKostentraeger As String = ""
    Public KfzKostentraeger As String = ""
    Public Entfernung As String = ""
    Public Alarmschleifen As String = ""
    Public IsTELEinsatz As Integer = 0
    Public IsTELSubEinsatz As Integer = 0
    Public TELSubPrio As String = ""
    Public TELeinsaetze As String = ""
    Public SoSiFahrt As Integer = 0
    Public Wetter As String = ""
    Public MeldenderName As String = ""
    Public MeldenderTelefon As String = ""
    Public GruppePRI As String = ""
    Public GruppenRW As String = ""
    Public GruppenRO As String = ""

    'Zugriffe:
    Public WriteOnly Property MeldungNeu As String
        Set(value As String)
            ' Rows before the first empty slot are checked for a duplicate ending, and the first
            ' empty slot receives the value; if all 2001 slots are taken, the value is not stored.
            For i As Integer = 0 To UBound(Meldungen)
                If Not Meldungen(i) Is Nothing AndAlso Not Meldungen(i) = "" Then
                    If Meldungen(i).EndsWith(value) Then
                        Return
                    End If
                Else
                    Meldungen(i) = value
                    Return
                End If
            Next
        End Set
    End Property

    Public WriteOnly Property MeldungLoeschen As String
        Set(value As String)
            ' Unlike Item, empty slots are skipped instead of ending the search; a row ending in
            ' "abc" becomes "-" plus the row, and a second call finds the "-" and leaves it
            ' unchanged.
            For i As Integer = 0 To UBound(Meldungen)
                If Not Meldungen(i) Is Nothing AndAlso Not Meldungen(i) = "" Then
                    If Meldungen(i).EndsWith(value) Then
                        If Meldungen(i).StartsWith("-") Then   ' Bereits gelöscht
                            Exit For
                        Else
                            Meldungen(i) = "-" & Meldungen(i)
                            Return
                        End If
                    End If
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Gives the index of the first row ending with T, or -1 when none matches before the first
    ''' empty slot.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal T As String) As Integer
        Get
            For i As Integer = 0 To UBound(Meldungen)
                If Meldungen(i) Is Nothing OrElse Meldungen(i) = "" Then
                    Exit For
                Else
                    If Meldungen(i).EndsWith(T) Then Return i
                End If
            Next
            Return -1
        End Get
    End Property

End Class
