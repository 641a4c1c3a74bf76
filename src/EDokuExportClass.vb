''' <summary>
''' Turns an EDokuClass into an export copy whose array rows are parsed into typed lists. The
''' constructor first copies the scalar fields one to one, then splits each non-blank row of
''' Personal, Einheiten, Abschnitte, Meldungen, Patienten and Material on Delimiter2 and maps the
''' fields by position. Rows with too few fields are skipped rather than partly filled. Vehicle
''' times are converted with XDate and kept only when their year is after 2001; otherwise the text
''' is emptied and the DateTime reset.
''' </summary>
Public Class EDokuExportClass

    ''' <summary>
    ''' Expects E to be set; the arrays of E are only read, and every list entry here is a newly
    ''' created object.
    ''' </summary>
    Public Sub New(E As EDokuClass)

        Me.Aktiv = E.Aktiv
        Me.EID = E.EID
        Me.EinsatzNr = E.EinsatzNr
        Me.LstReferenz = E.LstReferenz
        Me.StichwortText = E.StichwortText
        Me.StichwortID = E.StichwortID
        Me.Strasse = E.Strasse
        Me.Hausnummer = E.Hausnummer
        Me.Ort = E.Ort
        Me.Text = E.Text
        Me.ZielE = E.ZielE
        Me.ZielN = E.ZielN
        Me.ZielPrecision = E.ZielPrecision
        ' IsNothing on a DateTime value is always False, so both times are copied unconditionally;
        ' an unset source time arrives as 01.01.0001.
        If Not IsNothing(E.ZeitBeginn) Then Me.ZeitBeginn = E.ZeitBeginn
        If Not IsNothing(E.ZeitEnde) Then Me.ZeitEnde = E.ZeitEnde
        Me.Lage = E.Lage
        Me.Massnahmen = E.Massnahmen
        Me.Kostenpflichtig = E.Kostenpflichtig
        Me.AdrGeschaedigter = E.AdrGeschaedigter
        Me.AdrEigentuemer = E.AdrEigentuemer
        Me.AdrKostentraeger = E.AdrKostentraeger
        Me.KfzKostentraeger = E.KfzKostentraeger
        Me.Entfernung = E.Entfernung
        Me.Alarmschleifen = E.Alarmschleifen
        Me.IsTELEinsatz = E.IsTELEinsatz
        Me.IsTELSubEinsatz = E.IsTELSubEinsatz
        Me.TELSubPrio = E.TELSubPrio
        Me.TELeinsaetze = E.TELeinsaetze
        Me.SoSiFahrt = E.SoSiFahrt
        Me.Wetter = E.Wetter
        Me.MeldenderName = E.MeldenderName
        Me.MeldenderTelefon = E.MeldenderTelefon
        Me.GruppePRI = E.GruppePRI
        Me.GruppenRW = E.GruppenRW
        Me.GruppenRO = E.GruppenRO

        ' Personal rows need at least six fields, i.e. UBound above 4; a five-field row has UBound
        ' 4 and is skipped entirely, while fields 0 to 5 are mapped by position.
        For i As Integer = LBound(E.Personal) To UBound(E.Personal)
            If Not E.Personal(i) Is Nothing AndAlso E.Personal(i).Trim <> "" Then
                Dim T As String() = E.Personal(i).Split(Delimiter2)
                If UBound(T) > 4 Then
                    Dim P As New EDokuPersonalClass
                    P.Name = T(0)
                    P.Einheit = T(1)
                    P.Funktion = T(2)
                    P.PAmin = T(3)
                    ' Val reads the leading number and gives 0 for text such as "ab"; CInt then
                    ' rounds, so "2.6" becomes 3.
                    P.VA = CInt(Val(T(4)))
                    P.Bemerkung = T(5)
                    ' Set to 1 for every exported person; no field of the row is read for it.
                    P.ImEinsatz = 1
                    Me.Personal.Add(P)
                End If
            End If
        Next i

        ' Vehicle rows also need six fields; later fields are read only where the row is long
        ' enough, so shorter rows still export with empty times.
        For i As Integer = LBound(E.Einheiten) To UBound(E.Einheiten)
            If Not E.Einheiten(i) Is Nothing AndAlso E.Einheiten(i).Trim <> "" Then
                Dim T As String() = E.Einheiten(i).Split(Delimiter2)
                If UBound(T) > 4 Then
                    Dim F As New EDokuFahrzeugClass
                    F.Name = T(0)
                    F.Staerke = T(1)
                    F.Abschnitt = T(2)
                    F.FMS = T(3)
                    F.Info = T(4)
                    F.Km = T(5)
                    F.ImEinsatz = 1

                    ' An empty section falls back to section 0, written as "0: " followed by what
                    ' GetElem returns for element 0 of Abschnitte(0).
                    If F.Abschnitt = "" Then
                        F.Abschnitt = "0: " & GetElem(E.Abschnitte(0), 0, CStr(Delimiter2))
                    End If

                    ' Fields 6 to 9 are read only when ten or more fields exist, and fields 10 to
                    ' 13 only inside this block; AGT and S6 below are checked regardless. If the
                    ' block is skipped, the DateTime fields keep their 01.01.2000 defaults and the
                    ' Zeit texts stay empty.
                    If UBound(T) > 8 Then
                        F.DateTimeS3 = XDate(T(6))
                        F.DateTimeS4 = XDate(T(7))
                        F.DateTimeS1 = XDate(T(8))
                        F.DateTimeS2 = XDate(T(9))
                        ' Only years after 2001 count as set: such a time is shown as dd.MM.yy
                        ' HH:mm:ss, e.g. 05.03.24 14:07:09; anything up to 2001, including the
                        ' 01.01.2000 default and 2001 itself, clears the text and sets the
                        ' DateTime to Nothing, which is 01.01.0001.
                        If F.DateTimeS3.Year > 2001 Then
                            F.ZeitS3 = F.DateTimeS3.ToString("dd.MM.yy HH:mm:ss")
                        Else
                            F.ZeitS3 = ""
                            F.DateTimeS3 = Nothing
                        End If
                        If F.DateTimeS4.Year > 2001 Then
                            F.ZeitS4 = F.DateTimeS4.ToString("dd.MM.yy HH:mm:ss")
                        Else
                            F.ZeitS4 = ""
                            F.DateTimeS4 = Nothing
                        End If
                        If F.DateTimeS1.Year > 2001 Then
                            F.ZeitS1 = F.DateTimeS1.ToString("dd.MM.yy HH:mm:ss")
                        Else
                            F.ZeitS1 = ""
                            F.DateTimeS1 = Nothing
                        End If
                        If F.DateTimeS2.Year > 2001 Then
                            F.ZeitS2 = F.DateTimeS2.ToString("dd.MM.yy HH:mm:ss")
                        Else
                            F.ZeitS2 = ""
                            F.DateTimeS2 = Nothing
                        End If

                        ' Each further field has its own length check: a row with 11 fields
                        ' (UBound 10) fills S7, while S8, Zugeteilt and Uebermittelt fall to their
                        ' else branches and are cleared.
                        If UBound(T) > 9 Then
                            F.DateTimeS7 = XDate(T(10))
                            If F.DateTimeS7.Year > 2001 Then
                                F.ZeitS7 = F.DateTimeS7.ToString("dd.MM.yy HH:mm:ss")
                            Else
                                F.ZeitS7 = ""
                                F.DateTimeS7 = Nothing
                            End If
                        Else
                            F.ZeitS7 = ""
                            F.DateTimeS7 = Nothing
                        End If

                        If UBound(T) > 10 Then
                            F.DateTimeS8 = XDate(T(11))
                            If F.DateTimeS8.Year > 2001 Then
                                F.ZeitS8 = F.DateTimeS8.ToString("dd.MM.yy HH:mm:ss")
                            Else
                                F.ZeitS8 = ""
                                F.DateTimeS8 = Nothing
                            End If
                        Else
                            F.ZeitS8 = ""
                            F.DateTimeS8 = Nothing
                        End If

                        If UBound(T) > 11 Then
                            F.DateTimeZugeteilt = XDate(T(12))
                            If F.DateTimeZugeteilt.Year > 2001 Then
                                F.ZeitZu = F.DateTimeZugeteilt.ToString("dd.MM.yy HH:mm:ss")
                            Else
                                F.ZeitZu = ""
                                F.DateTimeZugeteilt = Nothing
                            End If
                        Else
                            F.ZeitZu = ""
                            F.DateTimeZugeteilt = Nothing
                        End If


                        If UBound(T) > 12 Then
                            F.DateTimeUebermittelt = XDate(T(13))
                            If F.DateTimeUebermittelt.Year > 2001 Then
                                F.ZeitUe = F.DateTimeUebermittelt.ToString("dd.MM.yy HH:mm:ss")
                            Else
                                F.ZeitUe = ""
                                F.DateTimeUebermittelt = Nothing
                            End If
                        Else
                            F.ZeitUe = ""
                            F.DateTimeUebermittelt = Nothing
                        End If

                    End If
                    ' AGT sits at index 14 and S6 at 15, so a row must carry the eight time fields
                    ' 6 to 13, empty or not, before these are reached.
                    If UBound(T) > 13 Then
                        F.AGT = T(14)
                    Else
                        F.AGT = ""
                    End If

                    If UBound(T) > 14 Then
                        F.DateTimeS6 = XDate(T(15))
                        If F.DateTimeS6.Year > 2001 Then
                            F.ZeitS6 = F.DateTimeS6.ToString("dd.MM.yy HH:mm:ss")
                        Else
                            F.ZeitS6 = ""
                            F.DateTimeS6 = Nothing
                        End If
                    Else
                        F.ZeitS6 = ""
                        F.DateTimeS6 = Nothing
                    End If

                    Me.Einheiten.Add(F)
                End If
            End If
        Next i

        ' Every non-blank section slot is exported with its array index as Nummer, so gaps
        ' persist: filled slots 0 and 3 give Nummer 0 and 3.
        For i As Integer = LBound(E.Abschnitte) To UBound(E.Abschnitte)
            If Not E.Abschnitte(i) Is Nothing AndAlso E.Abschnitte(i).Trim <> "" Then
                Dim A As New EDokuAbschnittClass
                A.Nummer = i
                A.Name = GetElem(E.Abschnitte(i), 0, CStr(Delimiter2))
                A.Beschreibung = GetElem(E.Abschnitte(i), 1, CStr(Delimiter2))
                A.Leiter = GetElem(E.Abschnitte(i), 2, CStr(Delimiter2))
                A.Funk = GetElem(E.Abschnitte(i), 3, CStr(Delimiter2))
                Me.Abschnitte.Add(A)
            End If
        Next i

        ' Message rows must pass UBound above 4 to be parsed; field 1 holds the author ID and
        ' fields 2 to 6 type, section, sender, receiver and text.
        For i As Integer = LBound(E.Meldungen) To UBound(E.Meldungen)
            If Not E.Meldungen(i) Is Nothing AndAlso E.Meldungen(i).Trim <> "" Then
                Dim M As New EDokuMeldungClass
                Dim T As String() = E.Meldungen(i).Split(Delimiter2)
                If UBound(T) > 4 Then
                    ' A leading "-" is the mark MeldungLoeschen adds; it is stripped so
                    ' ZeitStempel holds the plain first field and Geloescht carries the flag
                    ' instead.
                    If T(0).StartsWith("-") Then
                        M.Geloescht = True
                        T(0) = T(0).Substring(1)
                    Else
                        M.Geloescht = False
                    End If
                    M.ZeitStempel = T(0)
                    M.Typ = T(2)
                    M.Abschnitt = T(3)
                    M.Sender = T(4)
                    M.Empfaenger = T(5)
                    M.Text = T(6)
                    M.ErfasserID = T(1)

                    Me.Meldungen.Add(M)
                End If
            End If
        Next i

        ' Patient rows need twelve fields (UBound above 10); fields 12 to 15 are taken only
        ' together, when UBound exceeds 14, and otherwise stay empty.
        For i As Integer = LBound(E.Patienten) To UBound(E.Patienten)
            If Not E.Patienten(i) Is Nothing AndAlso E.Patienten(i).Trim <> "" Then
                Dim PA As New EDokuPatClass
                Dim T As String() = E.Patienten(i).Split(Delimiter2)
                If UBound(T) > 10 Then
                    PA.Nummer = T(0)
                    PA.Nachname = T(1)
                    PA.Vorname = T(2)
                    PA.Adresse = T(3)
                    ' A blank category keeps the default -1 instead of becoming 0 through Val.
                    If T(4).Trim <> "" Then
                        PA.Kategorie = CInt(Val(T(4)))
                    End If
                    PA.Verletzungsmuster = T(5)
                    PA.TransportZiel = T(6)
                    PA.TransportArt = T(7)
                    PA.Verbleib = T(8)
                    PA.Einheit = T(9)
                    PA.Abschnitt = T(10)
                    PA.Bemerkung = T(11)
                    If UBound(T) > 14 Then
                        PA.ZeitEingang = T(12)
                        PA.ZeitAusgang = T(13)
                        PA.Geschlecht = T(14)
                        PA.Telefon = T(15)
                    End If
                    Me.Patienten.Add(PA)
                End If
            End If
        Next i

        ' Material rows need three fields: UBound above 1 guarantees indices 0 to 2.
        For i As Integer = LBound(E.Material) To UBound(E.Material)
            If Not E.Material(i) Is Nothing AndAlso E.Material(i).Trim <> "" Then
                Dim PA As New EDokuMaterialClass
                Dim T As String() = E.Material(i).Split(Delimiter2)
                If UBound(T) > 1 Then
                    PA.Name = T(0)
                    PA.Anzahl = T(1)
                    PA.Bemerkung = T(2)
                    Me.Material.Add(PA)
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Scalar fields mirror those of EDokuClass one to one and are filled at the top of the
    ''' constructor.
    ''' </summary>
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
    ''' <summary>
    ''' Typed lists replace the fixed arrays of EDokuClass and hold only rows that passed the
    ''' field-count checks, in the order of their source slots.
    ''' </summary>
    Public Abschnitte As New List(Of EDokuAbschnittClass)
    Public Meldungen As New List(Of EDokuMeldungClass)
    Public Einheiten As New List(Of EDokuFahrzeugClass)
    Public Personal As New List(Of EDokuPersonalClass)
    Public Patienten As New List(Of EDokuPatClass)
    Public Material As New List(Of EDokuMaterialClass)

End Class
