' Rebuilds the pick lists and section labels shared across several forms from the current record
' EDAkt, so forms that offer section, sender, receiver, unit or message-type choices show matching
' entries. SetzeListen first moves onto the UI thread, then, only when EDAkt.Aktiv is positive,
' reads EDAkt.Abschnitte, EDAkt.Einheiten, EDAkt.Meldungen and the preset string
' edVorgabenSenderEmpf, and writes into this form and the other form instances it names. Order
' matters: checkbox texts and visibility set early decide which "AL-" entries are added later, and
' lists are cleared before being refilled. It ends by marking change timestamps and flags and
' rebuilding the own-ID menu from Fzg.
Option Strict Off
Option Explicit On

Imports System.DateTime
Imports System.IO.Ports


Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the current record's sections, units and messages and rewrites the dependent lists and
    ''' labels across the forms; when EDAkt.Aktiv is zero or less it changes no control at all.
    ''' </summary>
    Public Sub SetzeListen()

        ' From a non-UI thread, Invoke runs this same method synchronously on the form's thread
        ' while the caller waits; that nested call sees InvokeRequired as False and takes the Else
        ' branch.
        If InvokeRequired = True Then 'Invoke-often requirec
            Dim d As New SetzeListenDelegate(AddressOf SetzeListen)
            Invoke(d)
        Else

            ' With no active record nothing is touched, so every list keeps whatever it held
            ' before.
            If EDAkt.Aktiv > 0 Then


                ' The combo always receives exactly seven entries, one per section 0 to 6, each
                ' prefixed with its index, so a section 2 named X shows as "2: X" and an unnamed
                ' one still shows as "2: ".
                cmbMeldungAbschnitt.Items.Clear()
                cmbMeldungAbschnitt.Items.Add("0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2))
                cmbMeldungAbschnitt.Items.Add("1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2))
                cmbMeldungAbschnitt.Items.Add("2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2))
                cmbMeldungAbschnitt.Items.Add("3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2))
                cmbMeldungAbschnitt.Items.Add("4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2))
                cmbMeldungAbschnitt.Items.Add("5: " & GetElem(EDAkt.Abschnitte(5), 0, Delimiter2))
                cmbMeldungAbschnitt.Items.Add("6: " & GetElem(EDAkt.Abschnitte(6), 0, Delimiter2))

                ' Only sections 0 to 4 have checkboxes; the names are trimmed so a name of only
                ' spaces compares equal to an empty string below.
                chkAbschnitt0.Text = GetElem(EDAkt.Abschnitte(0), 0, Delimiter2).Trim
                chkAbschnitt1.Text = GetElem(EDAkt.Abschnitte(1), 0, Delimiter2).Trim
                chkAbschnitt2.Text = GetElem(EDAkt.Abschnitte(2), 0, Delimiter2).Trim
                chkAbschnitt3.Text = GetElem(EDAkt.Abschnitte(3), 0, Delimiter2).Trim
                chkAbschnitt4.Text = GetElem(EDAkt.Abschnitte(4), 0, Delimiter2).Trim

                ' Checkbox 0 is never hidden here; checkboxes 1 to 4 are shown only when their
                ' section has a name, and that visibility later decides which "AL-" entries are
                ' added.
                If chkAbschnitt1.Text = "" Then
                    chkAbschnitt1.Visible = False
                Else
                    chkAbschnitt1.Visible = True
                End If
                If chkAbschnitt2.Text = "" Then
                    chkAbschnitt2.Visible = False
                Else
                    chkAbschnitt2.Visible = True
                End If
                If chkAbschnitt3.Text = "" Then
                    chkAbschnitt3.Visible = False
                Else
                    chkAbschnitt3.Visible = True
                End If
                If chkAbschnitt4.Text = "" Then
                    chkAbschnitt4.Visible = False
                Else
                    chkAbschnitt4.Visible = True
                End If

                ' Clearing Items resets the selection, so the index is saved first and restored
                ' afterwards; the list is rebuilt with the same seven entries, so a former index 0
                ' to 6, or -1 for none, stays valid.
                Dim ind As Integer = FrmEDokuEinheiten.cmbAbschnitt.SelectedIndex
                FrmEDokuEinheiten.cmbAbschnitt.Items.Clear()
                FrmEDokuEinheiten.cmbAbschnitt.Items.Add("0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2))
                FrmEDokuEinheiten.cmbAbschnitt.Items.Add("1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2))
                FrmEDokuEinheiten.cmbAbschnitt.Items.Add("2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2))
                FrmEDokuEinheiten.cmbAbschnitt.Items.Add("3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2))
                FrmEDokuEinheiten.cmbAbschnitt.Items.Add("4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2))
                FrmEDokuEinheiten.cmbAbschnitt.Items.Add("5: " & GetElem(EDAkt.Abschnitte(5), 0, Delimiter2))
                FrmEDokuEinheiten.cmbAbschnitt.Items.Add("6: " & GetElem(EDAkt.Abschnitte(6), 0, Delimiter2))
                ' Restoring after the refill keeps the user's section choice on the units form
                ' across refreshes.
                FrmEDokuEinheiten.cmbAbschnitt.SelectedIndex = ind

                ' Same save, rebuild and restore sequence for the patients form, reusing ind.
                ind = FrmEDokuPatienten.cmbAbschnitt.SelectedIndex
                FrmEDokuPatienten.cmbAbschnitt.Items.Clear()
                FrmEDokuPatienten.cmbAbschnitt.Items.Add("0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2))
                FrmEDokuPatienten.cmbAbschnitt.Items.Add("1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2))
                FrmEDokuPatienten.cmbAbschnitt.Items.Add("2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2))
                FrmEDokuPatienten.cmbAbschnitt.Items.Add("3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2))
                FrmEDokuPatienten.cmbAbschnitt.Items.Add("4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2))
                FrmEDokuPatienten.cmbAbschnitt.Items.Add("5: " & GetElem(EDAkt.Abschnitte(5), 0, Delimiter2))
                FrmEDokuPatienten.cmbAbschnitt.Items.Add("6: " & GetElem(EDAkt.Abschnitte(6), 0, Delimiter2))
                FrmEDokuPatienten.cmbAbschnitt.SelectedIndex = ind

                ' Fields 0 to 3 of each section fill the name, description, Leiter and Funk boxes;
                ' only sections 0 to 5 are written here, while section 6 appears only in the combo
                ' lists.
                FrmEDokuAbschnitte.cmbName0.Text = GetElem(EDAkt.Abschnitte(0), 0, Delimiter2)
                FrmEDokuAbschnitte.txtBeschr0.Text = GetElem(EDAkt.Abschnitte(0), 1, Delimiter2)
                FrmEDokuAbschnitte.txtLeiter0.Text = GetElem(EDAkt.Abschnitte(0), 2, Delimiter2)
                FrmEDokuAbschnitte.txtFunk0.Text = GetElem(EDAkt.Abschnitte(0), 3, Delimiter2)
                FrmEDokuAbschnitte.cmbName1.Text = GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                FrmEDokuAbschnitte.txtBeschr1.Text = GetElem(EDAkt.Abschnitte(1), 1, Delimiter2)
                FrmEDokuAbschnitte.txtLeiter1.Text = GetElem(EDAkt.Abschnitte(1), 2, Delimiter2)
                FrmEDokuAbschnitte.txtFunk1.Text = GetElem(EDAkt.Abschnitte(1), 3, Delimiter2)
                FrmEDokuAbschnitte.cmbName2.Text = GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                FrmEDokuAbschnitte.txtBeschr2.Text = GetElem(EDAkt.Abschnitte(2), 1, Delimiter2)
                FrmEDokuAbschnitte.txtLeiter2.Text = GetElem(EDAkt.Abschnitte(2), 2, Delimiter2)
                FrmEDokuAbschnitte.txtFunk2.Text = GetElem(EDAkt.Abschnitte(2), 3, Delimiter2)
                FrmEDokuAbschnitte.cmbName3.Text = GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                FrmEDokuAbschnitte.txtBeschr3.Text = GetElem(EDAkt.Abschnitte(3), 1, Delimiter2)
                FrmEDokuAbschnitte.txtLeiter3.Text = GetElem(EDAkt.Abschnitte(3), 2, Delimiter2)
                FrmEDokuAbschnitte.txtFunk3.Text = GetElem(EDAkt.Abschnitte(3), 3, Delimiter2)
                FrmEDokuAbschnitte.cmbName4.Text = GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                FrmEDokuAbschnitte.txtBeschr4.Text = GetElem(EDAkt.Abschnitte(4), 1, Delimiter2)
                FrmEDokuAbschnitte.txtLeiter4.Text = GetElem(EDAkt.Abschnitte(4), 2, Delimiter2)
                FrmEDokuAbschnitte.txtFunk4.Text = GetElem(EDAkt.Abschnitte(4), 3, Delimiter2)
                FrmEDokuAbschnitte.cmbName5.Text = GetElem(EDAkt.Abschnitte(5), 0, Delimiter2)
                FrmEDokuAbschnitte.txtBeschr5.Text = GetElem(EDAkt.Abschnitte(5), 1, Delimiter2)
                FrmEDokuAbschnitte.txtLeiter5.Text = GetElem(EDAkt.Abschnitte(5), 2, Delimiter2)
                FrmEDokuAbschnitte.txtFunk5.Text = GetElem(EDAkt.Abschnitte(5), 3, Delimiter2)

                ' All unit, sender and receiver lists are emptied before refilling so repeated
                ' calls do not stack duplicates; the cmbMeldungTyp lists are not cleared and
                ' instead rely on the Contains check further down.
                FrmEDokuPersonal.cmbEinheit.Items.Clear()
                FrmEDokuPatienten.cmbEinheit.Items.Clear()
                FrmEDokuAuftraege.clbAuftragEmpf.Items.Clear()
                FrmEDokuAuftraege.cmbAuftragSender.Items.Clear()

                cmbMeldungEmpf.Items.Clear()
                cmbMeldungSender.Items.Clear()
                FrmEDokuMeldungEdit.cmbMeldungSender.Items.Clear()
                FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Clear()
                FrmTEL_Meldung.cmbMeldungSender.Items.Clear()
                FrmTEL_Meldung.cmbMeldungEmpf.Items.Clear()

                ' Presets are used only when the string contains a semicolon, so a single preset
                ' without one adds nothing; "A;B" adds A and B, and a trailing semicolon adds an
                ' empty item.
                If edVorgabenSenderEmpf.Contains(";") Then
                    Dim PN() As String
                    PN = Split(edVorgabenSenderEmpf, ";")
                    ' Every split part, including an empty one, is added to all eight sender and
                    ' receiver lists of the four forms.
                    For i = LBound(PN) To UBound(PN)
                        cmbMeldungEmpf.Items.Add(PN(i))
                        cmbMeldungSender.Items.Add(PN(i))

                        FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add(PN(i))
                        FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add(PN(i))

                        FrmTEL_Meldung.cmbMeldungEmpf.Items.Add(PN(i))
                        FrmTEL_Meldung.cmbMeldungSender.Items.Add(PN(i))

                        FrmEDokuAuftraege.clbAuftragEmpf.Items.Add(PN(i))
                        FrmEDokuAuftraege.cmbAuftragSender.Items.Add(PN(i))
                    Next
                End If

                ' Named sections 1 to 4 get an "AL-" entry in both lists of this form, placed
                ' after the presets; section 0 never gets one.
                If chkAbschnitt1.Visible = True Then
                    cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt1.Text)
                    cmbMeldungSender.Items.Add("AL-" & chkAbschnitt1.Text)
                End If

                If chkAbschnitt2.Visible = True Then
                    cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt2.Text)
                    cmbMeldungSender.Items.Add("AL-" & chkAbschnitt2.Text)
                End If
                If chkAbschnitt3.Visible = True Then
                    cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt3.Text)
                    cmbMeldungSender.Items.Add("AL-" & chkAbschnitt3.Text)
                End If
                If chkAbschnitt4.Visible = True Then
                    cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt4.Text)
                    cmbMeldungSender.Items.Add("AL-" & chkAbschnitt4.Text)
                End If

                ' The edit and TEL forms receive the same "AL-" entries in the same order, so
                ' their lists line up with this form's.
                If chkAbschnitt1.Visible = True Then
                    FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt1.Text)
                    FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt1.Text)
                    FrmTEL_Meldung.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt1.Text)
                    FrmTEL_Meldung.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt1.Text)
                End If
                If chkAbschnitt2.Visible = True Then
                    FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt2.Text)
                    FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt2.Text)
                    FrmTEL_Meldung.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt2.Text)
                    FrmTEL_Meldung.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt2.Text)
                End If
                If chkAbschnitt3.Visible = True Then
                    FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt3.Text)
                    FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt3.Text)
                    FrmTEL_Meldung.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt3.Text)
                    FrmTEL_Meldung.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt3.Text)
                End If
                If chkAbschnitt4.Visible = True Then
                    FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt4.Text)
                    FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt4.Text)
                    FrmTEL_Meldung.cmbMeldungEmpf.Items.Add("AL-" & chkAbschnitt4.Text)
                    FrmTEL_Meldung.cmbMeldungSender.Items.Add("AL-" & chkAbschnitt4.Text)
                End If

                ' The order form gets the same entries, with its checked-list receiver box filled
                ' alongside the sender combo.
                If chkAbschnitt1.Visible = True Then
                    FrmEDokuAuftraege.cmbAuftragSender.Items.Add("AL-" & chkAbschnitt1.Text)
                    FrmEDokuAuftraege.clbAuftragEmpf.Items.Add("AL-" & chkAbschnitt1.Text)
                End If
                If chkAbschnitt2.Visible = True Then
                    FrmEDokuAuftraege.cmbAuftragSender.Items.Add("AL-" & chkAbschnitt2.Text)
                    FrmEDokuAuftraege.clbAuftragEmpf.Items.Add("AL-" & chkAbschnitt2.Text)
                End If
                If chkAbschnitt3.Visible = True Then
                    FrmEDokuAuftraege.cmbAuftragSender.Items.Add("AL-" & chkAbschnitt3.Text)
                    FrmEDokuAuftraege.clbAuftragEmpf.Items.Add("AL-" & chkAbschnitt3.Text)
                End If
                If chkAbschnitt4.Visible = True Then
                    FrmEDokuAuftraege.cmbAuftragSender.Items.Add("AL-" & chkAbschnitt4.Text)
                    FrmEDokuAuftraege.clbAuftragEmpf.Items.Add("AL-" & chkAbschnitt4.Text)
                End If

                ' Field 0 of each non-blank unit record is appended followed by Delimiter2, so the
                ' joined string ends with a delimiter whenever any unit exists.
                Dim username As String = ""
                For i = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                    If Not EDAkt.Einheiten(i) Is Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                        username = username & GetElem(EDAkt.Einheiten(i), 0, Delimiter2) & Delimiter2
                    End If
                Next
                Dim PN2() As String
                ' Splitting yields one trailing empty element; units B and A give B, A and an
                ' empty string, and an empty unit table gives a single empty element.
                PN2 = Split(username, Delimiter2)
                ' Sorting puts the unit names in alphabetical order in every list and moves the
                ' empty element to the front; duplicate names are kept and each added.
                Array.Sort(PN2)

                For i = LBound(PN2) To UBound(PN2)
                    ' Nothing and blank elements are skipped, which discards the empty element
                    ' from the trailing delimiter.
                    If PN2(i) Is Nothing OrElse PN2(i).Trim = "" Then
                        'Nothing
                    Else
                        ' Units go to the personal and patients unit lists as well as to all eight
                        ' sender and receiver lists, after the presets and "AL-" entries.
                        FrmEDokuPersonal.cmbEinheit.Items.Add(PN2(i))
                        FrmEDokuPatienten.cmbEinheit.Items.Add(PN2(i))
                        cmbMeldungEmpf.Items.Add(PN2(i))
                        cmbMeldungSender.Items.Add(PN2(i))

                        FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add(PN2(i))
                        FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add(PN2(i))

                        FrmTEL_Meldung.cmbMeldungEmpf.Items.Add(PN2(i))
                        FrmTEL_Meldung.cmbMeldungSender.Items.Add(PN2(i))

                        FrmEDokuAuftraege.clbAuftragEmpf.Items.Add(PN2(i))
                        FrmEDokuAuftraege.cmbAuftragSender.Items.Add(PN2(i))
                    End If
                Next

                Dim temp() As String

                ' Scans every stored message and adds its type, sender and receiver fields to the
                ' lists when they are not present yet.
                For i = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                    If Not EDAkt.Meldungen(i) Is Nothing AndAlso EDAkt.Meldungen(i).Trim <> "" Then
                        ' Fields 2, 4 and 5 are indexed directly, so each non-blank message must
                        ' split into at least six parts.
                        temp = EDAkt.Meldungen(i).Split(Delimiter2)
                        If Not temp(2).Trim = "" Then
                            ' Only this form's type list is checked for duplicates and the edit
                            ' and TEL lists receive the same value; because type lists are never
                            ' cleared here, types from earlier calls remain.
                            If Not cmbMeldungTyp.Items.Contains(temp(2)) Then
                                cmbMeldungTyp.Items.Add(temp(2))

                                FrmEDokuMeldungEdit.cmbMeldungTyp.Items.Add(temp(2))
                                FrmTEL_Meldung.cmbMeldungTyp.Items.Add(temp(2))
                            End If
                        End If
                        If Not temp(4).Trim = "" Then
                            ' The check runs against everything added above, so a sender equal to
                            ' a preset, "AL-" entry or unit name, with the same case and spacing,
                            ' is not added a second time.
                            If Not cmbMeldungSender.Items.Contains(temp(4)) Then
                                cmbMeldungSender.Items.Add(temp(4))

                                FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add(temp(4))
                                FrmTEL_Meldung.cmbMeldungSender.Items.Add(temp(4))
                            End If
                        End If
                        If Not temp(5).Trim = "" Then
                            If Not cmbMeldungEmpf.Items.Contains(temp(5)) Then
                                cmbMeldungEmpf.Items.Add(temp(5))

                                FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add(temp(5))
                                FrmTEL_Meldung.cmbMeldungEmpf.Items.Add(temp(5))
                            End If
                        End If
                    End If
                Next

                ' The edit and TEL forms get the same seven indexed section entries, but unlike
                ' the units and patients forms their previous selection is not restored.
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Clear()
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Add("0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2))
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Add("1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2))
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Add("2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2))
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Add("3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2))
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Add("4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2))
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Add("5: " & GetElem(EDAkt.Abschnitte(5), 0, Delimiter2))
                FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Items.Add("6: " & GetElem(EDAkt.Abschnitte(6), 0, Delimiter2))

                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Clear()
                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Add("0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2))
                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Add("1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2))
                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Add("2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2))
                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Add("3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2))
                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Add("4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2))
                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Add("5: " & GetElem(EDAkt.Abschnitte(5), 0, Delimiter2))
                FrmTEL_Meldung.cmbMeldungAbschnitt.Items.Add("6: " & GetElem(EDAkt.Abschnitte(6), 0, Delimiter2))

                ' The TEL button is shown only when the record's IsTELEinsatz is positive and
                ' Lic.TELModul is set; otherwise it is hidden again.
                If EDAkt.IsTELEinsatz > 0 And Lic.TELModul Then
                    btnTEL.Visible = True
                Else
                    btnTEL.Visible = False
                End If

                'Alle anderen Events auslösen
                UpdateTimestamp(EDAkt.EID, edChangedPatColl)
                ' These run after every list is filled, so anything reacting to the timestamps of
                ' EDAkt.EID finds the lists already complete.
                UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
                UpdateTimestamp(EDAkt.EID, edChangedAuftrColl)
                UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
                UpdateTimestamp(EDAkt.EID, edChangedPersColl)
                ' The flags are set to 1 on every call, whether or not the underlying data
                ' changed.
                edChangedMeldungen = 1
                edChangedAbschn = 1
                edChangedFzg = 1
                edChangedFzgAuftr = 1
                edChangedTELfzg = 1

                ' The own-ID menu is rebuilt from scratch each call, and click handlers are
                ' attached only to the new items, so no item gets the handler twice.
                mnuEigeneID.Items.Clear()

                ' Vehicle slots 72 to 96 are listed first, then a separator, then slots 1 to 71;
                ' slot 0 and any slot above 96 are never offered.
                For fz As Integer = 72 To 96
                    If Not Fzg(fz) Is Nothing Then
                        ' Slots without an FMS value are skipped, so only vehicles that have one
                        ' can be picked.
                        If Not Fzg(fz).FMS.Trim = "" Then
                            Dim item As New ToolStripMenuItem
                            item.Text = Fzg(fz).Funkrufname
                            ' The caption shows the Funkrufname while Tag carries the FMS value,
                            ' so the shared click handler has the chosen item's FMS at hand.
                            item.Tag = Fzg(fz).FMS

                            ' An item is checked when its FMS equals EigeneID exactly; if several
                            ' vehicles share that FMS all of them are checked, and with no match
                            ' none is.
                            If Fzg(fz).FMS = EigeneID Then
                                item.Checked = True
                            Else
                                item.Checked = False
                            End If

                            AddHandler item.Click, AddressOf mniEigeneID_Click
                            mnuEigeneID.Items.Add(item)
                        End If
                    End If
                Next
                ' The separator is added even when slots 72 to 96 produced no items, in which case
                ' the menu starts with it.
                mnuEigeneID.Items.Add(New ToolStripSeparator)
                ' Same item building and check logic as above, for the remaining slots 1 to 71.
                For fz As Integer = 1 To 71
                    If Not Fzg(fz) Is Nothing Then
                        If Not Fzg(fz).FMS.Trim = "" Then
                            Dim item As New ToolStripMenuItem
                            item.Text = Fzg(fz).Funkrufname
                            item.Tag = Fzg(fz).FMS

                            If Fzg(fz).FMS = EigeneID Then
                                item.Checked = True
                            Else
                                item.Checked = False
                            End If

                            AddHandler item.Click, AddressOf mniEigeneID_Click
                            mnuEigeneID.Items.Add(item)
                        End If
                    End If
                Next

            End If


        End If
    End Sub

End Class
