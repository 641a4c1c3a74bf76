' Rebuilds this form's TEL mission list and the status bar texts of FrmTEL_MDI from the current
' operation EDAkt and the mission collection EinsatzColl. UpdateTELEinsatzliste turns the
' semicolon-terminated ID string into list rows, shows placeholder rows for IDs not yet in
' EinsatzColl, and asks for those through FrmEDoku.SendeUpdate. It then tallies the operation's
' units and personnel strength. The Einheiten… helpers sort a mission's units by the number
' StatusAktuell returns, and UpdateMeldungen fills the latest-message text and a drop-down of
' messages. The shared fields tsGetEinsaetze, GetEinsaetzeInProgress, tsUpdateTELEliste and
' edChangedTELeliste carry request and refresh state between calls.
Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

#Region "Controlls"
#End Region

#Region "Update Einsatzliste"
    ''' <summary>
    ''' Lets the update be marshalled onto the form's own thread when it is triggered from
    ''' elsewhere.
    ''' </summary>
    Private Delegate Sub UpdateTELEinsatzlisteDelegate()
    Public Sub UpdateTELEinsatzliste()
        ' Controls may only be touched from the thread that created them, so a call from another
        ' thread re-runs this method synchronously through Invoke and does nothing itself.
        If Me.InvokeRequired Then
            Dim d As New UpdateTELEinsatzlisteDelegate(AddressOf UpdateTELEinsatzliste)
            Me.Invoke(d)
        Else
            ' This relies on the enum's order: every kind at or above ExternTelefonistIstEinsatz
            ' ticks the checkbox. This code only ever sets it, never clears it.
            If EDAkt.IsTELEinsatz >= eTELEinsatzArt.ExternTelefonistIstEinsatz And chkTelEinsatz.Checked = False Then
                chkTelEinsatz.Checked = True
            End If
            ' If the last request is more than 60 seconds old, the list of pending IDs is emptied
            ' so that missions that are still missing get asked for again. Example: a last request
            ' 61 s ago resets the list.
            If Now.Subtract(tsGetEinsaetze).TotalSeconds > 60 Then GetEinsaetzeInProgress = ""

            ' Touch modes get larger pixel fonts: 18 px on onFenflaeche and 24 px on onSmartphone
            ' and every mode after it in the enum. Other modes keep the current font.
            If TouchMode = eTouchMode.onFenflaeche Then
                lvwEListe.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
            If TouchMode >= eTouchMode.onSmartphone Then
                lvwEListe.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            End If

            ' Statusinfo erstellen
            Dim numEinsaetze As Integer = 0
            Dim numEinsaetzeBearb As Integer = 0
            Dim numEinsaetzeAbgobj As Integer = 0
            Dim numEinheiten As Integer = 0
            Dim numEinheitenIm As Integer = 0
            Dim numEinheitenFrei As Integer = 0
            ' Holds six per-position sums (indices 0 to 5) of the slash-separated strength values.
            ' Pmaxarrindex records the highest position seen, so Ptext prints only the positions
            ' in use.
            Dim Personalstaerke(5) As Integer
            Dim Ptext As String = ""
            Dim Pmaxarrindex As Integer = -1
            ' Set once any listed ID is found in EinsatzColl. It later locks the TEL checkbox.
            Dim EinsatzKanalColorFlash As Boolean = False
            ' counter update?
            edChangedTELeliste -= 1
            If edChangedTELeliste < 0 Then edChangedTELeliste = 0
            ' Everything below runs only for an active operation of TEL kind. Otherwise the list
            ' and status texts are left as they were.
            If EDAkt.Aktiv > 0 AndAlso EDAkt.IsTELEinsatz >= eTELEinsatzArt.ExternTelefonistIstEinsatz Then

                ' Switches off Form1's centring mode and gives its button the normal look again.
                If Form1.CenterZiel Then
                    Form1.CenterZiel = False
                    Form1.btnCenterZiel.FlatStyle = FlatStyle.Standard
                    Form1.btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
                End If

                ' The combo is reset only while the message form is hidden, so an open dialog
                ' keeps its entries. The two fixed entries always come before the mission lines
                ' added below.
                If FrmTEL_Meldung.Visible = False Then
                    FrmTEL_Meldung.cmbEinsatz.Items.Clear()
                    FrmTEL_Meldung.cmbEinsatz.Items.Add("ALLE")
                    FrmTEL_Meldung.cmbEinsatz.Items.Add("TEL-Einsatz")
                End If

                Dim strEinsaetze As String = EDAkt.TELeinsaetze

                ' Each ID in the string ends with ";", so the split leaves an empty last element,
                ' which the loop skips by stopping at UBound - 1. Example: "A;B;" gives
                ' {"A","B",""}, and only A and B are processed.
                If strEinsaetze.Contains(";") Then
                    Dim firstitem As Integer = 0
                    ' The scroll position and the tag of a single selected row are saved so they
                    ' can be restored after the list is cleared and refilled.
                    If lvwEListe.Items.Count > 0 Then firstitem = lvwEListe.TopItem.Index

                    Dim selTagID As String = ""
                    If lvwEListe.SelectedItems.Count = 1 Then
                        If IsNothing(lvwEListe.SelectedItems.Item(0).Tag) = False Then
                            selTagID = lvwEListe.SelectedItems.Item(0).Tag.ToString
                        End If
                    End If

                    ' BeginUpdate suppresses repainting during the clear and refill. EndUpdate
                    ' comes after the selection is restored.
                    lvwEListe.BeginUpdate()
                    lvwEListe.Items.Clear()

                    ' Anzeige füllen
                    Dim EID() As String = Split(strEinsaetze, ";")
                    For ei = LBound(EID) To UBound(EID) - 1
                        ' A known mission gets a full row. An unknown ID gets a placeholder row
                        ' and a data request.
                        If EinsatzColl.Contains(EID(ei)) Then
                            '  Einsatzdaten vorhanden

                            Dim locEinsatz As EDokuClass = EinsatzColl(EID(ei))
                            EinsatzKanalColorFlash = True

                            Dim lvitem As New ListViewItem("")

                            Dim strTime As String = ""
                            numEinsaetze += 1
                            ' A mission counts as open when its end time is earlier than its begin
                            ' time. If the two times are equal, the end time is shown but the row
                            ' is neither open nor grey.
                            If locEinsatz.ZeitEnde < locEinsatz.ZeitBeginn Then
                                strTime = "OFFEN"
                            Else
                                strTime = locEinsatz.ZeitEnde.ToString("dd.MM. HH:mm")
                            End If

                            Dim sw As String = locEinsatz.StichwortText
                            ' The keyword ID is appended after a "*" only when it is not blank.
                            If locEinsatz.StichwortID.Trim <> "" Then sw &= "*" & locEinsatz.StichwortID.Trim
                            Dim eeinheiten As String = EinheitenEinsatz(locEinsatz)
                            ' The sub-item order must match the list view's column order. The EID
                            ' goes last and is also stored in Tag for reselection.
                            With lvitem.SubItems
                                .Add(locEinsatz.TELSubPrio)
                                .Add(sw)
                                .Add(locEinsatz.EinsatzNr)
                                .Add(locEinsatz.Ort)
                                .Add(locEinsatz.Strasse & " " & locEinsatz.Hausnummer)
                                .Add(locEinsatz.Text)
                                .Add(eeinheiten)
                                .Add(EinheitenDispo(locEinsatz))
                                .Add(EinheitenFrei(locEinsatz))
                                .Add(locEinsatz.ZeitBeginn.ToString("dd.MM. HH:mm"))
                                .Add(strTime)
                                .Add(locEinsatz.EID)
                            End With

                            If locEinsatz.ZeitEnde > locEinsatz.ZeitBeginn Then
                                ' Einsatz abgeschlossen
                                lvitem.BackColor = Color.Gray
                                numEinsaetzeAbgobj += 1
                            End If
                            ' "In Arbeit" counts open missions that have at least one unit in
                            ' status 3 or 4.
                            If strTime = "OFFEN" And eeinheiten.Trim <> "" Then numEinsaetzeBearb += 1
                            lvitem.Tag = locEinsatz.EID

                            ' Rows for known missions are inserted at index 0, so the last ID in
                            ' the string ends up at the top. When closed missions are hidden, only
                            ' missions with end <= begin get a row, but all of them still count in
                            ' the statistics.
                            If edTELAbgeschlossseneAusblenden = False Or locEinsatz.ZeitEnde <= locEinsatz.ZeitBeginn Then
                                lvwEListe.Items.Insert(0, lvitem)
                                ' einsatzzeile in meldeübersicht aufnehmen
                                Dim astr As String = locEinsatz.StichwortText & ": " & locEinsatz.Ort & ", " & locEinsatz.Strasse & " " & locEinsatz.Hausnummer & " (" & locEinsatz.ZeitBeginn.ToString("dd.MM. HH:mm") & ")"
                                ' The combo is not cleared while the message form is open, so this
                                ' check keeps repeated runs from adding the same mission line
                                ' twice.
                                If Not FrmTEL_Meldung.cmbEinsatz.Items.Contains(astr) Then
                                    FrmTEL_Meldung.cmbEinsatz.Items.Add(locEinsatz.StichwortText & ": " & locEinsatz.Ort & ", " & locEinsatz.Strasse & " " & locEinsatz.Hausnummer & " (" & locEinsatz.ZeitBeginn.ToString("dd.MM. HH:mm") & ")")
                                End If

                                ' Sets the icon of the row just inserted at index 0, column 0. The
                                ' index comes from the mission's drawing object, or is -1 when
                                ' there is none.
                                ListView_SetSubItemImageIndex(lvwEListe.Handle, 0, lvwEListe.Columns(0).Index, ImageListIndexNachEID(locEinsatz.EID))
                            End If
                        Else
                            'Einsatz nicht bekannt
                            '!!! Anfordern !!!
                            numEinsaetze += 1
                            ' Placeholder row in white on black, with the raw ID and "wird
                            ' angefordert". It is appended at the bottom, below every known
                            ' mission.
                            Dim lvitem As New ListViewItem("")
                            With lvitem.SubItems
                                .Add("")
                                .Add("ID: " & EID(ei))
                                .Add("wird angefordert")
                                .Add("")
                                .Add("")
                                .Add("")
                                .Add("")
                                .Add("")
                                .Add("")
                                .Add("")
                                .Add("")
                                .Add("")
                            End With
                            lvitem.BackColor = Color.Black
                            lvitem.ForeColor = Color.White
                            lvitem.Tag = EID(ei)
                            lvwEListe.Items.Add(lvitem)

                            ' An ID is requested when it is not yet pending, or when the last
                            ' request is more than 35 seconds old. The single timestamp is shared
                            ' by all IDs, so any request restarts the wait for all of them.
                            If GetEinsaetzeInProgress.Contains(EID(ei) & ";") = False Or Now.Subtract(tsGetEinsaetze).TotalSeconds > 35 Then
                                GetEinsaetzeInProgress &= EID(ei) & ";"
                                FrmEDoku.SendeUpdate(1, EID(ei))
                                tsGetEinsaetze = Now
                            End If

                            ' While missions are missing, the change counter is raised at most
                            ' once per 60 seconds.
                            If Now.Subtract(tsUpdateTELEliste).TotalSeconds > 60 Then
                                edChangedTELeliste += 1
                                tsUpdateTELEliste = Now
                            End If
                        End If
                    Next

                    ' The "ID" column is hidden with width 0. Column 0 is sized to the priority
                    ' image width plus 11 px. Every other column gets -2, which makes WinForms
                    ' size it to fit its header.
                    For Each ch As ColumnHeader In lvwEListe.Columns
                        If ch.Text = "ID" Then
                            ch.Width = 0
                        Else
                            If ch.Index = 0 Then
                                ch.Width = imglstPrio.ImageSize.Width + 11
                            Else
                                ch.Width = -2
                            End If
                        End If
                    Next
                    lvwEListe.Columns(0).TextAlign = HorizontalAlignment.Left



                    ' Only the index of the top row is restored, not the mission. Because new rows
                    ' go in at the top, the same index can show a different mission after a
                    ' rebuild.
                    If lvwEListe.Items.Count > firstitem Then lvwEListe.TopItem = lvwEListe.Items.Item(firstitem)
                    ' Every row has a Tag, so a saved tag can be matched again. If several rows
                    ' carry the same EID, all of them are selected and the last one gets the
                    ' focus.
                    If selTagID <> "" Then
                        Dim selIdx As Integer = -1
                        For ili = 0 To lvwEListe.Items.Count - 1
                            If lvwEListe.Items.Item(ili).Tag.ToString = selTagID Then
                                lvwEListe.Items.Item(ili).Selected = True
                                selIdx = ili
                                lvwEListe.EnsureVisible(ili)
                            End If
                        Next
                        selTagID = ""
                        If selIdx >= 0 Then
                            lvwEListe.Items.Item(selIdx).Selected = True
                            lvwEListe.FocusedItem = lvwEListe.Items(selIdx)
                        End If
                    End If
                    lvwEListe.EndUpdate()

                    ' Puts image 0 into the header of column 0 through the native ListView helper.
                    ListView_SetColHeadImageIndex(lvwEListe.Handle, 0, 0)

                Else
                    ' A string without ";" lists no missions, so the list is simply emptied.
                    lvwEListe.BeginUpdate()
                    lvwEListe.Items.Clear()
                    lvwEListe.EndUpdate()
                End If

                ' Edit and remove both work on one mission, so they are enabled only when exactly
                ' one row is selected.
                If lvwEListe.SelectedItems.Count = 1 Then
                    btnEinsatzEntf.Enabled = True
                    btnEinsatzBearb.Enabled = True
                Else
                    btnEinsatzEntf.Enabled = False
                    btnEinsatzBearb.Enabled = False
                End If

                '###################################### Einheitenanalyse ################

                For i = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                    ' Every non-blank unit entry of the operation counts as a unit. Field 1 of the
                    ' entry, split on Delimiter2, holds its personnel strength.
                    If EDAkt.Einheiten(i) Is Nothing = False Then
                        If EDAkt.Einheiten(i).Trim <> "" Then
                            numEinheiten += 1
                            Dim PSSplit() As String = EDAkt.Einheiten(i).Split(Delimiter2)
                            ' A strength such as "1/2/6" or "1-2-6" is summed position by
                            ' position, and a single number adds to position 0. Val turns text
                            ' that is not a number into 0. Example: "1/2/6" and "0/1/3" give sums
                            ' 1, 3, 9, Pmaxarrindex 2 and Ptext "1/3/9".
                            If PSSplit(1).Contains("/") Or PSSplit(1).Contains("-") Then
                                For ii = LBound(Split(PSSplit(1).Replace("-", "/"), "/")) To UBound(Split(PSSplit(1).Replace("-", "/"), "/"))
                                    Personalstaerke(ii) += CInt(Val(Split(PSSplit(1).Replace("-", "/"), "/")(ii)))
                                    If ii > Pmaxarrindex Then
                                        Pmaxarrindex = ii
                                    End If
                                Next
                            Else
                                Personalstaerke(0) += CInt(Val(PSSplit(1)))
                            End If
                            ' Ptext is rebuilt after each unit, so only the text after the last
                            ' unit is shown.
                            Ptext = Personalstaerke(0).ToString
                            For ii = 1 To UBound(Personalstaerke)
                                If Pmaxarrindex >= ii Then
                                    Ptext &= "/" & Personalstaerke(ii).ToString
                                End If
                            Next

                            ' A status is read only for entries with more than nine fields.
                            ' Statuses 3, 4, 7 and 8 count as in action and 1 and 2 as free; other
                            ' statuses count only in the total.
                            If UBound(PSSplit) > 8 Then
                                Select Case StatusAktuell(EDAkt.Einheiten(i))
                                    Case 3, 4, 7, 8
                                        numEinheitenIm += 1
                                    Case 1, 2
                                        numEinheitenFrei += 1
                                End Select
                            End If
                        End If
                    End If
                Next

                ' While at least one known mission is listed, the TEL checkbox is locked so the
                ' operation cannot be switched away from TEL.
                If EinsatzKanalColorFlash Then
                    chkTelEinsatz.Enabled = False
                Else
                    chkTelEinsatz.Enabled = True
                End If
                ' Totals for the MDI status bar. Hidden closed missions are still included.
                FrmTEL_MDI.tsrStatusEinsaetze.Text = numEinsaetze.ToString & " Einsätze, davon " & numEinsaetzeBearb.ToString & " in Arbeit und " & numEinsaetzeAbgobj.ToString & " abgeschlossen"
                FrmTEL_MDI.tsrStatusEinheiten.Text = numEinheiten.ToString & " Einheiten, davon " & numEinheitenIm.ToString & " im Einsatz und " & numEinheitenFrei.ToString & " frei"
                If Ptext <> "" Then
                    FrmTEL_MDI.tsrStatusPersonal.Text = "Personalstärke " & Ptext
                Else
                    FrmTEL_MDI.tsrStatusPersonal.Text = ""
                End If
                ' The hide/show button appears only when there are more than 9 closed missions and
                ' more than 12 in all. Its caption shows the action opposite to the current
                ' setting. This code never hides the button again.
                If numEinsaetzeAbgobj > 9 And numEinsaetze > 12 Then
                    If edTELAbgeschlossseneAusblenden = False Then
                        btnAbgeschlosseneAusblenden.Text = "Abgeschlossene" & vbCrLf & "ausblenden"
                    Else
                        btnAbgeschlosseneAusblenden.Text = "Abgeschlossene" & vbCrLf & "einblenden"
                    End If
                    btnAbgeschlosseneAusblenden.Visible = True
                End If

            End If

        End If
    End Sub

