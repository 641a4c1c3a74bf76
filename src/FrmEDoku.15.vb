' Writes the current operation EDAkt and the form's order, object and drawing collections into a
' text file, one line per item. Each line is EID, export time, EigeneID, a numeric record code, a
' "+" marker and a payload, joined by Delimiter. Payloads with several parts use Delimiter2
' inside. Most fields are written only when they hold content, but codes 101 and 30 to 35 are
' always written. Report lines (51) take their time and sender columns from the stored message
' itself, and their marker may be "-". Every exception is caught and dropped, so the caller gets
' no sign of failure.
Imports System.Text
Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Speichert die Daten eines Einsatzes in das Exportformat
    ''' </summary>
    ''' <param name="Dateiname">Zieldatei</param>
    Private Sub EinsatzExport(ByVal Dateiname As String)

        ' A blank or whitespace-only name returns before any file is created or truncated.
        If Dateiname.Trim = "" Then
            Exit Sub
        End If
        Try
            Dim Meldung As String = ""
            ' Append is False, so an existing file is overwritten. Encoding.Default is the system
            ' ANSI code page, so a reader must decode the file with the same code page.
            Dim swProt1 As New System.IO.StreamWriter(Dateiname, False, System.Text.Encoding.Default)
            ' If a write throws, this inner Catch drops the error and control still reaches Close
            ' below, so the lines written so far stay in the file.
            Try

                If EDAkt.EinsatzNr.Trim <> "" Then
                    ' Now is evaluated again for every line, so the export times in one file can
                    ' differ by a second. The two-digit year format applies to all timestamp
                    ' columns. EinsatzNr is tested trimmed but written untrimmed.
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "10" & Delimiter & "+" & Delimiter & EDAkt.EinsatzNr)
                End If
                If EDAkt.Ort.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "11" & Delimiter & "+" & Delimiter & EDAkt.Ort.Trim)
                End If
                If EDAkt.Strasse.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "12" & Delimiter & "+" & Delimiter & EDAkt.Strasse.Trim)
                End If
                If EDAkt.Hausnummer.Trim <> "" Then
                    ' Hausnummer is tested trimmed but written untrimmed, so its surrounding
                    ' spaces reach the file.
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "13" & Delimiter & "+" & Delimiter & EDAkt.Hausnummer)
                End If
                If EDAkt.Text.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "14" & Delimiter & "+" & Delimiter & EDAkt.Text.Trim)
                End If
                If EDAkt.StichwortText.Trim <> "" Then
                    ' The keyword ID is appended after "*" only when present. For example, text
                    ' "ABC" and ID "7" give the payload "ABC*7".
                    Meldung = EDAkt.StichwortText
                    If EDAkt.StichwortID.Trim <> "" Then
                        Meldung &= "*" & EDAkt.StichwortID
                    End If
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "15" & Delimiter & "+" & Delimiter & Meldung.Trim)
                End If

                ' A year after 2010 is the test for a time being set, so a default DateTime in
                ' year 1 produces no line. The same test applies to ZeitEnde.
                If EDAkt.ZeitBeginn.Year > 2010 Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "16" & Delimiter & "+" & Delimiter & EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm:ss"))
                End If
                If EDAkt.ZeitEnde.Year > 2010 Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "17" & Delimiter & "+" & Delimiter & EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm:ss"))
                End If

                ' Both coordinates must be nonzero. Each is scaled by 1,000,000 and rounded by
                ' CInt. For example, 50.1234567 becomes 50123456.7, which rounds to 50123457. The
                ' payload is N, E and the precision, separated by Delimiter2.
                If EDAkt.ZielN <> 0 And EDAkt.ZielE <> 0 Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "18" & Delimiter & "+" & Delimiter & CInt(EDAkt.ZielN * 1000000).ToString & Delimiter2 & CInt(EDAkt.ZielE * 1000000) & Delimiter2 & EDAkt.ZielPrecision.ToString)
                End If

                ' A negative value means unset. Zero and every positive value are written.
                If EDAkt.Kostenpflichtig >= 0 Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "19" & Delimiter & "+" & Delimiter & EDAkt.Kostenpflichtig.ToString)
                End If

                ' Only Lage and Massnahmen are checked for Nothing. The other string fields must
                ' not be Nothing, because Trim on Nothing throws and the inner Catch would end the
                ' export at that point.
                If EDAkt.Lage IsNot Nothing Then
                    If EDAkt.Lage.Trim <> "" Then
                        swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "20" & Delimiter & "+" & Delimiter & EDAkt.Lage.Trim)
                    End If
                End If

                If EDAkt.Massnahmen IsNot Nothing Then
                    If EDAkt.Massnahmen.Trim <> "" Then
                        swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "21" & Delimiter & "+" & Delimiter & EDAkt.Massnahmen.Trim)
                    End If
                End If

                If EDAkt.AdrEigentuemer.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "22" & Delimiter & "+" & Delimiter & EDAkt.AdrEigentuemer.Trim)
                End If

                If EDAkt.AdrGeschaedigter.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "23" & Delimiter & "+" & Delimiter & EDAkt.AdrGeschaedigter.Trim)
                End If

                If EDAkt.AdrKostentraeger.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "24" & Delimiter & "+" & Delimiter & EDAkt.AdrKostentraeger.Trim)
                End If

                If EDAkt.Entfernung.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "25" & Delimiter & "+" & Delimiter & EDAkt.Entfernung.Trim)
                End If

                If EDAkt.KfzKostentraeger.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "26" & Delimiter & "+" & Delimiter & EDAkt.KfzKostentraeger.Trim)
                End If

                If EDAkt.Alarmschleifen.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "27" & Delimiter & "+" & Delimiter & EDAkt.Alarmschleifen.Trim)
                End If

                If EDAkt.Wetter.Trim <> "" Then
                    ' Code 102 and the following 103 and 104 sit between 27 and 28 in the file, so
                    ' readers must not rely on ascending code order.
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "102" & Delimiter & "+" & Delimiter & EDAkt.Wetter.Trim)
                End If

                ' The line is written if either the name or the phone is set, so one of the two
                ' Delimiter2-separated parts may be empty.
                If EDAkt.MeldenderName.Trim <> "" Or EDAkt.MeldenderTelefon.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "103" &
                                    Delimiter & "+" & Delimiter & EDAkt.MeldenderName.Trim & Delimiter2 & EDAkt.MeldenderTelefon.Trim)
                End If
                If EDAkt.LstReferenz.Trim <> "" Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "104" & Delimiter & "+" & Delimiter & EDAkt.LstReferenz.Trim)
                End If
                ' Written only for a positive value. The payload is that value and TELeinsaetze,
                ' joined by Delimiter2.
                If EDAkt.IsTELEinsatz > 0 Then
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "28" &
                                    Delimiter & "+" & Delimiter & EDAkt.IsTELEinsatz.ToString.Trim & Delimiter2 & EDAkt.TELeinsaetze)
                End If
                ' These seven lines have no content check. Abschnitte must have at least six
                ' elements, because indexes 0 to 5 map to codes 30 to 35. Empty entries produce
                ' lines with an empty payload.
                swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "101" & Delimiter & "+" & Delimiter & EDAkt.SoSiFahrt.ToString)
                swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "30" & Delimiter & "+" & Delimiter & EDAkt.Abschnitte(0))
                swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "31" & Delimiter & "+" & Delimiter & EDAkt.Abschnitte(1))
                swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "32" & Delimiter & "+" & Delimiter & EDAkt.Abschnitte(2))
                swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "33" & Delimiter & "+" & Delimiter & EDAkt.Abschnitte(3))
                swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "34" & Delimiter & "+" & Delimiter & EDAkt.Abschnitte(4))
                swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "35" & Delimiter & "+" & Delimiter & EDAkt.Abschnitte(5))

                ' Einheiten (42), Personal (43) and Material (44) each give one line per entry
                ' that is neither Nothing nor blank. LBound and UBound cover the whole array.
                ' Entries are written untrimmed.
                For i1 As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                    If EDAkt.Einheiten(i1) IsNot Nothing Then
                        If EDAkt.Einheiten(i1).Trim <> "" Then
                            swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "42" & Delimiter & "+" & Delimiter & EDAkt.Einheiten(i1))
                        End If
                    End If
                Next
                For i1 As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                    If EDAkt.Personal(i1) IsNot Nothing Then
                        If EDAkt.Personal(i1).Trim <> "" Then
                            swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "43" & Delimiter & "+" & Delimiter & EDAkt.Personal(i1))
                        End If
                    End If
                Next
                For i1 As Integer = LBound(EDAkt.Material) To UBound(EDAkt.Material)
                    If EDAkt.Material(i1) IsNot Nothing Then
                        If EDAkt.Material(i1).Trim <> "" Then
                            swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "44" & Delimiter & "+" & Delimiter & EDAkt.Material(i1))
                        End If
                    End If
                Next

                ' Every order in AuftrColl is written without a content check. It gives eight
                ' Delimiter2-separated parts: ID, text, four times in the timestamp format, issuer
                ' and units.
                For Each AD As EDokuAuftragClass In AuftrColl
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "45" & Delimiter & "+" & Delimiter & AD.AuftrID & Delimiter2 & AD.AuftrText & Delimiter2 &
                                    AD.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & AD.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & AD.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 &
                                    AD.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & AD.AuftragGeber & Delimiter2 & AD.AuftrEinheiten)
                Next
                For i1 As Integer = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                    If EDAkt.Meldungen(i1) IsNot Nothing Then
                        If EDAkt.Meldungen(i1).Trim <> "" Then
                            ' A stored message is already a Delimiter2-separated record. It needs
                            ' at least six parts (UBound greater than 4), otherwise it is skipped.
                            Dim res() As String = Split(EDAkt.Meldungen(i1), Delimiter2)
                            If UBound(res) > 4 Then
                                Dim cnr As String = res(0)
                                Dim typ As String = "+"
                                ' A leading "-" on the first part is moved into the marker column.
                                ' For example, "-7" gives cnr "7" with marker "-", while "7" keeps
                                ' marker "+".
                                If cnr.StartsWith("-") Then
                                    cnr = Mid(cnr, 2)
                                    typ = "-"
                                End If
                                ' Here cnr stands where the export time stands in other lines, and
                                ' res(1) stands where EigeneID stands. Replace strips res(0),
                                ' res(1) and their two separators from the message, and the
                                ' remaining parts become the payload.
                                swProt1.WriteLine(EDAkt.EID & Delimiter & cnr & Delimiter & res(1) & Delimiter & "51" & Delimiter & typ & Delimiter & _
                                   EDAkt.Meldungen(i1).Replace(res(0) & Delimiter2 & res(1) & Delimiter2, ""))
                            End If
                        End If
                    End If
                Next

                ' Each object gives code 61 with nine parts: ID, coordinates scaled as for code
                ' 18, the icon path with IconDir removed, scale, rotation, short name, remark and
                ' URL.
                For Each OT As edObjektClass In edToDrawColl
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "61" & Delimiter & "+" & Delimiter & OT.ID & Delimiter2 & _
                                     CInt(OT.CoordN * 1000000).ToString & Delimiter2 & CInt(OT.CoordE * 1000000).ToString & Delimiter2 & OT.IconFile.Replace(IconDir, "") & Delimiter2 & _
                                     OT.Skalierung.ToString & Delimiter2 & OT.Drehung.ToString & Delimiter2 & OT.NameKurz & Delimiter2 & OT.Bemerkung & Delimiter2 & OT.URL)
                Next

                ' Each drawing becomes one code 66 line. Its payload is whatever ToNet returns, so
                ' the format of that part is set by ZeichnenClass.
                For Each OT As ZeichnenClass In edZeichnenColl
                    swProt1.WriteLine(EDAkt.EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & Delimiter & EigeneID & Delimiter & "66" & Delimiter & "+" & Delimiter & OT.ToNet)
                Next

            Catch ex As Exception
            End Try

            ' Close flushes the buffered lines to disk and releases the file. It runs even after
            ' the inner Catch, so a failed export still leaves a partial file.
            swProt1.Close()
            swProt1.Dispose()

        Catch ex As Exception
        End Try

    End Sub

End Class
