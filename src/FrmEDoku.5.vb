' Applies incoming delimited update records to the records kept in EinsatzColl, and builds and
' sends outgoing update records for the current record EDAkt. Each record has six
' Delimiter-separated fields: EID, date string, EigeneID of the sender, numeric type code, action
' and text. SendeUpdate builds lines in this layout and ProcDataAlle reads them. Lines with type
' codes 10 to 89 or 101 to 199 are also kept in ZuSenden, which ZuSendenWrite saves to
' OutQueue.mitaro and ZuSendenLoad reads back at a later start. The remaining routines fill combo
' boxes from text files and from function lists held in settings.
Imports System.Globalization

Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes one received line T and applies it to the record whose EID is in field 0: an existing
    ''' entry of EinsatzColl is reused, otherwise a new EDokuClass is created with that EID. Field 3
    ''' selects which property receives field 5. The type codes are distinct, so at most one branch
    ''' matches. The record is then stored back under its EID.
    ''' </summary>
    Sub ProcDataAlle(ByVal T As String)
        Dim ReceivedData() As String = T.Split(Delimiter)
        Dim EDTemp As EDokuClass
        Dim EID As String

        ' UBound of 5 or more means at least six fields, so field 5 can be indexed safely; a line
        ' with fewer fields is ignored completely.
        If UBound(ReceivedData) >= 5 Then
            EID = ReceivedData(0)
            EDTemp = New EDokuClass
            If EinsatzColl.Contains(EID) Then
                EDTemp = EinsatzColl(EID)
            Else
                EDTemp.EID = EID
            End If

            ' Val reads the leading number and gives 0 for text that does not start with a digit,
            ' so an unreadable type field matches no branch. After each plain field change,
            ' UpdateTimestamp is called with the EID and edChangedEinsColl.
            If Val(ReceivedData(3)) = 10 Then
                EDTemp.EinsatzNr = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 11 Then
                EDTemp.Ort = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 12 Then
                EDTemp.Strasse = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 13 Then
                EDTemp.Hausnummer = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 14 Then
                EDTemp.Text = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 15 Then
                EDTemp.StichwortText = ReceivedData(5)
                ' A keyword arriving as "Brand*B2" is split into StichwortText "Brand" and
                ' StichwortID "B2"; without an asterisk the ID is set to an empty string. Only the
                ' first two pieces are used.
                If EDTemp.StichwortText.Contains("*") Then
                    Dim strarr() As String = Split(EDTemp.StichwortText, "*")
                    EDTemp.StichwortID = strarr(1)
                    EDTemp.StichwortText = strarr(0)
                Else
                    EDTemp.StichwortID = ""
                End If
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 16 Then
                Try
                    ' The de-DE culture reads the "dd.MM.yy HH:mm:ss" text that SendeUpdate
                    ' produces with day before month. If parsing fails, the exception is swallowed
                    ' and neither the time nor the timestamp changes.
                    EDTemp.ZeitBeginn = DateTime.Parse(ReceivedData(5), New CultureInfo("de-DE"))
                    UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
                Catch ex As Exception

                End Try
            End If
            If Val(ReceivedData(3)) = 17 Then
                Try
                    EDTemp.ZeitEnde = DateTime.Parse(ReceivedData(5), New CultureInfo("de-DE"))
                    UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
                Catch ex As Exception

                End Try
            End If
            ' Type 18 text is north, east and precision joined by Delimiter2, with coordinates
            ' sent as whole numbers scaled by one million; for example "48137154" becomes
            ' 48.137154. The fields are set only for exactly three parts, but the timestamp is
            ' updated whenever Delimiter2 is present.
            If Val(ReceivedData(3)) = 18 And ReceivedData(5).Contains(Delimiter2) Then
                Dim TextArr() As String
                TextArr = ReceivedData(5).Split(Delimiter2)
                If UBound(TextArr) = 2 Then
                    EDTemp.ZielN = Val(TextArr(0)) / 1000000
                    EDTemp.ZielE = Val(TextArr(1)) / 1000000
                    EDTemp.ZielPrecision = Val(TextArr(2))
                End If
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 19 Then
                EDTemp.Kostenpflichtig = Val(ReceivedData(5))
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 20 Then
                EDTemp.Lage = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 21 Then
                EDTemp.Massnahmen = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 22 Then
                EDTemp.AdrEigentuemer = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 23 Then
                EDTemp.AdrGeschaedigter = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 24 Then
                EDTemp.AdrKostentraeger = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 25 Then
                EDTemp.Entfernung = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 26 Then
                EDTemp.KfzKostentraeger = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 27 Then
                EDTemp.Alarmschleifen = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            ' Type 28 needs exactly two Delimiter2 parts: the numeric flag, then the TELeinsaetze
            ' text, trimmed.
            If Val(ReceivedData(3)) = 28 And ReceivedData(5).Contains(Delimiter2) Then

                Dim TextArr() As String
                TextArr = ReceivedData(5).Split(Delimiter2)
                If UBound(TextArr) = 1 Then
                    EDTemp.IsTELEinsatz = Val(TextArr(0))
                    EDTemp.TELeinsaetze = TextArr(1).Trim
                End If

            End If

            ' Type 29 also sets edChangedTELeliste to 1, in addition to the record timestamp,
            ' whenever the text contains Delimiter2.
            If Val(ReceivedData(3)) = 29 And ReceivedData(5).Contains(Delimiter2) Then
                Dim TextArr() As String
                TextArr = ReceivedData(5).Split(Delimiter2)
                If UBound(TextArr) = 1 Then
                    EDTemp.IsTELSubEinsatz = Val(TextArr(0))
                    EDTemp.TELSubPrio = TextArr(1).Trim
                End If
                edChangedTELeliste = 1
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If


            ' Types 30 to 35 write Abschnitte indices 0 to 5, which is the type code minus 30.
            If Val(ReceivedData(3)) = 30 Then
                EDTemp.Abschnitte(0) = ReceivedData(5)
            End If
            If Val(ReceivedData(3)) = 31 Then
                EDTemp.Abschnitte(1) = ReceivedData(5)
            End If
            If Val(ReceivedData(3)) = 32 Then
                EDTemp.Abschnitte(2) = ReceivedData(5)
            End If
            If Val(ReceivedData(3)) = 33 Then
                EDTemp.Abschnitte(3) = ReceivedData(5)
            End If
            If Val(ReceivedData(3)) = 34 Then
                EDTemp.Abschnitte(4) = ReceivedData(5)
            End If
            If Val(ReceivedData(3)) = 35 Then
                EDTemp.Abschnitte(5) = ReceivedData(5)
            End If


            ' Types 42, 43, 44 and 46 pass the text, the record and the action field 4 to the
            ' matching helper, which does the actual merge.
            If Val(ReceivedData(3)) = 42 Then

                EinheitenUpdateOther(ReceivedData(5), EDTemp, (ReceivedData(4)))
            End If
            If Val(ReceivedData(3)) = 43 Then
                PersonalUpdateOther(ReceivedData(5), EDTemp, (ReceivedData(4)))
            End If
            If Val(ReceivedData(3)) = 44 Then
                MaterialUpdateOther(ReceivedData(5), EDTemp, (ReceivedData(4)))
            End If
            If Val(ReceivedData(3)) = 46 Then
                PatientenUpdateOther(ReceivedData(5), EDTemp, (ReceivedData(4)))
            End If

            ' Type 51 builds a key from the date, the sender and the text, joined by Delimiter2.
            ' Action "-" hands this key to MeldungLoeschen. Any other action sets MeldungNeu, but
            ' only when the record's default property, queried with the same key, returns a
            ' negative value. Either way the change is flagged through edChangedMeldColl.
            If Val(ReceivedData(3)) = 51 Then
                If ReceivedData(4) = "-" Then
                    EDTemp.MeldungLoeschen = ReceivedData(1) & Delimiter2 & ReceivedData(2) & Delimiter2 & ReceivedData(5)
                Else
                    If EDTemp((ReceivedData(1) & Delimiter2 & ReceivedData(2) & Delimiter2 & ReceivedData(5))) < 0 Then
                        Dim arr() As String = ReceivedData(5).Split(Delimiter2)
                        EDTemp.MeldungNeu = ReceivedData(1) & Delimiter2 & ReceivedData(2) & Delimiter2 & ReceivedData(5)
                    End If
                End If
                UpdateTimestamp(EDTemp.EID, edChangedMeldColl)

            End If
            If Val(ReceivedData(3)) = 101 Then
                EDTemp.SoSiFahrt = Val(ReceivedData(5))
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 102 Then
                EDTemp.Wetter = ReceivedData(5)
                UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
            End If
            If Val(ReceivedData(3)) = 103 Then
                ' Type 103 needs "name<Delimiter2>phone"; parts after the second are ignored, and
                ' text without Delimiter2 changes nothing.
                If ReceivedData(5).Contains(Delimiter2) Then
                    Dim tArr() As String = ReceivedData(5).Split(Delimiter2)
                    EDTemp.MeldenderName = tArr(0).Trim
                    EDTemp.MeldenderTelefon = tArr(1).Trim
                    UpdateTimestamp(EDTemp.EID, edChangedEinsColl)
                End If

            End If
            If Val(ReceivedData(3)) = 104 Then
                EDTemp.LstReferenz = ReceivedData(5)
            End If

            ' When the current record EDAkt is a TEL record whose TELeinsaetze text contains this
            ' EID, edChangedTELeliste is set. Contains is a plain substring test on that text.
            If EDAkt.IsTELEinsatz > 0 Then
                If EDAkt.TELeinsaetze.Contains(EID) Then
                    edChangedTELeliste = 1
                End If
            End If


            ' A keyed VB Collection raises an error when Add gets a key that already exists, so
            ' the old entry is removed before the record is added under the same EID.
            If EinsatzColl.Contains(EID) Then
                EinsatzColl.Remove(EID)
            End If
            EinsatzColl.Add(EDTemp, EID)

        End If
    End Sub

    ''' <summary>
    ''' Sends an already built line. Nothing is sent while EDAkt.Aktiv is 0, except for types 4 and
    ''' 99.
    ''' </summary>
    Sub SendeUpdate(ByVal TStr As String, ByVal Typ As Integer)
        If EDAkt.Aktiv = 0 And (Typ <> 4) And (Typ <> 99) Then Exit Sub

        ' And binds tighter than Or, so the test reads (10 <= Typ < 90) or (101 <= Typ < 200). The
        ' line is its own key in ZuSenden, so queuing an identical line a second time raises an
        ' error, and this overload does not catch it.
        If (Typ >= 10) And (Typ < 90) Or (Typ >= 101) And (Typ < 200) Then
            ZuSenden.Add(TStr, TStr)
        End If


        ' Each of cl and cl2 whose IsConnected is True receives the encrypted line followed by
        ' CRLF, which ends the record.
        If cl.IsConnected = True Then
            cl.SendData(Encrypt(TStr, edServerKey) & vbCrLf)
            Sleep(2)
        End If
        If cl2.IsConnected = True Then
            cl2.SendData(Encrypt(TStr, edServerKey) & vbCrLf)
            Sleep(2)
        End If

    End Sub
    ''' <summary>
    ''' Uses action "+" and the current time in the "dd.MM.yy HH:mm:ss" form that ProcDataAlle
    ''' parses with de-DE.
    ''' </summary>
    Sub SendeUpdate(ByVal Typ As Integer, ByVal Text As String)
        SendeUpdate(Typ, Text, "+", Now.ToString("dd.MM.yy HH:mm:ss"))
    End Sub
    Sub SendeUpdate(ByVal Typ As Integer, ByVal Text As String, ByVal Action As String)
        SendeUpdate(Typ, Text, Action, Now.ToString("dd.MM.yy HH:mm:ss"))
    End Sub

    ''' <summary>
    ''' Builds a record for EDAkt.EID. Delimiter inside the text is replaced by "!" and CRLF by
    ''' DelimiterCR, so the line stays one record with exactly six fields. For example, type 11 with
    ''' text "Musterstadt" gives EID, date, EigeneID, "11", "+" and "Musterstadt" joined by
    ''' Delimiter. EDLastDataSent is set only when at least one connection is open, and any
    ''' exception is reported through StatusInfo instead of being raised.
    ''' </summary>
    Sub SendeUpdate(ByVal Typ As Integer, ByVal Text As String, ByVal Action As String, ByVal DateStr As String)
        Try
            If DateStr = "" Then DateStr = Now.ToString("dd.MM.yy HH:mm:ss")
            If EDAkt.Aktiv = 0 And (Typ <> 4) And (Typ <> 99) Then Exit Sub

            Text = Text.Replace(Delimiter, "!"c)
            Text = Text.Replace(vbCrLf, DelimiterCR)
            Dim TStr As String = EDAkt.EID & Delimiter & DateStr & Delimiter & EigeneID & Delimiter & Typ.ToString() & Delimiter & Action & Delimiter & Text

            If (Typ >= 10) And (Typ < 90) Or (Typ >= 101) And (Typ < 200) Then
                ZuSenden.Add(TStr, TStr)
            End If
            If cl.IsConnected = True Then
                cl.SendData(Encrypt(TStr, edServerKey) & vbCrLf)
                EDLastDataSent = Now
                Sleep(2)
            End If
            If cl2.IsConnected = True Then
                cl2.SendData(Encrypt(TStr, edServerKey) & vbCrLf)
                EDLastDataSent = Now
                Sleep(2)
            End If
            If Typ = 90 Then
                EDLastChatSent = Now
            End If

        Catch ex As Exception
            StatusInfo("SendeUpd: " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the four-argument overload, but for a given EID. Empty Action becomes "+" and an
    ''' empty date becomes the current time. For type 8 the text is sent without replacing Delimiter
    ''' or CRLF.
    ''' </summary>
    Sub SendeUpdate(ByVal EID As String, ByVal Typ As Integer, ByVal Text As String, ByVal Action As String, ByVal DateStr As String)
        Try
            If EDAkt.Aktiv = 0 And (Typ <> 4) And (Typ <> 99) Then Exit Sub

            If Typ <> 8 Then
                Text = Text.Replace(Delimiter, "!"c)
                Text = Text.Replace(vbCrLf, DelimiterCR)
            End If
            If Action = "" Then Action = "+"
            If DateStr = "" Then DateStr = Now.ToString("dd.MM.yy HH:mm:ss")

            Dim TStr As String = EID & Delimiter & DateStr & Delimiter & EigeneID & Delimiter & Typ.ToString() & Delimiter & Action & Delimiter & Text

            If (Typ >= 10) And (Typ < 90) Or (Typ >= 101) And (Typ < 200) Then
                ZuSenden.Add(TStr, TStr)
            End If

            If cl.IsConnected = True Then
                cl.SendData(Encrypt(TStr, edServerKey) & vbCrLf)
                EDLastDataSent = Now
                Sleep(2)
            End If
            If cl2.IsConnected = True Then
                cl2.SendData(Encrypt(TStr, edServerKey) & vbCrLf)
                EDLastDataSent = Now
                Sleep(2)
            End If
            If Typ = 90 Then
                EDLastChatSent = Now
            End If

        Catch ex As Exception
            StatusInfo("SendeUpd: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one property of EDAkt, chosen by type code, through the two-argument overload; this is
    ''' the reverse of the mapping in ProcDataAlle. Type codes not listed send nothing. Type 4 joins
    ''' EDUserName, EDPasswort, ChatUserName and edMaxAlter with Delimiter2; it is one of the two
    ''' types sent while EDAkt.Aktiv is 0, and it is never queued.
    ''' </summary>
    Sub SendeUpdate(ByVal Typ As Integer)
        Select Case Typ
            Case 4
                SendeUpdate(Typ, EDUserName & Delimiter2 & EDPasswort & Delimiter2 & ChatUserName & Delimiter2 & edMaxAlter)
            Case 10
                SendeUpdate(Typ, EDAkt.EinsatzNr)
            Case 11
                SendeUpdate(Typ, EDAkt.Ort)
            Case 12
                SendeUpdate(Typ, EDAkt.Strasse)
            Case 13
                SendeUpdate(Typ, EDAkt.Hausnummer)
            Case 14
                SendeUpdate(Typ, EDAkt.Text)
            Case 15
                SendeUpdate(Typ, EDAkt.StichwortText)
            Case 16
                SendeUpdate(Typ, EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm:ss"))
            Case 17
                SendeUpdate(Typ, EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm:ss"))
            Case 18
                ' CInt rounds the scaled coordinate to the nearest whole number; for example
                ' 48.137154 becomes 48137154, which ProcDataAlle divides by one million again.
                SendeUpdate(Typ, CInt(EDAkt.ZielN * 1000000).ToString & Delimiter2 & CInt(EDAkt.ZielE * 1000000) & Delimiter2 & EDAkt.ZielPrecision.ToString)
            Case 19
                SendeUpdate(Typ, EDAkt.Kostenpflichtig.ToString())
            Case 20
                SendeUpdate(Typ, EDAkt.Lage)
            Case 21
                SendeUpdate(Typ, EDAkt.Massnahmen)
            Case 22
                SendeUpdate(Typ, EDAkt.AdrEigentuemer)
            Case 23
                SendeUpdate(Typ, EDAkt.AdrGeschaedigter)
            Case 24
                SendeUpdate(Typ, EDAkt.AdrKostentraeger)
            Case 25
                SendeUpdate(Typ, EDAkt.Entfernung)
            Case 26
                SendeUpdate(Typ, EDAkt.KfzKostentraeger)
            Case 27
                SendeUpdate(Typ, EDAkt.Alarmschleifen)
            Case 28
                SendeUpdate(Typ, EDAkt.IsTELEinsatz.ToString.Trim & Delimiter2 & EDAkt.TELeinsaetze)
            Case 29
                SendeUpdate(Typ, EDAkt.IsTELSubEinsatz.ToString.Trim & Delimiter2 & EDAkt.TELSubPrio)


            Case 30
                SendeUpdate(Typ, EDAkt.Abschnitte(0))
            Case 31
                SendeUpdate(Typ, EDAkt.Abschnitte(1))
            Case 32
                SendeUpdate(Typ, EDAkt.Abschnitte(2))
            Case 33
                SendeUpdate(Typ, EDAkt.Abschnitte(3))
            Case 34
                SendeUpdate(Typ, EDAkt.Abschnitte(4))
            Case 35
                SendeUpdate(Typ, EDAkt.Abschnitte(5))
            Case 101
                SendeUpdate(Typ, EDAkt.SoSiFahrt.ToString())
            Case 102
                SendeUpdate(Typ, EDAkt.Wetter)
            Case 103
                SendeUpdate(Typ, EDAkt.MeldenderName & Delimiter2 & EDAkt.MeldenderTelefon)
            Case 111
                SendeUpdate(Typ, EDAkt.GruppePRI & Delimiter2 & EDAkt.GruppenRW & Delimiter2 & EDAkt.GruppenRO)
            Case 99
                SendeUpdate(Typ, "KEEPALIVE")
        End Select

    End Sub


    ''' <summary>
    ''' Rewrites OutQueue.mitaro with one line per queued record, but only when the queue count
    ''' differs from the count last written. A removal followed by an addition leaves the count the
    ''' same and does not trigger a rewrite.
    ''' </summary>
    Sub ZuSendenWrite()
        Dim s As IO.StreamWriter
        Dim datstr As String
        Dim Data As String
        If ZuSendenCountlast <> ZuSenden.Count Then
            datstr = "OutQueue.mitaro"
            Try
                s = New IO.StreamWriter(datstr, False, System.Text.Encoding.Default)
                If ZuSenden.Count > 0 Then
                    For Each Data In ZuSenden
                        s.WriteLine(Data)
                    Next
                End If
                s.Close()
            Catch ex As Exception
                StatusInfo("ZuSendenWrite: " & ex.ToString)
            End Try
            ' The count is stored even when writing failed, so the next call only writes again
            ' after the count has changed once more.
            ZuSendenCountlast = ZuSenden.Count

        End If
    End Sub
    ''' <summary>
    ''' Replaces ZuSenden with the lines from OutQueue.mitaro. The queue is cleared only when the
    ''' file exists. Any exception stops the loading and is reported through StatusInfo.
    ''' </summary>
    Sub ZuSendenLoad()
        Dim s As IO.StreamReader
        Dim datstr As String
        Dim Data As String = ""
        Dim Line As String
        Dim Arr() As String
        Dim TmpDate As Date
        Try
            If My.Computer.FileSystem.FileExists("OutQueue.mitaro") Then

                ZuSenden.Clear()
                s = New IO.StreamReader("OutQueue.mitaro", System.Text.Encoding.Default)

                Do While s.EndOfStream = False
                    Line = s.ReadLine()
                    ' Only lines longer than 8 characters that contain Delimiter are treated as
                    ' records; type 4 records are never restored.
                    If Line.Length > 8 And Line.Contains(Delimiter.ToString) Then
                        Arr = Split(Line, Delimiter)
                        If Val(Arr(3)) <> 4 Then
                            TmpDate = "01.01.2000"
                            ' Date.TryParse uses the current culture. When parsing fails it
                            ' returns Date.MinValue, so such lines count as far older than four
                            ' days and are dropped. A line dated two days ago is kept; one dated
                            ' five days ago is not.
                            Date.TryParse(Arr(1), TmpDate)
                            If Now.Subtract(TmpDate).TotalDays < 4 Then
                                ZuSenden.Add(Line, Line)
                            End If
                        End If
                    End If

                Loop

                s.Close()
                ' The status line shows how many records are waiting, or is cleared when none were
                ' restored.
                If ZuSenden.Count > 0 Then
                    StatusInfo("ZuSenden: " & ZuSenden.Count.ToString)
                Else
                    StatusInfo("")
                End If
            End If

        Catch ex As Exception
            StatusInfo("ZuSendenLoad: " & ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Fills cmbStichwort from EinsatzStichworte.txt. The filter is the reverse of the record test
    ''' in ZuSendenLoad: a line is added if it is 8 characters or shorter or has no Delimiter. The
    ''' list is cleared only when the file exists.
    ''' </summary>
    Private Sub EinsatzStichworteLaden()
        Dim s As IO.StreamReader
        Dim datstr As String
        Dim Data As String = ""
        Dim Line As String
        Try
            If My.Computer.FileSystem.FileExists("EinsatzStichworte.txt") Then
                Me.cmbStichwort.Items.Clear()
                s = New IO.StreamReader("EinsatzStichworte.txt", System.Text.Encoding.Default)

                Do While s.EndOfStream = False
                    Line = s.ReadLine()
                    If Not (Line.Length > 8 And Line.Contains(Delimiter.ToString)) Then
                        Me.cmbStichwort.Items.Add(Line)

                    End If

                Loop

                s.Close()

            End If


        Catch ex As Exception
            StatusInfo("StichwLaden: " & Err.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Fills the name list from FilenamePersonal. A line is added when it is short, has no
    ''' Delimiter, or starts with "#".
    ''' </summary>
    Public Sub PersonalLaden()
        Dim s As IO.StreamReader
        Dim datstr As String
        Dim Data As String = ""
        Dim Line As String
        Dim CmbArr() As String

        Try
            If My.Computer.FileSystem.FileExists(FilenamePersonal) Then
                FrmEDokuPersonal.cmbName.Items.Clear()
                s = New IO.StreamReader(FilenamePersonal, System.Text.Encoding.Default)

                Do While s.EndOfStream = False
                    Line = s.ReadLine()
                    If Not (Line.Length > 8 And Line.Contains(Delimiter.ToString) And
                        Not Line.StartsWith("#")) Then
                        FrmEDokuPersonal.cmbName.Items.Add(Line)
                    End If

                Loop

                s.Close()

            End If
            ' Function names come from edPersFunkt when its first entry has a name, skipping empty
            ' and Nothing entries. Otherwise they come from edVorgabenFunktionen, but only if it
            ' contains ";".
            If edPersFunkt(0) IsNot Nothing AndAlso edPersFunkt(0).Name <> "" Then
                FrmEDokuPersonal.cmbFunktion.Items.Clear()
                For i1 As Integer = LBound(edPersFunkt) To UBound(edPersFunkt)
                    If edPersFunkt(i1) IsNot Nothing Then
                        If edPersFunkt(i1).Name <> "" Then
                            FrmEDokuPersonal.cmbFunktion.Items.Add(edPersFunkt(i1).Name)
                        End If
                    End If
                Next
            ElseIf edVorgabenFunktionen.Contains(";") Then
                ' Split keeps empty pieces, so "A;B;" adds "A", "B" and an empty item.
                Dim VarArr() As String = Split(edVorgabenFunktionen, ";")
                FrmEDokuPersonal.cmbFunktion.Items.Clear()
                For i1 As Integer = LBound(VarArr) To UBound(VarArr)
                    FrmEDokuPersonal.cmbFunktion.Items.Add(VarArr(i1))
                Next
            End If

        Catch ex As Exception
            StatusInfo("PersLaden: " & Err.ToString)

        End Try
    End Sub
End Class