#End Region

#Region "Meldungsübersicht"
    ''' <summary>
    ''' Records the time of the refresh, sets the status text from the messages, and rebuilds the
    ''' message drop-down, walking the array from its end.
    ''' </summary>
    Private Sub UpdateMeldungen()
        tsUpdateMeldungen = Now
        ' Lower bound for message timestamps. It is never raised, so every entry dated from this
        ' point on qualifies.
        Dim tsLastMeldung As Date = CDate("01.01.2000 00:00")
        Dim tsMOS As String = ""
        If EDAkt.Aktiv > 0 Then


            FrmTEL_MDI.tsrMeldButton.DropDownItems.Clear()
            ' Only entries with at least seven fields whose first field does not start with "-"
            ' are used. Because the lower bound stays fixed, the status text comes from the last
            ' such entry in array order whose time parses.
            For mi = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                If EDAkt.Meldungen(mi) Is Nothing = False Then
                    If EDAkt.Meldungen(mi).Trim <> "" Then
                        Dim MSplit() As String = EDAkt.Meldungen(mi).Split(Delimiter2)
                        If UBound(MSplit) > 5 Then
                            If MSplit(0).StartsWith("-") = False Then
                                ' An entry whose time cannot be parsed is skipped silently.
                                Try
                                    Dim tsmeld As Date = CDate(MSplit(0))
                                    If tsmeld >= tsLastMeldung Then
                                        tsMOS = tsmeld.ToString("HH:mm dd.MM.") & " " & MSplit(2) & " " & MSplit(4) & "=>" & MSplit(5) & ": " & MSplit(6)
                                    End If

                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    End If
                End If
            Next

            ' Empty when no message qualifies.
            FrmTEL_MDI.tsrStatusMeldAkt.Text = tsMOS

            Dim maxM As Integer = 0
            ' Walks from the end of the array to the start, so the last entries come first in the
            ' drop-down.
            For mi = UBound(EDAkt.Meldungen) To LBound(EDAkt.Meldungen) Step -1   ' falschrum, s.o.
                If EDAkt.Meldungen(mi) Is Nothing = False Then
                    If EDAkt.Meldungen(mi).Trim <> "" Then
                        Dim MSplit() As String = EDAkt.Meldungen(mi).Split(Delimiter2)
                        If UBound(MSplit) > 5 Then
                            If MSplit(0).StartsWith("-") = False Then
                                Try
                                    ' Only the first 15 qualifying entries become menu items.
                                    ' Entries after that are only counted, so the count can exceed
                                    ' 15 and trigger the "(...)" entry. Example: 20 entries give
                                    ' 15 items plus "(...)".
                                    If maxM < 15 Then
                                        Dim tsneu As Date = CDate(MSplit(0))
                                        tsMOS = tsneu.ToString("HH:mm dd.MM.") & "  " & MSplit(2) & " " & MSplit(4) & ">>" & MSplit(5) & ": " & MSplit(6)
                                        FrmTEL_MDI.tsrMeldButton.DropDownItems.Add(tsMOS)
                                    End If
                                    ' For the first 15 entries this line is reached only if the
                                    ' time parsed, so unparsable ones do not count.
                                    maxM += 1
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    End If
                End If
            Next
            If maxM > 15 Then
                FrmTEL_MDI.tsrMeldButton.DropDownItems.Add("(...)")
            End If

        Else
            ' For an inactive operation only the status text is cleared. The drop-down keeps its
            ' last items.
            FrmTEL_MDI.tsrStatusMeldAkt.Text = ""
        End If

    End Sub
