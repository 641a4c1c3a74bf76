' Exports the current operation record in EDAkt as XML, as JSON, or as a CSV of its messages, and
' imports status lines from a file into the outgoing send queue. The XML export builds the vehicle
' and personnel fragments in memory before writing the header. The personnel pass needs the
' vehicle-name-to-FMS-ID map filled by the vehicle pass, and the commander name it finds must
' appear in the general section, which is written before those fragments. Messages in
' EDAkt.Meldungen are Delimiter2-separated fields, and the XML and CSV exports filter and read
' them the same way. Import turns lines with a type code of 10 or more into the send format,
' queues them in ZuSenden and sends them through cl or, if cl is not connected, through cl2.
Partial Public Class FrmEDoku
    Inherits Form

    Private Sub EinsatzExportXML(Dateiname As String)
        ' A blank or whitespace-only file name returns without creating any file.
        If Dateiname.Trim = "" Then Exit Sub
        Dim tw As System.IO.StreamWriter = Nothing
        Dim alarmfahrzeuge As String = ""
        Dim fahrzeugtext As String = "    <Fahrzeuge>"
        ' Maps each trimmed vehicle name (field 0) to its FMS ID (field 3). For duplicate names
        ' the first entry is kept. The personnel pass uses this map to turn a person's vehicle
        ' name into Fahrzeug_ID.
        Dim fahrzeuge As New Dictionary(Of String, String)
        Try
            ' Each unit entry is split by Delimiter2. Field 0 is the name, 1 the crew, 3 the FMS
            ' ID and 6 to 9 the status times.
            For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If Not EDAkt.Einheiten(i) Is Nothing Then
                    Dim pts() As String = EDAkt.Einheiten(i).Split(Delimiter2)
                    ' UBound greater than 4 means at least six fields, so indexes 0 to 3 exist.
                    ' Shorter entries produce no Fahrzeug element at all.
                    If UBound(pts) > 4 Then
                        If pts(0) <> "" And pts(3) <> "" Then
                            If Not fahrzeuge.ContainsKey(pts(0).Trim) Then fahrzeuge.Add(pts(0).Trim, pts(3))
                        End If
                        fahrzeugtext += vbCrLf & "      <Fahrzeug>"
                        fahrzeugtext += vbCrLf & "        <FMS_ID>" & pts(3) & "</FMS_ID>"
                        ' The name is written both as Bezeichnung and as Funkrufname. Angle
                        ' brackets become entities and double quotes become single quotes, the
                        ' escaping applied to free text throughout this export.
                        fahrzeugtext += vbCrLf & "        <Bezeichnung>" & pts(0).Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Bezeichnung>"
                        fahrzeugtext += vbCrLf & "        <Funkrufname>" & pts(0).Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Funkrufname>"
                        If pts(1) <> "" Then
                            Dim bs As Integer = 0
                            ' A crew given as "a/b" is summed, so "1/8" gives 1 + 8 = 9. Anything
                            ' else goes through Val, so "6" gives 6. Only the first two slash
                            ' parts are added.
                            If pts(1).Contains("/") Then
                                Dim bb() As String = Split(pts(1), "/")
                                bs = CInt(Val(bb(0))) + CInt(Val(bb(1)))
                            Else
                                bs = Val(pts(1))
                            End If
                            fahrzeugtext += vbCrLf & "        <Besatzung>" & bs.ToString.Trim & "</Besatzung>"
                        End If
                        ' The time fields need UBound greater than 8, that is at least ten fields.
                        ' Each non-empty time is formatted by XDateStr with "s".
                        If UBound(pts) > 8 Then
                            If pts(6) <> "" Then fahrzeugtext += vbCrLf & "        <Zeit_AUS>" & XDateStr(pts(6), "s") & "</Zeit_AUS>"
                            If pts(7) <> "" Then fahrzeugtext += vbCrLf & "        <Zeit_ADE>" & XDateStr(pts(7), "s") & "</Zeit_ADE>"
                            If pts(8) <> "" Then fahrzeugtext += vbCrLf & "        <Zeit_VDE>" & XDateStr(pts(8), "s") & "</Zeit_VDE>"
                            If pts(9) <> "" Then fahrzeugtext += vbCrLf & "        <Zeit_EIN>" & XDateStr(pts(9), "s") & "</Zeit_EIN>"
                        End If
                        fahrzeugtext += vbCrLf & "      </Fahrzeug>"
                    End If
                End If
            Next
            fahrzeugtext += vbCrLf & "    </Fahrzeuge>"

            ' The file is opened only after the vehicle pass. An exception in that pass goes to
            ' the outer Catch before any file is created. Passing False overwrites an existing
            ' file.
            tw = New System.IO.StreamWriter(Dateiname, False, System.Text.Encoding.UTF8)
            tw.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>")
            tw.WriteLine("<Einsaetze version=""2016.3"" xmlns=""http://mpsoft4u.de/ns/2016/els-mpfeuer"">")
            tw.WriteLine(" <Einsatz id=""" & EDAkt.EID & """>")
            tw.WriteLine("    <Allgemein>")
            ' If the keyword ID is empty and the text has the form "text*ID", the part after the
            ' first asterisk becomes the ID and the part before it becomes the text. For example
            ' "Zimmerbrand * B3" gives ID "B3" and text "Zimmerbrand". Without an asterisk the
            ' whole text is used as the ID, and Swt keeps the text.
            Dim swID As String = EDAkt.StichwortID.Trim
            Dim Swt As String = EDAkt.StichwortText.Trim
            If swID = "" Then
                If EDAkt.StichwortText.Contains("*") Then
                    Dim spp() As String = Split(EDAkt.StichwortText, "*")
                    swID = spp(1).Trim
                    Swt = spp(0).Trim
                Else
                    swID = EDAkt.StichwortText
                End If
            End If
            ' The category comes from the first letter of the ID. The prefixes do not overlap, so
            ' at most one check matches. "B3" gives Brand and "TH1" gives Hilfeleistung. A
            ' lowercase or other first letter keeps "Sonstiges".
            Dim kategorie As String = "Sonstiges"
            If swID.StartsWith("B") Or swID.StartsWith("F") Then kategorie = "Brand"
            If swID.StartsWith("H") Or swID.StartsWith("T") Then kategorie = "Hilfeleistung"
            If swID.StartsWith("S") Then kategorie = "Sicherheitsdienst"
            If swID.StartsWith("R") Then kategorie = "Rettungsdienst"

            tw.WriteLine("      <Kategorie>" & kategorie & "</Kategorie>")
            tw.WriteLine("      <Zeit_Von>" & EDAkt.ZeitBeginn.ToString("s") & "</Zeit_Von>")
            ' Zeit_Bis is written only when the end lies after the beginning, so an unset or
            ' earlier end is left out.
            If EDAkt.ZeitEnde > EDAkt.ZeitBeginn Then tw.WriteLine("      <Zeit_Bis>" & EDAkt.ZeitEnde.ToString("s") & "</Zeit_Bis>")
            If EDAkt.LstReferenz <> "" Then tw.WriteLine("      <Leitstellen_Nr>" & EDAkt.LstReferenz & "</Leitstellen_Nr>")

            ' The personnel XML is collected in alarmfahrzeuge and written at the end, after
            ' Tagebuch and Fahrzeuge. This pass must still run here because it determines the
            ' Einsatzleiter written a few lines below.
            Dim ELeiter As String = ""
            alarmfahrzeuge += vbTab & "<Personal>"
            For i As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                If Not EDAkt.Personal(i) Is Nothing Then
                    ' Entries without Delimiter2 are skipped. The fields are 0 name, 1 vehicle, 2
                    ' task, 3 and 4 flags, and 5 info text.
                    If EDAkt.Personal(i).Contains(Delimiter2) Then
                        alarmfahrzeuge += vbCrLf & vbTab & vbTab & "<Person>"
                        Dim Name As String = GetElem(EDAkt.Personal(i), 0, Delimiter2).Trim
                        Dim nr As String = ""
                        ' A number in brackets is extracted and removed from the name, so "Name,
                        ' Vorname [12]" gives nr "12" and Name "Name, Vorname".
                        If Name.Contains("[") And Name.Contains("]") Then
                            nr = XtractFirst(Name, "[", "]")
                            Name = Name.Replace("[" & nr & "]", "").Trim
                        End If
                        Dim nn As String = Name
                        Dim vn As String = ""
                        ' The comma form is read as "surname, first name". The space form takes
                        ' the first word as first name and the last word as surname, so "A B C"
                        ' gives "A" and "C" and drops "B". A single word is written as surname
                        ' only.
                        If Name.Contains(",") Then
                            Dim nnp() As String = Split(Name, ",")
                            nn = nnp(0).Trim
                            vn = nnp(1).Trim
                        ElseIf Name.Contains(" ") Then
                            Dim nnp() As String = Split(Name, " ")
                            vn = nnp(0).Trim
                            nn = nnp(UBound(nnp)).Trim
                        End If
                        If nr <> "" Then
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<Nummer>" & nr & "</Nummer>"
                        End If
                        If vn <> "" Then
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<Vorname>" & vn & "</Vorname>"
                        End If
                        alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<Nachname>" & nn & "</Nachname>"
                        Dim fahrzeug As String = GetElem(EDAkt.Personal(i), 1, Delimiter2).Trim
                        Dim infotext As String = GetElem(EDAkt.Personal(i), 5, Delimiter2).Trim
                        ' A flag is written as 1 only when Val of the field is positive. An empty
                        ' or non-numeric field gives 0.
                        If Val(GetElem(EDAkt.Personal(i), 3, Delimiter2).Trim) > 0 Then
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<MML_AS>1</MML_AS>"
                        Else
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<MML_AS>0</MML_AS>"
                        End If
                        If Val(GetElem(EDAkt.Personal(i), 4, Delimiter2).Trim) > 0 Then
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<MML_LA>1</MML_LA>"
                        Else
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<MML_LA>0</MML_LA>"
                        End If
                        Dim aufgabe As String = GetElem(EDAkt.Personal(i), 2, Delimiter2).Trim
                        If aufgabe <> "" Then
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<Aufgabe>" & aufgabe.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Aufgabe>"
                        End If
                        ' A task of exactly "EL", or one containing "einsatzlei" in any case,
                        ' marks the leader. With several matches the last person in Personal wins.
                        ' The stored name has the bracketed number removed but is otherwise left
                        ' as entered.
                        If aufgabe = "EL" Or aufgabe.ToLower.Contains("einsatzlei") Then
                            ELeiter = Name
                        End If
                        If infotext <> "" Then
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<Infotext>" & infotext.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Infotext>"
                        End If
                        If fahrzeug <> "" Then
                            Dim fahrz As String = fahrzeug.Trim
                            ' A known vehicle name is replaced by its FMS ID from the vehicle
                            ' pass. An unknown name is written unchanged.
                            If fahrzeuge.ContainsKey(fahrz) Then fahrz = fahrzeuge(fahrz)
                            alarmfahrzeuge += vbCrLf & vbTab & vbTab & vbTab & "<Fahrzeug_ID>" & fahrz & "</Fahrzeug_ID>"
                        End If
                        alarmfahrzeuge += vbCrLf & vbTab & vbTab & "</Person>"
                    End If
                End If
            Next
            alarmfahrzeuge += vbCrLf & vbTab & "</Personal>"
            If ELeiter <> "" Then
                tw.WriteLine("      <Einsatzleiter>" & ELeiter & "</Einsatzleiter>")
            End If
            If EDAkt.MeldenderName <> "" Then tw.WriteLine("      <Alarmgeber>" & EDAkt.MeldenderName & "</Alarmgeber>")
            tw.WriteLine("      <Alarmstichwort>" & swID.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Alarmstichwort>")
            tw.WriteLine("      <Einsatzort>")
            ' Street and house number are joined by a space and trimmed, so a missing number
            ' leaves no trailing space.
            tw.WriteLine("        <Strasse>" & Trim(EDAkt.Strasse & " " & EDAkt.Hausnummer).Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Strasse>")
            tw.WriteLine("        <Ort>" & EDAkt.Ort.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Ort>")
            tw.WriteLine("        <Ort_Zusatz>" & EDAkt.Text.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Ort_Zusatz>")
            tw.WriteLine("      </Einsatzort>")
            tw.WriteLine("      <Einsatz_Art>" & Swt.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Einsatz_Art>")
            tw.WriteLine("      <Einsatz_Lage>" & EDAkt.Lage.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Einsatz_Lage>")
            tw.WriteLine("      <Einsatz_Verlauf>" & EDAkt.Massnahmen.Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'") & "</Einsatz_Verlauf>")
            tw.WriteLine("    </Allgemein>")
            Dim sub1 As Integer
            tw.WriteLine("    <Tagebuch>")
            ' Each message is escaped as a whole before splitting. An entry is written only if it
            ' has at least seven fields and its first field contains a space (date and time) and
            ' does not start with "-". The fields used are 0 time, 2 type, 4 sender, 5 receiver
            ' and 6 text.
            For sub1 = 0 To UBound(EDAkt.Meldungen)
                If Not EDAkt.Meldungen(sub1) Is Nothing Then
                    If EDAkt.Meldungen(sub1).Trim <> "" Then
                        Dim tmp() As String = Split(EDAkt.Meldungen(sub1).Replace("<", "&lt;").Replace(">", "&gt;").Replace(Chr(34), "'"), Delimiter2)
                        If (UBound(tmp) > 5 AndAlso Not tmp(0).StartsWith("-")) And tmp(0).Contains(" ") Then
                            tw.WriteLine("      <Eintrag>")
                            ' The type is compared case-insensitively. "auftrag", "anforderung"
                            ' and "alarm" map to their categories, and every other type becomes
                            ' "Information".
                            Dim artlm As String = "Information"
                            If tmp(2).ToLower = "auftrag" Then
                                artlm = "Auftrag"
                            End If
                            If tmp(2).ToLower = "anforderung" Then
                                artlm = "Anforderung"
                            End If
                            If tmp(2).ToLower = "alarm" Then
                                artlm = "Alarmierung"
                            End If
                            tw.WriteLine("        <Kategorie>" & artlm & "</Kategorie>")
                            ' If the time field cannot be parsed, the current time is used so the
                            ' entry is still written.
                            Dim ts As DateTime = Now
                            Try
                                ts = CDate(tmp(0))
                            Catch ex As Exception
                                ts = Now
                            End Try
                            tw.WriteLine("        <Zeit>" & ts.ToString("s") & "</Zeit>")
                            tw.WriteLine("        <Empfaenger>" & tmp(5) & "</Empfaenger>")
                            tw.WriteLine("        <Absender>" & tmp(4) & "</Absender>")
                            tw.WriteLine("        <Meldung>" & tmp(6) & "</Meldung>")
                            tw.WriteLine("      </Eintrag>")
                        End If
                    End If
                End If
            Next
            tw.WriteLine("    </Tagebuch>")
            ' The vehicle and personnel fragments built earlier are appended after the Tagebuch
            ' section.
            tw.WriteLine(fahrzeugtext)
            tw.WriteLine(alarmfahrzeuge)
            tw.WriteLine(vbTab & "</Einsatz>")
            tw.WriteLine("</Einsaetze>")
        Catch ex As Exception
        Finally
            ' The writer is closed in Finally, so a file begun before an exception remains with
            ' whatever was written so far.
            If tw IsNot Nothing Then
                tw.Close()
                tw.Dispose()
            End If
        End Try
    End Sub

    Private Sub EinsatzExportJSON(Dateiname As String)
        Dim tw As System.IO.StreamWriter = Nothing
        Try
            ' EDokuExportClass is built from EDAkt, serialized by ToJSON and written as UTF-8,
            ' overwriting any existing file. Errors are swallowed, so the caller gets no signal.
            Dim edac As New EDokuExportClass(EDAkt)
            tw = New System.IO.StreamWriter(Dateiname, False, System.Text.Encoding.UTF8)
            tw.WriteLine(ToJSON(edac))
        Catch ex As Exception
        Finally
            If tw IsNot Nothing Then
                tw.Close()
                tw.Dispose()
            End If
        End Try
    End Sub

    Private Sub mnuMeldungenSpeichern_Click(sender As Object, e As EventArgs) Handles mnuMeldungenSpeichern.Click
        ' Nothing happens while no operation is active (Aktiv = 0).
        If EDAkt.Aktiv = 0 Then Exit Sub
        ' Show the SaveFileDialog.
        Dim Save1 As New SaveFileDialog
        ' The suggested name is "Meldungen" plus the operation start as yyyyMMdd with a .csv
        ' extension.
        Save1.FileName = "Meldungen" & EDAkt.ZeitBeginn.ToString("yyyyMMdd") & ".csv"
        Save1.Filter = "csv Dateien (*.csv)|*.csv"
        Save1.FilterIndex = 1
        Save1.RestoreDirectory = True
        Save1.OverwritePrompt = True
        If Save1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            MeldungenExportCSV(Save1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Writes one CSV row per message using the same filter as the XML Tagebuch. It uses the system
    ''' default encoding and CSVsep as separator.
    ''' </summary>
    Private Sub MeldungenExportCSV(Dateiname As String)
        If Dateiname.Trim = "" Then Exit Sub
        Try
            Dim tw As New System.IO.StreamWriter(Dateiname, False, System.Text.Encoding.Default)
            tw.WriteLine("Datum" & CSVsep & "Uhrzeit" & CSVsep & "Typ" & CSVsep & "Abschnitt" & CSVsep & "Sender" & CSVsep & "Empfänger" & CSVsep & "Meldung")
            Dim sub1 As Integer
            For sub1 = 0 To UBound(EDAkt.Meldungen)
                If Not EDAkt.Meldungen(sub1) Is Nothing Then
                    If EDAkt.Meldungen(sub1).Trim <> "" Then
                        Dim tmp() As String = Split(EDAkt.Meldungen(sub1), Delimiter2)
                        If (UBound(tmp) > 5 AndAlso Not tmp(0).StartsWith("-")) And tmp(0).Contains(" ") Then
                            ' The time field is split at spaces into a date part and a time part,
                            ' which become the first two columns.
                            Dim datz() As String = Split(tmp(0), " ")
                            ' All text columns are quoted, but only the message text has its inner
                            ' double quotes doubled for CSV.
                            Dim mtext As String = tmp(6).Replace(Chr(34), Chr(34) & Chr(34))
                            tw.WriteLine(datz(0) & CSVsep & datz(1) & CSVsep & Chr(34) & tmp(2) & Chr(34) & CSVsep & Chr(34) & tmp(3) & Chr(34) & CSVsep & Chr(34) & tmp(4) & Chr(34) & CSVsep & Chr(34) & tmp(5) & Chr(34) & CSVsep & Chr(34) & mtext & Chr(34))
                        End If
                    End If
                End If
            Next
            tw.Close()
            tw.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns -1 if the file does not exist and -2 after an exception, which is reported through
    ''' StatusInfo. Otherwise it returns the number of lines actually sent over a connection. Lines
    ''' only queued in ZuSenden are not counted.
    ''' </summary>
    Public Function EinsatzImport(Dateiname As String, Vorlage As Integer, ZeitStempel As Date) As Integer
        Dim anz As Integer = -1
        ' A year before 2005 is treated as an unset timestamp and replaced with the current time.
        If ZeitStempel.Year < 2005 Then ZeitStempel = Now
        Dim tr As System.IO.StreamReader
        Dim tmp As String = ""
        ' One new operation ID is built from the current time (yyyyMMddHHmmss) plus EigeneID and
        ' shared by every line of a Vorlage 1 import.
        Dim alarmtmp As String = Now.ToString("yyyyMMddHHmmss") & EigeneID
        Dim gotT16 As Boolean = False
        Try
            If My.Computer.FileSystem.FileExists(Dateiname) Then
                tr = New System.IO.StreamReader(Dateiname, System.Text.Encoding.Default)
                anz = 0
                While Not tr.EndOfStream
                    tmp = tr.ReadLine
                    ' A line is used only if it is longer than 12 characters, contains Delimiter,
                    ' has at least six fields, and has a numeric value of 10 or more in field 3.
                    If tmp.Length > 12 And tmp.Contains(Delimiter.ToString) Then
                        Dim parts() As String = Split(tmp, Delimiter)
                        If UBound(parts) > 4 Then
                            If Val(parts(3)) >= 10 Then
                                ' übernehmen...
                                If Vorlage = 1 Then
                                    ' For Vorlage 1, type 16 gets the import timestamp in field 5
                                    ' and type 17 lines are dropped by clearing tmp.
                                    If Val(parts(3)) = 16 Then
                                        parts(5) = ZeitStempel.ToString("dd.MM.yy HH:mm:ss")
                                        gotT16 = True
                                    End If
                                    ' The send format is ID, send time, EigeneID, type, field 4
                                    ' and field 5.
                                    tmp = alarmtmp & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & parts(3) & Delimiter & parts(4) & Delimiter & parts(5)
                                    If Val(parts(3)) = 17 Then
                                        tmp = ""
                                    End If
                                End If
                                ' Vorlage 2 applies only while an operation is active. It attaches
                                ' the line to EDAkt.EID and stamps both type 16 and type 17. In
                                ' any other case tmp still holds the raw line read from the file,
                                ' and that line is queued and sent unchanged.
                                If Vorlage = 2 And EDAkt.Aktiv > 0 Then
                                    If Val(parts(3)) = 16 Then parts(5) = ZeitStempel.ToString("dd.MM.yy HH:mm:ss")
                                    If Val(parts(3)) = 17 Then parts(5) = ZeitStempel.ToString("dd.MM.yy HH:mm:ss")
                                    tmp = EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & parts(3) & Delimiter & parts(4) & Delimiter & parts(5)
                                End If
                                If tmp <> "" Then
                                    ' ZuSenden is keyed by the line itself, so an identical line
                                    ' is queued only once. Sending is encrypted with edServerKey
                                    ' and ends with CRLF. Sleep(2) pauses briefly after each send.
                                    If Not ZuSenden.Contains(tmp) Then ZuSenden.Add(tmp, tmp)
                                    If cl.IsConnected = True Then
                                        cl.SendData(Encrypt(tmp, edServerKey) & vbCrLf)
                                        EDLastDataSent = Now
                                        Sleep(2)
                                        anz += 1
                                    ElseIf cl2.IsConnected = True Then
                                        cl2.SendData(Encrypt(tmp, edServerKey) & vbCrLf)
                                        EDLastDataSent = Now
                                        Sleep(2)
                                        anz += 1
                                    End If
                                End If

                            End If
                        End If
                    End If
                End While
                tr.Close()
                ' If a Vorlage 1 import contained no type 16 line, one is added with "+" in field
                ' 4 and the import timestamp. It is queued and sent the same way as the file
                ' lines.
                If gotT16 = False And Vorlage = 1 Then
                    tmp = alarmtmp & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "16" & Delimiter & "+" & Delimiter & ZeitStempel.ToString("dd.MM.yy HH:mm:ss")
                    If Not ZuSenden.Contains(tmp) Then ZuSenden.Add(tmp, tmp)
                    If cl.IsConnected = True Then
                        cl.SendData(Encrypt(tmp, edServerKey) & vbCrLf)
                        EDLastDataSent = Now
                        Sleep(2)
                        anz += 1
                    ElseIf cl2.IsConnected = True Then
                        cl2.SendData(Encrypt(tmp, edServerKey) & vbCrLf)
                        EDLastDataSent = Now
                        Sleep(2)
                        anz += 1
                    End If
                End If
            End If
        Catch ex As Exception
            StatusInfo("EinsatzImport: " & ex.ToString)
            Return -2
        End Try
        Return anz
    End Function

End Class
