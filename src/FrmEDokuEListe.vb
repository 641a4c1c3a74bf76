' Lists the entries of the shared EListe array in a ListView and lets the user take one of them
' over into the FrmEDoku documentation form. Timer1 polls the shared EDListeChanged flag and calls
' UpdateListView, which rebuilds the list. The rebuild colours entries by age and open state,
' applies the text filter and the hidden-entry switch, and picks an open entry for the quick
' take-over button. Both take-over handlers follow the same order: reset the shared EDAkt data,
' close the detail forms, set the EID, send two updates, then hide this form. Window size,
' position and state are kept in My.Settings.
Imports System.Windows.Forms

Public Class FrmEDokuEListe

    ''' <summary>
    ''' Header that is sorted now. Its text carries a two-character "&gt; " or "&lt; " prefix, which
    ''' ColumnClick strips before it marks the next column.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' Toggled with Ctrl+A. When True, entries whose EinsatzNr starts with "---" are listed as
    ''' well.
    ''' </summary>
    Private ShowHidden As Boolean = False

    Private Sub SettingsSave()
        My.Settings.FrmEDokuEListeWindow = WindowState
        ' Size is stored only in the Normal state, so a maximized or minimized window does not
        ' overwrite the restored size.
        If WindowState = FormWindowState.Normal Then
            My.Settings.FrmEDokuEListeHeight = Height
            My.Settings.FrmEDokuEListeWidth = Width
        End If
        My.Settings.FrmEDokuEListeLastPosition = Me.Location
        My.Settings.Save()
    End Sub

    Sub SettingsLoad()
        Try
            Me.Height = My.Settings.FrmEDokuEListeHeight
            Me.Width = My.Settings.FrmEDokuEListeWidth
            ' A saved X of -1 counts as no saved position, so the current location is recorded
            ' instead. Any exception is swallowed, and the form keeps whatever values were already
            ' applied.
            If My.Settings.FrmEDokuEListeLastPosition.X = -1 Then
                My.Settings.FrmEDokuEListeLastPosition = Me.Location
            Else
                Me.Location = SetOnScreen(My.Settings.FrmEDokuEListeLastPosition)
            End If
            Me.WindowState = My.Settings.FrmEDokuEListeWindow
        Catch ex As Exception

        End Try
    End Sub

    Sub UpdateListView()
        If TouchMode = 1 Then
            lvwEListe.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
        End If
        If TouchMode >= 2 Then
            lvwEListe.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
        End If

        ' "x" is a placeholder of length 1 that fails the length > 3 test at the end, so the
        ' button stays hidden unless the loop stores an EID here.
        btnOffenUebernehmen.Tag = "x"
        lvwEListe.BeginUpdate()
        lvwEListe.Items.Clear()

        ' Replaces any column sorter set by ColumnClick with the name comparer on every rebuild.
        lvwEListe.ListViewItemSorter = New ListViewItemComparerByName
        FrmQuickButton.ElisteAkt()

        ' Reset to the normal colour first. It turns yellow again only if the loop finds an open
        ' entry younger than 24 hours.
        FrmEDoku.btnEinsaetze.BackColor = Drawing.Color.FromKnownColor(KnownColor.Control)

        For i = LBound(EListe) To UBound(EListe)
            If Not IsNothing(EListe(i)) Then

                Dim lviEinsatz As New ListViewItem(EListe(i).StichwortText)
                Dim tmpEnd As String = ""
                Dim doShow As Boolean = True
                ' An end time earlier than the start marks the entry as still open. Such entries
                ' are shown as "OFFEN" and highlighted yellow.
                If EListe(i).ZeitEnde < EListe(i).ZeitBeginn Then
                    tmpEnd = "OFFEN"
                    lviEinsatz.BackColor = Color.Yellow

                    Dim ts As TimeSpan = Now().Subtract(EListe(i).ZeitBeginn)

                    ' Only open entries under 24 hours old feed the quick button. If several
                    ' qualify, the last one in array order wins, because each overwrites Tag and
                    ' Text.
                    If ts.TotalHours < 24 Then
                        FrmEDoku.btnEinsaetze.BackColor = Color.Yellow
                        btnOffenUebernehmen.BackColor = Color.Yellow
                        btnOffenUebernehmen.Tag = EListe(i).EID
                        btnOffenUebernehmen.Text = EListe(i).StichwortText & ": " & EListe(i).Ort & ", " & EListe(i).Strasse & " " & EListe(i).Hausnummer
                        If TouchMode > 0 Then
                            btnOffenUebernehmen.Visible = True
                        End If
                    End If
                Else
                    tmpEnd = EListe(i).ZeitEnde.ToString("dd.MM. HH:mm")
                End If

                ' Case-sensitive substring search across several fields, where one match is
                ' enough. The start time is tested in "dd.MM.yyyy HH:mm" form and as a long date,
                ' so typing "14:30" matches any entry that started at 14:30.
                If txtFilter.Text <> "" Then
                    doShow = False
                    If EListe(i).EinsatzNr.Contains(txtFilter.Text) Then doShow = True
                    If EListe(i).Ort.Contains(txtFilter.Text) Then doShow = True
                    If EListe(i).StichwortText.Contains(txtFilter.Text) Then doShow = True
                    If EListe(i).Strasse.Contains(txtFilter.Text) Then doShow = True
                    If EListe(i).Text.Contains(txtFilter.Text) Then doShow = True
                    If EListe(i).ZeitBeginn.ToString("dd.MM.yyyy HH:mm").Contains(txtFilter.Text) Then doShow = True
                    If EListe(i).ZeitBeginn.ToLongDateString.Contains(txtFilter.Text) Then doShow = True
                End If


                Dim ts2 As TimeSpan = Now().Subtract(EListe(i).ZeitBeginn)
                ' Runs after the yellow marking, so an open entry that started 50 hours ago ends
                ' up gray.
                If ts2.TotalHours > 48 Then
                    lviEinsatz.BackColor = Color.LightGray
                End If

                ' Subitem order must follow the column order, because ListViewComparer sorts by
                ' column index.
                With lviEinsatz.SubItems
                    .Add(EListe(i).EinsatzNr.Replace("---", ""))
                    .Add(EListe(i).Ort)
                    .Add(EListe(i).Strasse & " " & EListe(i).Hausnummer)
                    .Add(EListe(i).Text)
                    .Add(EListe(i).ZeitBeginn.ToString("dd.MM. HH:mm"))
                    .Add(tmpEnd)
                    .Add(EListe(i).EID)
                    .Add(EListe(i).BerechtigungText)
                    .Add(EListe(i).GrPRI)
                End With
                ' Tag carries the EID that the double-click take-over reads. Name holds ZeitBeginn
                ' as ToBinary text.
                lviEinsatz.Tag = EListe(i).EID
                lviEinsatz.Name = EListe(i).ZeitBeginn.ToBinary.ToString

                ' Each visible item is inserted at index 0, so later array entries land above
                ' earlier ones.
                If ShowHidden = True Or EListe(i).EinsatzNr.StartsWith("---") = False Then
                    If doShow = True Then lvwEListe.Items.Insert(0, lviEinsatz)
                End If
            End If
        Next

        For Each clmHeader As ColumnHeader In lvwEListe.Columns
            ' A width of -2 sizes each column to fit both its content and its header.
            clmHeader.Width = -2
        Next
        lvwEListe.EndUpdate()


        ' The button is shown only when a real EID replaced the "x" placeholder.
        If btnOffenUebernehmen.Tag IsNot Nothing AndAlso btnOffenUebernehmen.Tag.ToString.Length > 3 And TouchMode >= 0 Then
            btnOffenUebernehmen.Visible = True
        Else
            btnOffenUebernehmen.Visible = False
        End If

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' The flag is cleared before the rebuild. The interval is restored to 1200 after the 300
        ' ms delay that txtFilter_TextChanged sets.
        If EDListeChanged > 0 Then
            EDListeChanged = 0
            UpdateListView()
        End If
        If Timer1.Interval < 1200 Then Timer1.Interval = 1200
    End Sub


    Private Sub lvwEListe_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvwEListe.ColumnClick
        ' Variables used to track the selected column.
        Dim clumn As ColumnHeader = Me.lvwEListe.Columns(e.Column)
        ' First prepare the ListView for the update.
        lvwEListe.BeginUpdate()

        Dim sortOrder As SortOrder
        ' First click on any column sorts ascending. A repeat click on the same column toggles the
        ' order by reading its prefix: "> Ort" becomes "< Ort" (descending), and the next click
        ' gives "> Ort" again. A different column always starts ascending.
        If m_SortingColumn Is Nothing Then
            ' New selection.
            sortOrder = SortOrder.Ascending

        Else
            ' See if this is the same column.
            If clumn.Equals(m_SortingColumn) Then
                If m_SortingColumn.Text.StartsWith("> ") Then
                    sortOrder = SortOrder.Descending
                Else
                    sortOrder = SortOrder.Ascending
                End If
            Else
                sortOrder = SortOrder.Ascending
            End If
            ' The old prefix is removed before the new one is added, so prefixes never pile up,
            ' including when the same column is clicked again.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If

        ' Save the new sort column.
        m_SortingColumn = clumn

        ' Display the new sort order.
        If sortOrder = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        lvwEListe.ListViewItemSorter = New ListViewComparer(e.Column, sortOrder)
        ' Perform the sort with these new sort options.
        lvwEListe.Sort()
        For Each clmHeader As ColumnHeader In lvwEListe.Columns
            clmHeader.Width = -2
        Next
        lvwEListe.EndUpdate()

    End Sub

    Private Sub btnOffenUebernehmen_Click(sender As System.Object, e As System.EventArgs) Handles btnOffenUebernehmen.Click
        ' Takes over the entry whose EID UpdateListView stored in the button Tag. The steps match
        ' the double-click handler, except that window settings are not saved here.
        If btnOffenUebernehmen.Tag IsNot Nothing AndAlso btnOffenUebernehmen.Tag.ToString.Length > 3 Then

            Dim eid As String = btnOffenUebernehmen.Tag.ToString

            ' Controls are disabled and pending messages processed so the disabled state is
            ' painted before the reset work runs.
            lvwEListe.Enabled = False
            btnEinsatzNeu.Enabled = False
            btnUebernehmen.Enabled = False

            lvwEListe.Refresh()
            Refresh()
            My.Application.DoEvents()

            ' Order matters here: document data is cleared, the six sections are reset from the
            ' defaults, the entry is marked active and the lists reloaded, the detail forms are
            ' closed, and only then is the EID set.
            FrmEDoku.EinsatzDokuDatenLoeschen()

            EDAkt.Abschnitte(0) = EDVorgabenAbschnitt(0)
            EDAkt.Abschnitte(1) = EDVorgabenAbschnitt(1)
            EDAkt.Abschnitte(2) = EDVorgabenAbschnitt(2)
            EDAkt.Abschnitte(3) = EDVorgabenAbschnitt(3)
            EDAkt.Abschnitte(4) = EDVorgabenAbschnitt(4)
            EDAkt.Abschnitte(5) = EDVorgabenAbschnitt(5)

            EDAkt.Aktiv = 1
            FrmEDoku.SetzeListen()

            FrmEDokuEinheiten.Close()
            FrmEDokuPersonal.Close()
            FrmEDokuMat.Close()
            FrmEDokuPersEinh.Close()

            If FrmTEL_MDI.Visible = True Then FrmTEL_MDI.Close()

            EDZeitUebernommen = Now()

            EDAkt.EID = eid

            FrmEDoku.EinsatzDokuFelderAktiv(True) 'Eingabefelder freigeben
            ' Sends update code 1 with the EID and user name joined by Delimiter2, then code 90
            ' with the user name.
            FrmEDoku.SendeUpdate(1, EDAkt.EID & Delimiter2 & ChatUserName)
            FrmEDoku.SendeUpdate(90, ChatUserName & Delimiter2)
            FrmEDoku.BringToFront()
            Me.Hide()

            ' Controls are re-enabled after hiding, so the form works the next time it is shown.
            lvwEListe.Enabled = True
            btnEinsatzNeu.Enabled = True
            btnUebernehmen.Enabled = True
            EinsatzAkt.Aktiv = 1
            ' Clears the route collection and GoogleLatIDs so nothing from a previous entry stays
            ' on the map.
            Form1.RouteColl.Clear()
            Form1.SetzeKontextMenuKarte()
            GoogleLatIDs = ""
        End If
    End Sub

    Private Sub lvwEListe_DoubleClick(sender As System.Object, e As System.EventArgs) Handles btnUebernehmen.Click, lvwEListe.DoubleClick
        ' Handles both the button click and a double-click. It acts only when exactly one item is
        ' selected, and takes that item's Tag as the EID.
        If lvwEListe.SelectedItems.Count = 1 Then
            Dim eid As String = lvwEListe.SelectedItems(0).Tag.ToString

            lvwEListe.Enabled = False
            btnEinsatzNeu.Enabled = False
            btnUebernehmen.Enabled = False

            lvwEListe.Refresh()
            Refresh()
            My.Application.DoEvents()

            FrmEDoku.EinsatzDokuDatenLoeschen()

            EDAkt.Abschnitte(0) = EDVorgabenAbschnitt(0)
            EDAkt.Abschnitte(1) = EDVorgabenAbschnitt(1)
            EDAkt.Abschnitte(2) = EDVorgabenAbschnitt(2)
            EDAkt.Abschnitte(3) = EDVorgabenAbschnitt(3)
            EDAkt.Abschnitte(4) = EDVorgabenAbschnitt(4)
            EDAkt.Abschnitte(5) = EDVorgabenAbschnitt(5)

            EDAkt.Aktiv = 1
            FrmEDoku.SetzeListen()

            FrmEDokuEinheiten.Close()
            FrmEDokuPersonal.Close()
            FrmEDokuMat.Close()
            FrmEDokuPersEinh.Close()

            If FrmTEL_MDI.Visible = True Then FrmTEL_MDI.Close()

            EDZeitUebernommen = Now()

            EDAkt.EID = eid

            FrmEDoku.EinsatzDokuFelderAktiv(True) 'Eingabefelder freigeben
            FrmEDoku.SendeUpdate(1, EDAkt.EID & Delimiter2 & ChatUserName)
            FrmEDoku.SendeUpdate(90, ChatUserName & Delimiter2)
            FrmEDoku.BringToFront()
            SettingsSave()
            Me.Hide()

            lvwEListe.Enabled = True
            btnEinsatzNeu.Enabled = True
            btnUebernehmen.Enabled = True
            EinsatzAkt.Aktiv = 1
            Form1.RouteColl.Clear()
            Form1.SetzeKontextMenuKarte()
            GoogleLatIDs = ""
        End If
    End Sub

    Private Sub lvwEListe_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvwEListe.SelectedIndexChanged
        ' Keeps the button in step with the exactly-one-selected rule that the take-over handler
        ' checks.
        If lvwEListe.SelectedItems.Count = 1 Then
            btnUebernehmen.Enabled = True
        Else
            btnUebernehmen.Enabled = False
        End If
    End Sub

    Private Sub btnEinsatzNeu_Click(sender As System.Object, e As System.EventArgs) Handles btnEinsatzNeu.Click
        EDEinsatzNeu = 1
        FrmEDokuPersEinh.Close()

        Form1.BringToFront()
        FrmNeuerEinsatz.Show()
        FrmNeuerEinsatz.BringToFront()
        ' With an entry already active, the new one is not a main entry and inherits its time plus
        ' an "Ort*Strasse" string. Otherwise it is a main entry starting now, marked with "xxx".
        ' AnAlleSendenAus = 1 forces the main-entry box off in both cases.
        If EinsatzAkt.Aktiv = 1 Then
            FrmNeuerEinsatz.chkHaupteinsatz.Checked = False
            EDtempZeit = EinsatzAkt.Zeit
            EDtempStrOrt = EinsatzAkt.Ort & "*" & EinsatzAkt.Strasse
        Else
            FrmNeuerEinsatz.chkHaupteinsatz.Checked = True
            EDtempZeit = Now()
            EDtempStrOrt = "xxx"
        End If
        If AnAlleSendenAus = 1 Then FrmNeuerEinsatz.chkHaupteinsatz.Checked = False

        Me.Hide()
    End Sub

    Private Sub FrmEDokuEListe_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SettingsSave()
    End Sub

    Private Sub FrmEDokuEListe_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+A toggles hidden entries. Ctrl+E sets edMaxAlter to 24 * 365 = 8760 and sends
        ' update code 4 before rebuilding.
        If e.KeyValue = Keys.A And e.Control = True Then
            ShowHidden = Not ShowHidden
            UpdateListView()
        End If
        If e.KeyValue = Keys.E And e.Control = True Then
            edMaxAlter = 24 * 365
            FrmEDoku.SendeUpdate(4)
            UpdateListView()
        End If
    End Sub

    Private Sub FrmEDokuEListe_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        My.Application.DoEvents()
        SettingsLoad()
        UpdateListView()
        ' Raising the flag after the first rebuild makes the next timer tick rebuild once more.
        EDListeChanged = 1
    End Sub

    Private Sub btnEinsatzImport_Click(sender As System.Object, e As System.EventArgs) Handles btnEinsatzImport.Click
        If FrmEDokuEinsImport.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim retVal As Integer = FrmEDoku.EinsatzImport(My.Settings.ImportFilename, edEinsatzImportModus, edEinsatzImportZeitstempel)
            ' The result sign decides the message: positive means success, reported only when
            ' edEinsatzImportModus is below 2; zero means no data; negative means an error.
            If retVal > 0 Then
                If edEinsatzImportModus < 2 Then
                    MessageBox.Show("Import abgeschlossen. Der Einsatz kann jetzt in der Einsatzliste ausgewählt werden.", "Einsatz erfolgreich importiert!", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            ElseIf retVal = 0 Then
                MessageBox.Show("Keine Daten zum Importieren gefunden.", "Einsatz Import fehlgeschlagen!", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ElseIf retVal < 0 Then
                MessageBox.Show("Es ist ein Fehler aufgetreten.", "Einsatz Import fehlgeschlagen!", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    Private Sub FrmEDokuEListe_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' The button width follows the form width with two offsets. At a width of 1200 the button
        ' gets 611; at 900 it gets 433.
        If Me.Width > 1000 Then
            btnOffenUebernehmen.Width = Me.Width - 589
        Else
            btnOffenUebernehmen.Width = Me.Width - 467
        End If
    End Sub

    Private Sub txtFilter_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFilter.TextChanged
        ' Restarting the timer on each keystroke delays the rebuild until typing pauses for 300
        ' ms. The tick handler then restores the interval to 1200.
        Timer1.Stop()
        Timer1.Interval = 300
        EDListeChanged = 1
        Timer1.Start()
    End Sub

End Class
