' Keeps one incident record in step with this form's edit controls. Each Leave handler, and the
' end-now button, looks up the record in EinsatzColl by the form's Tag and compares the control
' text with the stored field. Only when they differ does it clean the text with DelimX, write it
' into the record, re-add the record under its EID and send the change through
' FrmEDoku.SendeUpdate with a field-specific code. Setting an end time also sends a code-61
' update, posts a message, offers to reset units that are still active and flags an empty distance
' field. If no record exists under Tag, every handler does nothing.
Partial Public Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

    Private Sub cmbStrasse_Leave(sender As Object, e As EventArgs) Handles cmbStrasse.Leave
        'Straßenname geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            'Eingabe leer -> Original einsetzen
            If cmbStrasse.Text.Trim = "" Then cmbStrasse.Text = eTmp.Strasse
            'Geändert ??????????????
            If cmbStrasse.Text <> eTmp.Strasse Then
                ' DelimX runs only once a change is detected, so the stored value and the update
                ' payload both carry the cleaned text.
                cmbStrasse.Text = DelimX(cmbStrasse.Text)

                Cursor.Current = Cursors.WaitCursor

                eTmp.Strasse = cmbStrasse.Text.Trim

                ' Removing and re-adding under the EID key puts the modified record back into the
                ' collection; a VB Collection appends it at the end, so the record's position
                ' changes.
                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)

                edChangedTELeliste = 1
                FrmEDoku.SendeUpdate(eTmp.EID, 12, eTmp.Strasse, "", "")

                'Koordinaten suchen?
                Try
                    Dim iGefunden As Integer = 0

                    ' OrteStr is scanned from the start and the scan stops at the first Nothing
                    ' entry, so entries after a gap are never checked.
                    For i As Integer = LBound(OrteStr) To UBound(OrteStr)
                        If OrteStr(i) Is Nothing Then Exit For
                        ' Ort must match exactly, while the street matches case-insensitively. On
                        ' a match the box takes the list's spelling, so typing "hauptstrasse" can
                        ' turn into "Hauptstrasse".
                        If cmbOrt.Text = OrteStr(i).Ort And LCase(cmbStrasse.Text) = LCase(OrteStr(i).Strasse) Then
                            cmbStrasse.Text = OrteStr(i).Strasse
                            EinsatzTempZiel.X = OrteStr(i).CoordE
                            EinsatzTempZiel.Y = OrteStr(i).CoordN
                            EinsatzTempZielPrecision = 1
                            iGefunden = 1

                            ' Only a match with an empty Info ends the scan. A match with Info
                            ' text keeps it going, so a later matching entry overwrites the
                            ' coordinates and the last match wins.
                            If OrteStr(i).Info = "" Then Exit For
                        End If
                    Next

                    ' The target is updated only when some entry matched; otherwise the stored
                    ' coordinates stay as they were.
                    If iGefunden = 1 Then
                        eTmp.ZielN = EinsatzTempZiel.Y
                        eTmp.ZielE = EinsatzTempZiel.X
                        eTmp.ZielPrecision = EinsatzTempZielPrecision

                        EinsatzColl.Remove(eTmp.EID)
                        EinsatzColl.Add(eTmp, eTmp.EID)

                        ' Coordinates are sent as integers scaled by one million, joined with
                        ' Delimiter2. For example, ZielN 51.5, ZielE 7.25 and precision 1 give
                        ' "51500000", "7250000" and "1". CInt rounds to the nearest integer and
                        ' overflows for values past about 2147.48.
                        FrmEDoku.SendeUpdate(eTmp.EID, 18, CInt(eTmp.ZielN * 1000000).ToString & Delimiter2 & CInt(eTmp.ZielE * 1000000) & Delimiter2 & eTmp.ZielPrecision.ToString, "", "")
                    End If
                Catch ex As Exception

                End Try

                ' The empty Catch above ensures that a failing lookup or send still leaves the
                ' cursor reset here.
                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub

    Private Sub txtHausnr_Leave(sender As Object, e As EventArgs) Handles txtHausnr.Leave
        'Hausnummer geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            'Geändert ??????????????
            If txtHausnr.Text <> eTmp.Hausnummer Then
                txtHausnr.Text = DelimX(txtHausnr.Text)
                eTmp.Hausnummer = txtHausnr.Text.Trim

                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)

                edChangedTELeliste = 1
                FrmEDoku.SendeUpdate(eTmp.EID, 13, eTmp.Hausnummer, "", "")
            End If
        End If
    End Sub

    Private Sub cmbInfo_Leave(sender As Object, e As EventArgs) Handles cmbInfo.Leave
        'Einsatzinfo/Bemerkung geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            ' The raw text is compared, but the stored value is trimmed and cleaned and the box is
            ' not rewritten. Trailing spaces in the box therefore produce a new update on every
            ' Leave.
            If cmbInfo.Text <> eTmp.Text Then
                eTmp.Text = DelimX(cmbInfo.Text.Trim)
                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)

                edChangedTELeliste = 1
                FrmEDoku.SendeUpdate(eTmp.EID, 14, eTmp.Text, "", "")
            End If
        End If
    End Sub

    Private Sub txtZeitBeginn_Leave(sender As Object, e As EventArgs) Handles txtZeitBeginn.Leave
        'Beginn geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            ' The text is compared in the same "dd.MM.yy HH:mm" format the box displays, so
            ' leaving an untouched box does not reparse it or resend it.
            If txtZeitBeginn.Text <> eTmp.ZeitBeginn.ToString("dd.MM.yy HH:mm") Then
                Try
                    ' DateTime.Parse uses the current culture. Any text it rejects lands in the
                    ' Catch, which puts the stored time back.
                    Dim dtTmp As DateTime = DateTime.Parse(txtZeitBeginn.Text)
                    txtZeitBeginn.Text = dtTmp.ToString("dd.MM.yy HH:mm")
                    eTmp.ZeitBeginn = dtTmp
                    EinsatzColl.Remove(eTmp.EID)
                    EinsatzColl.Add(eTmp, eTmp.EID)

                    ' The payload includes seconds, although the box shows only minutes.
                    FrmEDoku.SendeUpdate(eTmp.EID, 16, eTmp.ZeitBeginn.ToString("dd.MM.yy HH:mm:ss"), "", "")
                    edChangedTELeliste = 1
                Catch ex As Exception
                    txtZeitBeginn.Text = eTmp.ZeitBeginn.ToString("dd.MM.yy HH:mm")
                End Try
            End If
        End If
    End Sub

    Private Sub txtZeitEnde_Leave(sender As Object, e As EventArgs) Handles txtZeitEnde.Leave
        'Ende geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            Dim dtTmp As DateTime
            ' The previous end time is kept so the completion message below goes out only when the
            ' incident had not been ended before.
            Dim dtTmpALT As DateTime = eTmp.ZeitEnde
            ' An empty box is skipped here and handled after this block. Because And does not
            ' short-circuit, both comparisons always run.
            If txtZeitEnde.Text <> eTmp.ZeitEnde.ToString("dd.MM.yy HH:mm") And txtZeitEnde.Text.Trim <> "" Then
                Try
                    dtTmp = DateTime.Parse(txtZeitEnde.Text)
                    txtZeitEnde.Text = dtTmp.ToString("dd.MM.yy HH:mm")
                    eTmp.ZeitEnde = dtTmp
                    EinsatzColl.Remove(eTmp.EID)
                    EinsatzColl.Add(eTmp, eTmp.EID)

                    FrmEDoku.SendeUpdate(eTmp.EID, 17, eTmp.ZeitEnde.ToString("dd.MM.yy HH:mm:ss"), "", "")

                    'Senden an andere Steuer-E-Docs
                    If eTmp.ZielE <> 0 And eTmp.ZielN <> 0 Then
                        ' The fields are the EID, the scaled north and east values, the fixed
                        ' values "$16", "100" and "0", the keyword text and the address, each
                        ' followed by Delimiter2. Format with an empty format string only converts
                        ' the address to text.
                        Dim s As String = eTmp.EID & Delimiter2 & CInt(eTmp.ZielN * 1000000).ToString & Delimiter2 & CInt(eTmp.ZielE * 1000000).ToString & Delimiter2 &
                                          "$16" & Delimiter2 & "100" & Delimiter2 & "0" & Delimiter2 & eTmp.StichwortText.Trim & Delimiter2 &
                                          Format(eTmp.Ort & ", " & eTmp.Strasse.Trim & " " & eTmp.Hausnummer, "").Trim & Delimiter2
                        ' The update is sent only while EDAkt.Aktiv equals 1.
                        If EDAkt.Aktiv = 1 Then
                            FrmEDoku.SendeUpdate(61, s)
                        End If
                    End If

                    edChangedTELeliste = 1

                    'Nachricht zur Einsatzabschnittsleitung
                    If dtTmpALT < eTmp.ZeitBeginn Then
                        Dim sTmp As String = "Einsatz: " & eTmp.StichwortText & " - " & eTmp.Ort & ", " & Trim(eTmp.Strasse & " " & eTmp.Hausnummer)
                        If eTmp.Text.Trim <> "" Then sTmp &= " (" & eTmp.Text.Trim & ")"
                        sTmp &= " BEENDET am " & eTmp.ZeitEnde.ToString("dd.MM.yy") & " um " & eTmp.ZeitEnde.ToString("HH:mm")
                        ' The recipient field combines "0: " with the first Delimiter2 field of
                        ' EDAkt.Abschnitte(0).
                        FrmEDoku.MeldungAdd(Now.ToString("dd.MM.yy HH:mm:ss"), "Info", "TEL", "EinsatzL", "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2), sTmp)
                    End If

                    'Einheiten freigeben
                    If eTmp.ZeitEnde > eTmp.ZeitBeginn Then
                        Dim sEinheiten As String = ""
                        Dim iEH As Integer = 0
                        For i As Integer = LBound(eTmp.Einheiten) To UBound(eTmp.Einheiten)
                            If eTmp.Einheiten(i) Is Nothing Then Continue For
                            If eTmp.Einheiten(i).Trim = "" Then Continue For
                            Dim a1() As String = eTmp.Einheiten(i).Split(Delimiter2)
                            ' An entry qualifies only if it has at least six Delimiter2 fields and
                            ' its fourth field is at least eight characters long; any other entry
                            ' is skipped.
                            If UBound(a1) > 4 Then
                                If a1(3).Length >= 8 Then
                                    Dim iStat As Integer = StatusAktuell(eTmp.Einheiten(i))
                                    ' Only units whose StatusAktuell is 3, 4, 7, 8, 11 or 12 are
                                    ' listed and counted.
                                    If iStat = 3 Or iStat = 4 Or iStat = 7 Or iStat = 8 Or iStat = 11 Or iStat = 12 Then
                                        sEinheiten &= a1(0) & " (" & StatusKlartext(iStat) & ")" & vbCrLf
                                        iEH = iEH + 1
                                    End If
                                End If
                            End If
                        Next

                        ' The default No means no dialog appears when no unit qualified, and
                        ' nothing is changed.
                        Dim dlgR As DialogResult = DialogResult.No
                        ' The two dialogs differ only in singular versus plural wording. Both name
                        ' the target status through StatusKlartext(1).
                        If iEH = 1 Then
                            dlgR = MessageBox.Show("Die folgende Einheit ist noch im Einsatz aktiv:" & vbCrLf & sEinheiten & "Soll diese in >>" & StatusKlartext(1) & "<< gesetzt werden?",
                                                   "Einsatz beenden", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        End If
                        If iEH > 1 Then
                            dlgR = MessageBox.Show("Die folgenden Einheiten sind noch im Einsatz aktiv:" & vbCrLf & sEinheiten & "Sollen diese in >>" & StatusKlartext(1) & "<< gesetzt werden?",
                                                   "Einsatz beenden", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        End If
                        If dlgR = Windows.Forms.DialogResult.Yes Then
                            ' This second pass must use exactly the same filter as the counting
                            ' loop, so the units changed are the ones the user was shown.
                            For i As Integer = LBound(eTmp.Einheiten) To UBound(eTmp.Einheiten)
                                If eTmp.Einheiten(i) Is Nothing Then Continue For
                                If eTmp.Einheiten(i).Trim = "" Then Continue For
                                Dim a1() As String = eTmp.Einheiten(i).Split(Delimiter2)
                                If UBound(a1) > 4 Then
                                    If a1(3).Length >= 8 Then
                                        Dim iStat As Integer = StatusAktuell(eTmp.Einheiten(i))
                                        If iStat = 3 Or iStat = 4 Or iStat = 7 Or iStat = 8 Or iStat = 11 Or iStat = 12 Then
                                            ' Each unit is set to status 1 at the incident's end
                                            ' time, through both SetzeEinhStatus and
                                            ' SetzeEinhStatusEDakt.
                                            SetzeEinhStatus(eTmp.EID, a1(0), 1, eTmp.ZeitEnde)
                                            SetzeEinhStatusEDakt(a1(0), 1, eTmp.ZeitEnde)
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                    ' The flag was set to 1 above, so after this step it holds 2 on this path.
                    edChangedTELeliste += 1
                    If eTmp.ZeitEnde > eTmp.ZeitBeginn Then
                        If eTmp.Entfernung.Trim = "" Then
                            ' The lowest bit of EDKMPflicht decides whether an empty distance is
                            ' flagged. If it is set, the field turns OrangeRed and the third
                            ' report tab (index 2) is selected.
                            If EDKMPflicht And 1 Then
                                txtEntfernung.BackColor = Color.OrangeRed
                                tabEinsatzbericht.SelectTab(2)
                            Else
                                ' Otherwise the field takes txtZeitEnde's colour back, which
                                ' clears any earlier highlight.
                                txtEntfernung.BackColor = txtZeitEnde.BackColor
                            End If
                        Else
                            txtEntfernung.BackColor = txtZeitEnde.BackColor
                        End If
                    Else
                        txtEntfernung.BackColor = txtZeitEnde.BackColor
                    End If

                Catch ex As Exception
                    ' Every failure in the Try, including one from the dialogs or status calls,
                    ' restores the box from the record. After the assignment above, that restored
                    ' text already shows the new time.
                    txtZeitEnde.Text = eTmp.ZeitEnde.ToString("dd.MM.yy HH:mm")
                End Try
            End If

            ' An empty box is handled separately. If the stored end lies after EDAkt.ZeitBeginn,
            ' it is replaced by a fixed early date and sent with code 17; the end then falls
            ' before the start, which the checks above treat as no end.
            If txtZeitEnde.Text.Trim = "" Then
                txtZeitEnde.Text = ""
                'Eintrag reparieren
                If eTmp.ZeitEnde > EDAkt.ZeitBeginn Then
                    eTmp.ZeitEnde = CDate("01.01.2000")
                    EinsatzColl.Remove(eTmp.EID)
                    EinsatzColl.Add(eTmp, eTmp.EID)

                    FrmEDoku.SendeUpdate(eTmp.EID, 17, eTmp.ZeitEnde.ToString("dd.MM.yy HH:mm:ss"), "", "")
                    edChangedTELeliste = 1
                End If
            End If
        End If
    End Sub

    Private Sub txtMeldenderName_Leave(sender As Object, e As EventArgs) Handles txtMeldenderName.Leave, txtMeldenderTelefon.Leave
        'Telefonbuch geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            ' One handler covers both the name box and the phone box. A change in either one
            ' cleans and stores both fields and sends them together as one code-103 payload.
            If txtMeldenderName.Text <> eTmp.MeldenderName Or txtMeldenderTelefon.Text <> eTmp.MeldenderTelefon Then
                txtMeldenderName.Text = DelimX(txtMeldenderName.Text)
                eTmp.MeldenderName = txtMeldenderName.Text.Trim

                txtMeldenderTelefon.Text = DelimX(txtMeldenderTelefon.Text)
                eTmp.MeldenderTelefon = txtMeldenderTelefon.Text.Trim

                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)

                FrmEDoku.SendeUpdate(eTmp.EID, 103, eTmp.MeldenderName & Delimiter2 & eTmp.MeldenderTelefon, "", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' This handler mirrors the end-time branch of txtZeitEnde_Leave but takes the time from Now
    ''' with no parsing. A change to one path's update, message or release logic should be copied to
    ''' the other.
    ''' </summary>
    Private Sub btnZeitEndeNow_Click(sender As Object, e As EventArgs) Handles btnZeitEndeNow.Click
        'Ende geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            ' The box shows Now without seconds, while the stored and sent end keeps seconds. Now
            ' is read separately for each, so the two can differ at a minute boundary.
            txtZeitEnde.Text = Now.ToString("dd.MM.yy HH:mm")
            Dim dtTmpALT As DateTime = eTmp.ZeitEnde
            ' Here the record is changed in place; unlike the Leave handlers, it is not removed
            ' and re-added to EinsatzColl.
            eTmp.ZeitEnde = Now

            FrmEDoku.SendeUpdate(eTmp.EID, 17, eTmp.ZeitEnde.ToString("dd.MM.yy HH:mm:ss"), "", "")

            'Senden an andere Steuer-E-Docs
            If eTmp.ZielE <> 0 And eTmp.ZielN <> 0 Then
                Dim s As String = eTmp.EID & Delimiter2 & CInt(eTmp.ZielN * 1000000).ToString & Delimiter2 & CInt(eTmp.ZielE * 1000000).ToString & Delimiter2 &
                                  "$16" & Delimiter2 & "100" & Delimiter2 & "0" & Delimiter2 & eTmp.StichwortText.Trim & Delimiter2 &
                                  Format(eTmp.Ort & ", " & eTmp.Strasse.Trim & " " & eTmp.Hausnummer, "").Trim & Delimiter2
                If EDAkt.Aktiv = 1 Then
                    FrmEDoku.SendeUpdate(61, s)
                End If
            End If

            edChangedTELeliste = 1

            'Nachricht zur Einsatzabschnittsleitung
            If dtTmpALT < eTmp.ZeitBeginn Then
                Dim sTmp As String = "Einsatz: " & eTmp.StichwortText & " - " & eTmp.Ort & ", " & Trim(eTmp.Strasse & " " & eTmp.Hausnummer)
                If eTmp.Text.Trim <> "" Then sTmp &= " (" & eTmp.Text.Trim & ")"
                sTmp &= " BEENDET am " & eTmp.ZeitEnde.ToString("dd.MM.yy") & " um " & eTmp.ZeitEnde.ToString("HH:mm")
                FrmEDoku.MeldungAdd(Now.ToString("dd.MM.yy HH:mm:ss"), "Info", "TEL", "EinsatzL", "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2), sTmp)
            End If

            'Einheiten freigeben
            If eTmp.ZeitEnde > eTmp.ZeitBeginn Then
                Dim sEinheiten As String = ""
                Dim iEH As Integer = 0
                For i As Integer = LBound(eTmp.Einheiten) To UBound(eTmp.Einheiten)
                    If eTmp.Einheiten(i) Is Nothing Then Continue For
                    If eTmp.Einheiten(i).Trim = "" Then Continue For
                    Dim a1() As String = eTmp.Einheiten(i).Split(Delimiter2)
                    If UBound(a1) > 4 Then
                        If a1(3).Length >= 8 Then
                            Dim iStat As Integer = StatusAktuell(eTmp.Einheiten(i))
                            If iStat = 3 Or iStat = 4 Or iStat = 7 Or iStat = 8 Or iStat = 11 Or iStat = 12 Then
                                sEinheiten &= a1(0) & " (" & StatusKlartext(iStat) & ")" & vbCrLf
                                iEH = iEH + 1
                            End If
                        End If
                    End If
                Next

                ' No dialog appears when no unit qualified; dlgR stays No and the release pass is
                ' skipped.
                Dim dlgR As DialogResult = DialogResult.No
                If iEH = 1 Then
                    dlgR = MessageBox.Show("Die folgende Einheit ist noch im Einsatz aktiv:" & vbCrLf & sEinheiten & "Soll diese in >>" & StatusKlartext(1) & "<< gesetzt werden?",
                                           "Einsatz beenden", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                End If
                If iEH > 1 Then
                    dlgR = MessageBox.Show("Die folgenden Einheiten sind noch im Einsatz aktiv:" & vbCrLf & sEinheiten & "Sollen diese in >>" & StatusKlartext(1) & "<< gesetzt werden?",
                                           "Einsatz beenden", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                End If
                If dlgR = Windows.Forms.DialogResult.Yes Then
                    For i As Integer = LBound(eTmp.Einheiten) To UBound(eTmp.Einheiten)
                        If eTmp.Einheiten(i) Is Nothing Then Continue For
                        If eTmp.Einheiten(i).Trim = "" Then Continue For
                        Dim a1() As String = eTmp.Einheiten(i).Split(Delimiter2)
                        If UBound(a1) > 4 Then
                            If a1(3).Length >= 8 Then
                                Dim iStat As Integer = StatusAktuell(eTmp.Einheiten(i))
                                If iStat = 3 Or iStat = 4 Or iStat = 7 Or iStat = 8 Or iStat = 11 Or iStat = 12 Then
                                    SetzeEinhStatus(eTmp.EID, a1(0), 1, eTmp.ZeitEnde)
                                    SetzeEinhStatusEDakt(a1(0), 1, eTmp.ZeitEnde)
                                End If
                            End If
                        End If
                    Next
                End If
            End If

            edChangedTELeliste += 1
            If eTmp.ZeitEnde > eTmp.ZeitBeginn Then
                If eTmp.Entfernung.Trim = "" Then
                    ' Here only the highlighting and tab switch sit inside a Try, so a failing
                    ' SelectTab is ignored without undoing the end time already sent.
                    Try
                        If EDKMPflicht And 1 Then
                            txtEntfernung.BackColor = Color.OrangeRed
                            tabEinsatzbericht.SelectTab(2)
                        Else
                            txtEntfernung.BackColor = txtZeitEnde.BackColor
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    txtEntfernung.BackColor = txtZeitEnde.BackColor
                End If
            Else
                txtEntfernung.BackColor = txtZeitEnde.BackColor
            End If

        End If
    End Sub

    Private Sub txtLage_Leave(sender As Object, e As EventArgs) Handles txtLage.Leave
        'Lage geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            ' The same compare, clean, re-add and send steps follow for the report fields, with
            ' codes 20 to 24. None of these handlers sets edChangedTELeliste.
            If txtLage.Text <> eTmp.Lage Then
                txtLage.Text = DelimX(txtLage.Text)
                eTmp.Lage = txtLage.Text.Trim
                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)

                FrmEDoku.SendeUpdate(eTmp.EID, 20, eTmp.Lage, "", "")
            End If
        End If
    End Sub

    Private Sub txtMaßnahmen_Leave(sender As Object, e As EventArgs) Handles txtMaßnahmen.Leave
        'Maßnahmen geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            If txtMaßnahmen.Text <> eTmp.Massnahmen Then
                txtMaßnahmen.Text = DelimX(txtMaßnahmen.Text)
                eTmp.Massnahmen = txtMaßnahmen.Text.Trim
                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)
                FrmEDoku.SendeUpdate(eTmp.EID, 21, eTmp.Massnahmen, "", "")
            End If
        End If
    End Sub

    Private Sub txtEigentümer_Leave(sender As Object, e As EventArgs) Handles txtEigentümer.Leave
        'Eigentümer geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            If txtEigentümer.Text <> eTmp.AdrEigentuemer Then
                txtEigentümer.Text = DelimX(txtEigentümer.Text)
                eTmp.AdrEigentuemer = txtEigentümer.Text.Trim
                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)
                FrmEDoku.SendeUpdate(eTmp.EID, 22, eTmp.AdrEigentuemer, "", "")
            End If
        End If
    End Sub

    Private Sub txtGeschädigter_Leave(sender As Object, e As EventArgs) Handles txtGeschädigter.Leave
        'Geschädigter geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            If txtGeschädigter.Text <> eTmp.AdrGeschaedigter Then
                txtGeschädigter.Text = DelimX(txtGeschädigter.Text)
                eTmp.AdrGeschaedigter = txtGeschädigter.Text.Trim
                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)
                FrmEDoku.SendeUpdate(eTmp.EID, 23, eTmp.AdrGeschaedigter, "", "")
            End If
        End If
    End Sub

    Private Sub txtKostenträger_Leave(sender As Object, e As EventArgs) Handles txtKostenträger.Leave
        'Kostenträger geändert?
        If EinsatzColl.Contains(Tag.ToString) = True Then
            Dim eTmp As EDokuClass = CType(EinsatzColl(Tag.ToString), EDokuClass)
            If txtKostenträger.Text <> eTmp.AdrKostentraeger Then
                txtKostenträger.Text = DelimX(txtKostenträger.Text)
                eTmp.AdrKostentraeger = txtKostenträger.Text.Trim
                EinsatzColl.Remove(eTmp.EID)
                EinsatzColl.Add(eTmp, eTmp.EID)
                FrmEDoku.SendeUpdate(eTmp.EID, 24, eTmp.AdrKostentraeger, "", "")
            End If

            ' Once the cost bearer is non-empty, the box takes txtEigentümer's colour, which
            ' clears a highlight; this check runs even when the text did not change.
            If txtKostenträger.Text <> "" Then
                txtKostenträger.BackColor = txtEigentümer.BackColor
            End If
        End If
    End Sub

End Class