#End Region

#Region "HelperFunctions"

#Region "Bereich ImageListIndex"
    ''' <summary>
    ''' Maps a priority to an image index: "1" to "9" map to 1 to 9, and "hoch", "mittel" and
    ''' "niedrig" map to 11, 12 and 13 regardless of case. Anything else gives 0.
    ''' </summary>
    Private Function ImageListIndexNachPrio(ByVal Prio As String) As Integer
        Dim ret As Integer = 0
        If Prio = "1" Then ret = 1
        If Prio = "2" Then ret = 2
        If Prio = "3" Then ret = 3
        If Prio = "4" Then ret = 4
        If Prio = "5" Then ret = 5
        If Prio = "6" Then ret = 6
        If Prio = "7" Then ret = 7
        If Prio = "8" Then ret = 8
        If Prio = "9" Then ret = 9
        If Prio.ToLower = "hoch" Then ret = 11
        If Prio.ToLower = "mittel" Then ret = 12
        If Prio.ToLower = "niedrig" Then ret = 13
        Return ret
    End Function

    ''' <summary>
    ''' An icon name "$0" to "$16" gives the matching index 0 to 16. Any other icon name, or an EID
    ''' with no drawing object, gives -1.
    ''' </summary>
    Private Function ImageListIndexNachEID(ByVal EID As String) As Integer
        Dim retval As Integer = -1
        If edToDrawColl.Contains(EID) Then
            Dim o As edObjektClass = edToDrawColl(EID)
            If o.IconFile = "$0" Then retval = 0
            If o.IconFile = "$1" Then retval = 1
            If o.IconFile = "$2" Then retval = 2
            If o.IconFile = "$3" Then retval = 3
            If o.IconFile = "$4" Then retval = 4
            If o.IconFile = "$5" Then retval = 5
            If o.IconFile = "$6" Then retval = 6
            If o.IconFile = "$7" Then retval = 7
            If o.IconFile = "$8" Then retval = 8
            If o.IconFile = "$9" Then retval = 9
            If o.IconFile = "$10" Then retval = 10
            If o.IconFile = "$11" Then retval = 11
            If o.IconFile = "$12" Then retval = 12
            If o.IconFile = "$13" Then retval = 13
            If o.IconFile = "$14" Then retval = 14
            If o.IconFile = "$15" Then retval = 15
            If o.IconFile = "$16" Then retval = 16
        End If
        Return retval

    End Function

