' Keeps two shared lists in step with incoming text records: the keyed order collection and the
' list of drawing objects. AuftragUpdate splits a Delimiter2-separated order line and stores it in
' AuftrColl, replacing any entry with the same ID. It can also send the order out with code 45,
' refresh the order-editing form when that order is open there, and ask this unit to accept a
' fresh order addressed to it. Accepting sends an "Info" message with code 51 and then resends the
' order. ZeichnungUpdate builds a ZeichnenClass from a record, then adds, replaces or removes it
' by ID in edZeichnenColl and repaints the map.
Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only acts when EDAkt.Aktiv is positive and S is non-blank. S must contain Delimiter2, and
    ''' field 0 is used as the order ID and collection key. The same parsing code appears twice:
    ''' once for an ID already in AuftrColl and once for a new ID. With SendUpdate True the parsed
    ''' order is forwarded with code 45, and Action is passed through unchanged.
    ''' </summary>
    Public Sub AuftragUpdate(ByVal S As String, Optional ByVal SendUpdate As Boolean = False, Optional ByVal Action As String = "+")
        If EDAkt.Aktiv > 0 And S.Trim <> "" Then
            If S.Contains(Delimiter2) Then
                Dim AuftrID As String = GetElem(S, 0, Delimiter2)

                ' The old entry is removed before parsing, so a line with fewer than eight fields
                ' leaves no entry at all for this ID. When parsing succeeds, the fresh object is
                ' added back under the same key.
                If AuftrColl.Contains(AuftrID) Then
                    AuftrColl.Remove(AuftrID)
                    Dim TikAuftr As New EDokuAuftragClass
                    TikAuftr.AuftrID = AuftrID
                    ' Fields in order: 0 ID, 1 text, 2 captured time, 3 issued time, 4 ended time,
                    ' 5 deadline, 6 Auftraggeber, 7 units, and an optional 8 Befoerderungsweg.
                    ' Index 7 must exist, so at least eight fields are needed.
                    Dim AuftrZeilen() As String = Split(S, Delimiter2)
                    If UBound(AuftrZeilen) >= 7 Then
                        TikAuftr.AuftrText = AuftrZeilen(1).Trim
                        ' Every time starts at 01.01.2000, so a field that fails to parse stays
                        ' below the 2006 threshold checked further down.
                        Dim aZeitErfasst As Date = CDate("01.01.2000")
                        Dim aZeitErteilt As Date = CDate("01.01.2000")
                        Dim aZeitBeendet As Date = CDate("01.01.2000")
                        Dim aZeitTermin As Date = CDate("01.01.2000")
                        ' Times are parsed with de-DE rules, e.g. "14.03.21 09:05:00". Each parse
                        ' has its own empty Catch, so one bad time does not stop the others from
                        ' being read.
                        Try
                            aZeitErfasst = Date.Parse(AuftrZeilen(2), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        Try
                            aZeitBeendet = Date.Parse(AuftrZeilen(4), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        Try
                            aZeitErteilt = Date.Parse(AuftrZeilen(3), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        Try
                            aZeitTermin = Date.Parse(AuftrZeilen(5), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        ' A year of 2006 or earlier means the field was missing or unparsable. In
                        ' that case the property keeps whatever value the new EDokuAuftragClass
                        ' gave it.
                        If aZeitErfasst.Year > 2006 Then TikAuftr.AuftrZeitErfasst = aZeitErfasst
                        If aZeitErteilt.Year > 2006 Then TikAuftr.AuftrZeitErteilt = aZeitErteilt
                        If aZeitBeendet.Year > 2006 Then TikAuftr.AuftrZeitBeendet = aZeitBeendet
                        If aZeitTermin.Year > 2006 Then TikAuftr.AuftrZeitTermin = aZeitTermin
                        TikAuftr.AuftragGeber = AuftrZeilen(6)
                        TikAuftr.AuftrEinheiten = AuftrZeilen(7)
                        ' The ninth field is optional; older eight-field lines leave
                        ' AuftrBefoerdWeg as the class default.
                        If UBound(AuftrZeilen) > 7 Then TikAuftr.AuftrBefoerdWeg = AuftrZeilen(8)

                        AuftrColl.Add(TikAuftr, AuftrID)

                        ' When this order is the one open in FrmEDokuAuftraege, its controls are
                        ' refreshed from the incoming data.
                        If FrmEDokuAuftraege.AuftragInBearb.AuftrID = TikAuftr.AuftrID Then
                            ' Years after 2008 are read as "set". A time textbox is only filled
                            ' while it is empty, so a value already typed on that form is not
                            ' overwritten.
                            If TikAuftr.AuftrZeitErteilt.Year > 2008 AndAlso FrmEDokuAuftraege.txtZeitErteilt.Text.Trim = "" Then
                                FrmEDokuAuftraege.txtZeitErteilt.Text = TikAuftr.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm")
                            End If
                            If TikAuftr.AuftrZeitBeendet.Year > 2008 AndAlso FrmEDokuAuftraege.txtZeitBeendet.Text.Trim = "" Then
                                FrmEDokuAuftraege.txtZeitBeendet.Text = TikAuftr.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm")
                            End If
                            If TikAuftr.AuftrZeitTermin.Year > 2008 AndAlso FrmEDokuAuftraege.txtZeitTermin.Text.Trim = "" Then
                                FrmEDokuAuftraege.txtZeitTermin.Text = TikAuftr.AuftrZeitTermin.ToString("dd.MM.yy HH:mm")
                            End If

                            ' The transport route is always overwritten, unlike the time fields
                            ' above.
                            FrmEDokuAuftraege.cmbBefWeg.Text = TikAuftr.AuftrBefoerdWeg
                            ' Rebuilds the message log for the open order from EDAkt.Meldungen.
                            ' Entries are skipped when field 0 starts with "-" or when they have
                            ' fewer than eight fields. A match needs field 7 equal to the order
                            ' ID, which is the slot where the "Info" message built below stores
                            ' it.
                            FrmEDokuAuftraege.txtAlleMeldungen.Text = ""
                            For i = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                                If Not EDAkt.Meldungen(i) Is Nothing AndAlso EDAkt.Meldungen(i).Trim <> "" Then
                                    Dim Teil() As String = EDAkt.Meldungen(i).Split(Delimiter2)
                                    If Not Teil(0).StartsWith("-") AndAlso UBound(Teil) > 6 Then
                                        If Teil(7) = TikAuftr.AuftrID Then
                                            ' Output line format: "[timestamp] unit->Auftraggeber:
                                            ' text", using fields 0, 4, 5 and 6 of the stored
                                            ' message.
                                            FrmEDokuAuftraege.txtAlleMeldungen.Text &= "[" & Teil(0) & "] " & Teil(4) & "->" & Teil(5) & ": " & Teil(6) & vbCrLf
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        ' Resends the order in the field order it was parsed in. Times are written
                        ' as "dd.MM.yy HH:mm:ss" so the receiver's de-DE parse reads them back.
                        If SendUpdate Then SendeUpdate(45, TikAuftr.AuftrID & Delimiter2 & TikAuftr.AuftrText & Delimiter2 & TikAuftr.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftragGeber & Delimiter2 & TikAuftr.AuftrEinheiten & Delimiter2 & TikAuftr.AuftrBefoerdWeg, Action)
                        ' The Contains test is a rough prefilter. The loop below then requires an
                        ' exact, trimmed match on one comma-separated unit, compared against
                        ' either the text or the Tag of txtEigenesFzg. For example, with units
                        ' "RTW 21" and own vehicle "RTW 2", the prefilter passes but the loop
                        ' finds no match.
                        If txtEigenesFzg.Text.Trim <> "" AndAlso (TikAuftr.AuftrEinheiten.Contains(txtEigenesFzg.Text) Or TikAuftr.AuftrEinheiten.Contains(txtEigenesFzg.Tag.ToString)) Then
                            Dim eigenesFzgNew As Boolean = False
                            ' The appended comma only adds a trailing empty element, which never
                            ' equals a non-blank vehicle name.
                            Dim Fzge() As String = Split(TikAuftr.AuftrEinheiten & ",", ",")
                            For i = LBound(Fzge) To UBound(Fzge)
                                If Fzge(i).Trim = txtEigenesFzg.Text Or Fzge(i).Trim = txtEigenesFzg.Tag.ToString Then
                                    eigenesFzgNew = True
                                End If
                            Next
                            ' An ended year below 2010 counts as "not yet ended". Only open orders
                            ' for this unit lead to a prompt.
                            If eigenesFzgNew AndAlso TikAuftr.AuftrZeitBeendet.Year < 2010 Then
                                ' Minutes since capture. With capture at 10:00, a line arriving at
                                ' 10:11 gives 11 and can prompt, while one at 10:13 gives 13 and
                                ' does not. For an order already in the list, the prompt also
                                ' requires that no issued time after 2008 is set yet.
                                Dim AEx As Double = Now.Subtract(TikAuftr.AuftrZeitErfasst).TotalMinutes
                                If AEx < 12 AndAlso TikAuftr.AuftrZeitErteilt.Year <= 2008 Then
                                    ' Choosing Yes marks the order as taken over now. It then
                                    ' records and sends an "Info" message and resends the order.
                                    ' Choosing No changes nothing.
                                    If MessageBox.Show(TikAuftr.AuftrText & vbCrLf & "[Auftraggeber: " & TikAuftr.AuftragGeber & "]" & vbCrLf & "Die Auftragsübernahme durch Klick auf JA bestätigen", "Neuer Auftrag für " & TikAuftr.AuftrEinheiten & "!", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                                        TikAuftr.AuftrZeitErteilt = Now
                                        Dim newMeldAbschnitt As String = TikAuftr.AuftragGeber
                                        Dim newMeldEEinh As String = TikAuftr.AuftrEinheiten
                                        Dim newMeldText As String = TikAuftr.AuftrText
                                        ' Long order texts are shortened to 50 characters: the
                                        ' first 47 plus "...". A 60-character text, for example,
                                        ' becomes 47 characters followed by "...".
                                        If newMeldText.Length > 50 Then
                                            newMeldText = TikAuftr.AuftrText.Substring(0, 47) & "..."
                                        End If
                                        newMeldText = "Auftrag übernommen durch " & txtEigenesFzg.Tag.ToString & " (" & newMeldText & ")"
                                        newMeldEEinh = txtEigenesFzg.Tag.ToString
                                        ' The unit stored in the message is the first
                                        ' comma-separated unit, or the whole units field if it has
                                        ' no comma. This replaces the Tag value assigned just
                                        ' before.
                                        If TikAuftr.AuftrEinheiten.Contains(",") Then
                                            newMeldEEinh = GetElem(TikAuftr.AuftrEinheiten, 0, ",")
                                        Else
                                            newMeldEEinh = TikAuftr.AuftrEinheiten
                                        End If
                                        Dim newAbschn As String = GetFzgAbschnitt(newMeldEEinh)
                                        ' One timestamp string is built here and passed to both
                                        ' the local message and the broadcast, so both copies
                                        ' carry the same creation time.
                                        Dim newCreaDateStr As String = Now.ToString("dd.MM.yy") & " " & Now.ToString("HH:mm:ss")
                                        ' The local message layout is timestamp, EigeneID, "Info",
                                        ' section, unit, Auftraggeber, text, order ID. Slot 7 is
                                        ' what the message log filter above matches against.
                                        EDAkt.MeldungNeu = newCreaDateStr & Delimiter2 & EigeneID & Delimiter2 & "Info" & Delimiter2 & newAbschn & Delimiter2 & newMeldEEinh & Delimiter2 & newMeldAbschnitt & Delimiter2 & newMeldText & Delimiter2 & TikAuftr.AuftrID
                                        ' Code 51 carries the message without the timestamp and
                                        ' EigeneID. The timestamp is passed as a separate
                                        ' argument.
                                        SendeUpdate(51, "Info" & Delimiter2 & newAbschn & Delimiter2 & newMeldEEinh & Delimiter2 & newMeldAbschnitt & Delimiter2 & newMeldText & Delimiter2 & TikAuftr.AuftrID, "+", newCreaDateStr)
                                        ' Flags the message list as changed, updates the change
                                        ' timestamp for this EID, and redraws the messages before
                                        ' the order itself is resent.
                                        edChangedMeldungen = 1
                                        UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
                                        MeldungenRefresh()
                                        ' Sends the order again with its new issued time. This
                                        ' happens even when SendUpdate was False, because
                                        ' acceptance changes the order.
                                        SendeUpdate(45, TikAuftr.AuftrID & Delimiter2 & TikAuftr.AuftrText & Delimiter2 & TikAuftr.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftragGeber & Delimiter2 & TikAuftr.AuftrEinheiten & Delimiter2 & TikAuftr.AuftrBefoerdWeg, Action)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' New order ID: the same field layout and date handling as above, but nothing
                    ' needs removing first. A line with fewer than eight fields adds nothing.
                    Dim TikAuftr As New EDokuAuftragClass
                    TikAuftr.AuftrID = AuftrID
                    Dim AuftrZeilen() As String = Split(S, Delimiter2)
                    If UBound(AuftrZeilen) >= 7 Then
                        TikAuftr.AuftrText = AuftrZeilen(1).Trim
                        Dim aZeitErfasst As Date = CDate("01.01.2000")
                        Dim aZeitErteilt As Date = CDate("01.01.2000")
                        Dim aZeitBeendet As Date = CDate("01.01.2000")
                        Dim aZeitTermin As Date = CDate("01.01.2000")
                        Try
                            aZeitErfasst = Date.Parse(AuftrZeilen(2), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        Try
                            aZeitBeendet = Date.Parse(AuftrZeilen(4), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        Try
                            aZeitErteilt = Date.Parse(AuftrZeilen(3), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        Try
                            aZeitTermin = Date.Parse(AuftrZeilen(5), New System.Globalization.CultureInfo("de-DE"))
                        Catch ex As Exception
                        End Try
                        If aZeitErfasst.Year > 2006 Then TikAuftr.AuftrZeitErfasst = aZeitErfasst
                        If aZeitErteilt.Year > 2006 Then TikAuftr.AuftrZeitErteilt = aZeitErteilt
                        If aZeitBeendet.Year > 2006 Then TikAuftr.AuftrZeitBeendet = aZeitBeendet
                        If aZeitTermin.Year > 2006 Then TikAuftr.AuftrZeitTermin = aZeitTermin
                        TikAuftr.AuftragGeber = AuftrZeilen(6)
                        TikAuftr.AuftrEinheiten = AuftrZeilen(7)
                        If UBound(AuftrZeilen) > 7 Then TikAuftr.AuftrBefoerdWeg = AuftrZeilen(8)

                        AuftrColl.Add(TikAuftr, AuftrID)

                        If SendUpdate Then SendeUpdate(45, TikAuftr.AuftrID & Delimiter2 & TikAuftr.AuftrText & Delimiter2 & TikAuftr.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftragGeber & Delimiter2 & TikAuftr.AuftrEinheiten & Delimiter2 & TikAuftr.AuftrBefoerdWeg, Action)
                        If txtEigenesFzg.Text.Trim <> "" AndAlso (TikAuftr.AuftrEinheiten.Contains(txtEigenesFzg.Text) Or TikAuftr.AuftrEinheiten.Contains(txtEigenesFzg.Tag.ToString)) Then
                            Dim eigenesFzgNew As Boolean = False
                            Dim Fzge() As String = Split(TikAuftr.AuftrEinheiten & ",", ",")
                            For i = LBound(Fzge) To UBound(Fzge)
                                If Fzge(i).Trim = txtEigenesFzg.Text Or Fzge(i).Trim = txtEigenesFzg.Tag.ToString Then
                                    eigenesFzgNew = True
                                End If
                            Next
                            If eigenesFzgNew AndAlso TikAuftr.AuftrZeitBeendet.Year < 2010 Then
                                Dim AEx As Double = Now.Subtract(TikAuftr.AuftrZeitErfasst).TotalMinutes
                                ' For a new order captured under 12 minutes ago, an already set
                                ' issued time (year after 2008) only brings up an OK notice.
                                ' Otherwise the Yes/No takeover prompt is shown.
                                If AEx < 12 Then
                                    If TikAuftr.AuftrZeitErteilt.Year > 2008 Then
                                        MessageBox.Show(TikAuftr.AuftrText & vbCrLf & "[Auftraggeber: " & TikAuftr.AuftragGeber & "]", "Neuer Auftrag für " & TikAuftr.AuftrEinheiten & "!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        ' Same acceptance sequence as for an existing order: set
                                        ' the issued time, build the message with truncated text,
                                        ' send code 51, refresh messages, send code 45.
                                        If MessageBox.Show(TikAuftr.AuftrText & vbCrLf & "[Auftraggeber: " & TikAuftr.AuftragGeber & "]" & vbCrLf & "Die Auftragsübernahme durch Klick auf JA bestätigen", "Neuer Auftrag für " & TikAuftr.AuftrEinheiten & "!", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                                            TikAuftr.AuftrZeitErteilt = Now
                                            Dim newMeldAbschnitt As String = TikAuftr.AuftragGeber
                                            Dim newMeldEEinh As String = TikAuftr.AuftrEinheiten
                                            Dim newMeldText As String = TikAuftr.AuftrText
                                            If newMeldText.Length > 50 Then
                                                newMeldText = TikAuftr.AuftrText.Substring(0, 47) & "..."
                                            End If
                                            newMeldText = "Auftrag übernommen durch " & txtEigenesFzg.Tag.ToString & " (" & newMeldText & ")"
                                            newMeldEEinh = txtEigenesFzg.Tag.ToString
                                            If TikAuftr.AuftrEinheiten.Contains(",") Then
                                                newMeldEEinh = GetElem(TikAuftr.AuftrEinheiten, 0, ",")
                                            Else
                                                newMeldEEinh = TikAuftr.AuftrEinheiten
                                            End If
                                            Dim newAbschn As String = GetFzgAbschnitt(newMeldEEinh)
                                            Dim newCreaDateStr As String = Now.ToString("dd.MM.yy") & " " & Now.ToString("HH:mm:ss")
                                            EDAkt.MeldungNeu = newCreaDateStr & Delimiter2 & EigeneID & Delimiter2 & "Info" & Delimiter2 & newAbschn & Delimiter2 & newMeldEEinh & Delimiter2 & newMeldAbschnitt & Delimiter2 & newMeldText & Delimiter2 & TikAuftr.AuftrID
                                            SendeUpdate(51, "Info" & Delimiter2 & newAbschn & Delimiter2 & newMeldEEinh & Delimiter2 & newMeldAbschnitt & Delimiter2 & newMeldText & Delimiter2 & TikAuftr.AuftrID, "+", newCreaDateStr)
                                            edChangedMeldungen = 1
                                            UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
                                            MeldungenRefresh()
                                            SendeUpdate(45, TikAuftr.AuftrID & Delimiter2 & TikAuftr.AuftrText & Delimiter2 & TikAuftr.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & TikAuftr.AuftragGeber & Delimiter2 & TikAuftr.AuftrEinheiten & Delimiter2 & TikAuftr.AuftrBefoerdWeg, Action)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records are parsed by the ZeichnenClass constructor. Action "-" removes the drawing with
    ''' that ID; any other Action adds it or replaces it in place. An empty ID or a Typ of zero or
    ''' less leaves the list untouched. Every exception, including a failed parse, is swallowed, so
    ''' a bad record is simply ignored.
    ''' </summary>
    Public Sub ZeichnungUpdate(ByVal S As String, Optional ByVal SendUpdate As Boolean = False, Optional ByVal Action As String = "+")
        Try
            If EDAkt.Aktiv > 0 And S.Trim <> "" Then
                If S.Contains(Delimiter2) Then
                    Dim found As Boolean = False
                    Dim TikZeichnung As New ZeichnenClass(S)
                    ' Replacing in place keeps the drawing's position in edZeichnenColl. Only an
                    ' unknown ID is appended at the end.
                    If Action <> "-" Then
                        If TikZeichnung.ID <> "" And TikZeichnung.Typ > 0 Then
                            For i = 0 To edZeichnenColl.Count - 1
                                If edZeichnenColl(i).ID = TikZeichnung.ID Then
                                    found = True
                                    edZeichnenColl(i) = TikZeichnung
                                    Exit For
                                End If
                            Next
                            If Not found Then edZeichnenColl.Add(TikZeichnung)
                            Form1.MapPaint()
                        End If
                    Else
                        If TikZeichnung.ID <> "" And TikZeichnung.Typ > 0 Then
                            ' The match index is kept and removed after the loop ends, so the list
                            ' is not changed while it is being walked.
                            Dim delID As Integer = -1
                            For i = 0 To edZeichnenColl.Count - 1
                                If edZeichnenColl(i).ID = TikZeichnung.ID Then
                                    found = True
                                    delID = i
                                    Exit For
                                End If
                            Next
                            If found And delID >= 0 Then edZeichnenColl.RemoveAt(delID)
                            ' The map is repainted even when no drawing with that ID was found.
                            Form1.MapPaint()
                        End If
                    End If
                    ' The change time is set whenever the record contained Delimiter2, including
                    ' records skipped for an empty ID or a non-positive Typ.
                    edChangedZeichnen = Now
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