#End Region

    ''' <summary>
    ''' Joins the names (field 0) of units whose status is above 8 with commas and strips the
    ''' trailing comma. Example: A in status 9 and B in status 3 give "A". Entries with nine fields
    ''' or fewer are ignored.
    ''' </summary>
    Private Function EinheitenDispo(ByVal locE As EDokuClass) As String
        Dim erg As String = ""
        For i = LBound(locE.Einheiten) To UBound(locE.Einheiten)
            If locE.Einheiten(i) Is Nothing = False Then
                If locE.Einheiten(i).Trim <> "" Then
                    If UBound(locE.Einheiten(i).Split(Delimiter2)) > 8 Then
                        If StatusAktuell(locE.Einheiten(i)) > 8 Then ' Status >  8 = verfügbar, egal ob frei oder im Einsatz
                            erg &= GetElem(locE.Einheiten(i), 0, Delimiter2) & ","
                        End If
                    End If
                End If
            End If
        Next
        If erg.EndsWith(",") Then erg = erg.Substring(0, erg.Length - 1)
        Return erg.Trim
    End Function

    ''' <summary>
    ''' Same joining as EinheitenDispo, but for units in status 1 or 2. It fills the free-units
    ''' column of the mission list.
    ''' </summary>
    Private Function EinheitenFrei(ByVal locE As EDokuClass) As String
        Dim erg As String = ""
        For i = LBound(locE.Einheiten) To UBound(locE.Einheiten)
            If locE.Einheiten(i) Is Nothing = False Then
                If locE.Einheiten(i).Trim <> "" Then
                    If UBound(locE.Einheiten(i).Split(Delimiter2)) > 8 Then
                        Select Case StatusAktuell(locE.Einheiten(i))
                            Case 1, 2 ' Auftrag, Bereitschaft
                                erg &= GetElem(locE.Einheiten(i), 0, Delimiter2) & ","
                        End Select
                    End If
                End If
            End If
        Next
        If erg.EndsWith(",") Then erg = erg.Substring(0, erg.Length - 1)
        Return erg.Trim
    End Function
    ''' <summary>
    ''' Same joining for units in status 3 or 4. A non-empty result also marks an open mission as in
    ''' progress.
    ''' </summary>
    Private Function EinheitenEinsatz(ByVal locE As EDokuClass) As String
        Dim erg As String = ""
        For i = LBound(locE.Einheiten) To UBound(locE.Einheiten)
            If locE.Einheiten(i) Is Nothing = False Then
                If locE.Einheiten(i).Trim <> "" Then
                    If UBound(locE.Einheiten(i).Split(Delimiter2)) > 8 Then
                        Select Case StatusAktuell(locE.Einheiten(i))
                            Case 3, 4 ' AAO, Einsatzstelle
                                erg &= GetElem(locE.Einheiten(i), 0, Delimiter2) & ","
                        End Select
                    End If
                End If
            End If
        Next
        If erg.EndsWith(",") Then erg = erg.Substring(0, erg.Length - 1)
        Return erg.Trim
    End Function

    ''' <summary>
    ''' Returns True when any unit entry with more than nine fields is in status 3 or 4. The result
    ''' does not depend on locRufname.
    ''' </summary>
    Private Function EinheitenEinsatzCheck(ByVal locE As EDokuClass, ByVal locRufname As String) As Boolean
        Dim erg As Boolean = False
        For i = LBound(locE.Einheiten) To UBound(locE.Einheiten)
            If locE.Einheiten(i) Is Nothing = False Then
                If locE.Einheiten(i).Trim <> "" Then
                    If UBound(locE.Einheiten(i).Split(Delimiter2)) > 8 Then
                        Select Case StatusAktuell(locE.Einheiten(i))
                            Case 3, 4 ' AAO, Einsatzstelle
                                erg = True
                        End Select
                    End If
                End If
            End If
        Next
        Return erg
    End Function
    ''' <summary>
    ''' Looks up the first unit entry whose name matches Rufname and returns the time of the given
    ''' status. Statuses 3, 4, 1, 2, 7, 8, 11, 12 and 6 map in that order to fields 6 to 14. At
    ''' least 15 fields are needed.
    ''' </summary>
    Private Function StatusEinheitTS(ByVal EID As String, ByVal Rufname As String, ByVal Status As Integer) As Date
        If EinsatzColl.Contains(EID) Then
            Dim locE As EDokuClass = EinsatzColl(EID)
            For i = LBound(locE.Einheiten) To UBound(locE.Einheiten)
                If locE.Einheiten(i) Is Nothing = False Then
                    If locE.Einheiten(i).Trim <> "" Then
                        Dim PSplit() As String = locE.Einheiten(i).Split(Delimiter2)
                        If UBound(PSplit) > 4 Then
                            If PSplit(0) = Rufname Then
                                If UBound(PSplit) > 13 Then
                                    If Status = 3 Then Return XDate(PSplit(6))
                                    If Status = 4 Then Return XDate(PSplit(7))
                                    If Status = 1 Then Return XDate(PSplit(8))
                                    If Status = 2 Then Return XDate(PSplit(9))
                                    If Status = 7 Then Return XDate(PSplit(10))
                                    If Status = 8 Then Return XDate(PSplit(11))
                                    If Status = 11 Then Return XDate(PSplit(12))
                                    If Status = 12 Then Return XDate(PSplit(13))
                                    If Status = 6 Then Return XDate(PSplit(14))
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' Marker value when the mission is unknown, the unit is absent, the entry is too short or
        ' the status is not mapped. Callers must treat it as "no timestamp".
        Return CDate("01.01.2000 00:00:00")
    End Function

#End Region

End Class
