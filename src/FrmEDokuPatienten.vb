' Edits the patient records of the active EDAkt entry, each stored as one Delimiter2-joined string
' in a slot of EDAkt.Patienten. UpdateListView parses these strings into lvwPatienten, recounts
' the category totals and refills the autocomplete lists. Selecting a row copies its subitems back
' into the edit fields. btnOK_Click writes the record into the matching or first empty slot and
' passes it to FrmEDoku.SendeUpdate. The PatAktuell snapshot is compared with GetPatAktuell on
' every field change to decide whether OK is enabled. The field order must stay the same in
' btnOK_Click, GetPatAktuell, UpdateListView and the list click handler.
Imports MITARO.ModGlobals

Public Class FrmEDokuPatienten

    ''' <summary>
    ''' The header that currently carries the "&gt; " or "&lt; " sort prefix; it is Nothing until
    ''' the first column click, and ColumnClick strips the prefix from it before moving the
    ''' indicator to the new column.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' Filled once in the Load handler with the call signs from FMScoll and attached to cmbEinheit
    ''' as its autocomplete list.
    ''' </summary>
    Private cmbEinheitAutoCompleteSource As New AutoCompleteStringCollection

    ''' <summary>
    ''' Height and width are saved only in the Normal state, so closing a maximized or minimized
    ''' window keeps the last normal size for SettingsLoad; state and location are always written.
    ''' </summary>
    Private Sub SettingsSave()
        My.Settings.FrmEDokuPatientenWindow = Me.WindowState
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmEDokuPatientenHeight = Me.Height
            My.Settings.FrmEDokuPatientenWidth = Me.Width
        End If
        My.Settings.FrmEDokuPatientenLastPosition = Me.Location
        'save settings to file
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Restores the window state before the size. An X of -1 in the stored position means nothing
    ''' has been stored yet; otherwise the stored point passes through SetOnScreen before it is
    ''' applied.
    ''' </summary>
    Sub SettingsLoad()
        Me.WindowState = My.Settings.FrmEDokuPatientenWindow
        Me.Height = My.Settings.FrmEDokuPatientenHeight
        Me.Width = My.Settings.FrmEDokuPatientenWidth


        If My.Settings.FrmEDokuPatientenLastPosition.X = -1 Then
            'settings loaded first time, replace invalid position with current form coordinates
            My.Settings.FrmEDokuPatientenLastPosition = Me.Location
        Else
            'set position to last saved value
            Me.Location = SetOnScreen(My.Settings.FrmEDokuPatientenLastPosition)
        End If
    End Sub


    ''' <summary>
    ''' Settings are saved only here; btnClose merely hides the form, which does not raise
    ''' FormClosing, so geometry is written only when the form is really closed.
    ''' </summary>
    Private Sub FrmEDokuPatienten_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SettingsSave()
    End Sub

    Private Sub FrmEDokuPatienten_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SettingsLoad()

        ' Selects the first Abschnitt entry, so the combo box must contain at least one item at
        ' load time.
        cmbAbschnitt.SelectedIndex = 0

        txtZeitAusgang.Text = ""
        ' Eingang defaults to the current time, in the same "dd.MM.yy HH:mm" format used by the
        ' time buttons and the Ausgang normalization.
        txtZeitEingang.Text = Now.ToString("dd.MM.yy HH:mm")

        UpdateListView()

        ' Autocomplete for the unit field takes the call signs in FMScoll as they stand when the
        ' form loads; later additions reach only the dropdown items, through cmbEinheit_Enter.
        For Each MyItem As FahrzeugClass In FMScoll
            cmbEinheitAutoCompleteSource.Add(MyItem.Funkrufname)
        Next

        Me.cmbEinheit.AutoCompleteCustomSource = Me.cmbEinheitAutoCompleteSource
        Me.cmbEinheit.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Hiding keeps this instance, its fields, its sort state and PatAktuell for the next time
        ' it is shown.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Saves only when EDAkt.Aktiv is above zero and a number is entered; in every case the list is
    ''' then rebuilt and the edit fields are reset.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click 'Add or Update Einsatz()

        If EDAkt.Aktiv > 0 And txtNummer.Text.Trim <> "" Then

            ' Every field goes through DelimX and the result is written back into its control, so
            ' the slot search below compares the processed number. Each of these writes also
            ' raises the TextChanged handlers.
            txtAdresse.Text = DelimX(txtAdresse.Text)
            cmbEinheit.Text = DelimX(cmbEinheit.Text)
            cmbAbschnitt.Text = DelimX(cmbAbschnitt.Text)
            txtBemerkung.Text = DelimX(txtBemerkung.Text)
            txtNachname.Text = DelimX(txtNachname.Text)
            txtNummer.Text = DelimX(txtNummer.Text)
            txtTransportart.Text = DelimX(txtTransportart.Text)
            txtTransportziel.Text = DelimX(txtTransportziel.Text)
            txtVerbleib.Text = DelimX(txtVerbleib.Text)
            txtVerletzungsmuster.Text = DelimX(txtVerletzungsmuster.Text)
            txtVorname.Text = DelimX(txtVorname.Text)

            txtTelefon.Text = DelimX(txtTelefon.Text)


            Dim PatUpdate As Integer = -1
            Dim PatFree As Integer = -1

            ' Stops at the first record whose element 0 from GetElem equals the number, and
            ' remembers the first empty slot seen before that point. Example: for slots [patient
            ' 1, empty, patient 2], saving 2 gives PatUpdate 2 and PatFree 1, and saving 5 gives
            ' PatUpdate = PatFree = 1.
            For i = LBound(EDAkt.Patienten) To UBound(EDAkt.Patienten)
                If EDAkt.Patienten(i) IsNot Nothing AndAlso GetElem(EDAkt.Patienten(i), 0, Delimiter2) = txtNummer.Text Then
                    PatUpdate = i
                    Exit For
                End If
                If (EDAkt.Patienten(i) Is Nothing OrElse EDAkt.Patienten(i).Trim = "") And PatFree < 0 Then PatFree = i
            Next
            ' A number with no match goes into the first empty slot; with no match and no empty
            ' slot, PatUpdate stays -1 and nothing is stored.
            If PatUpdate < 0 And PatFree >= 0 Then PatUpdate = PatFree

            If PatUpdate >= 0 Then 'Update

                Dim StrUpdate = "+"

                ' Codes 0 to 5 are the values UpdateListView counts and the click handler maps
                ' back to radio buttons; "-1" means no category is chosen and is counted in no
                ' group.
                Dim PatKategorie = "-1"
                Dim PatGeschlecht = ""

                If rbnGeschlechtM.Checked Then PatGeschlecht = "M"
                If rbnGeschlechtW.Checked Then PatGeschlecht = "W"
                If rbnExitus.Checked Then PatKategorie = "4"
                If rbnLeicht.Checked Then PatKategorie = "1"
                If rbnMittel.Checked Then PatKategorie = "2"
                If rbnSchwer.Checked Then PatKategorie = "3"
                If rbnOÜ.Checked Then PatKategorie = "5"
                If rbnUnverletzt.Checked Then PatKategorie = "0"

                ' Record layout: 0 Nummer, 1 Nachname, 2 Vorname, 3 Adresse, 4 Kategorie, 5
                ' Verletzungsmuster, 6 Transportziel, 7 Transportart, 8 Verbleib, 9 Einheit, 10
                ' Abschnitt, 11 Bemerkung, 12 ZeitEingang, 13 ZeitAusgang, 14 Geschlecht, 15
                ' Telefon. GetPatAktuell and UpdateListView use the same positions.
                EDAkt.Patienten(PatUpdate) = txtNummer.Text.Trim & Delimiter2 & txtNachname.Text.Trim & Delimiter2 & txtVorname.Text.Trim & Delimiter2 & txtAdresse.Text.Trim & Delimiter2 & PatKategorie & Delimiter2 & txtVerletzungsmuster.Text.Trim & Delimiter2 & txtTransportziel.Text.Trim & Delimiter2 & txtTransportart.Text.Trim & Delimiter2 & txtVerbleib.Text.Trim & Delimiter2 & cmbEinheit.Text.Trim & Delimiter2 & cmbAbschnitt.Text.Trim & Delimiter2 & txtBemerkung.Text.Trim & Delimiter2 & txtZeitEingang.Text.Trim & Delimiter2 & txtZeitAusgang.Text.Trim & Delimiter2 & PatGeschlecht & Delimiter2 & txtTelefon.Text.Trim

                ' The flag is "&" only when no empty slot was seen before the search stopped. In
                ' the example above, saving number 1 sends "&" and saving number 2 sends "+".
                If PatFree < 0 Then
                    StrUpdate = "&"
                Else
                    StrUpdate = "+"
                End If

                ' The stored record and its flag are handed to FrmEDoku.SendeUpdate with code 46.
                FrmEDoku.SendeUpdate(46, EDAkt.Patienten(PatUpdate), StrUpdate)

            Else 'wenn String = "" oder Array vollständig belegt ist


            End If

        End If


        btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
        btnOK.Enabled = False

        UpdateListView()


        ' Clearing txtNummer fires txtFeld_TextChanged, which keeps OK disabled while the number
        ' is empty.
        txtNummer.Text = ""
        txtAdresse.Text = ""
        txtBemerkung.Text = ""
        txtNachname.Text = ""
        txtTransportart.Text = ""
        txtTransportziel.Text = ""
        txtVerbleib.Text = ""
        txtVerletzungsmuster.Text = ""
        txtVorname.Text = ""
        txtZeitEingang.Text = Now.ToString("dd.MM.yy HH:mm")
        txtZeitAusgang.Text = ""
        txtTelefon.Text = ""

        ' rbnGeschlechtU is the state that writes an empty Geschlecht field, since only M and W
        ' produce a letter.
        rbnGeschlechtU.Checked = True


        cmbEinheit.Text = ""
        rbnExitus.Checked = False
        rbnLeicht.Checked = False
        rbnMittel.Checked = False
        rbnSchwer.Checked = False
        rbnOÜ.Checked = False
        rbnUnverletzt.Checked = False

        ' txtNummer is unlocked only by btnNeu, so a number can be typed only for a new patient.
        txtNummer.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears the form for a new patient and enables txtNummer; this is the only place that does
    ''' so.
    ''' </summary>
    Private Sub btnNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeu.Click


        txtNummer.Text = ""
        txtAdresse.Text = ""
        txtBemerkung.Text = ""
        txtNachname.Text = ""
        txtTransportart.Text = ""
        txtTransportziel.Text = ""
        txtVerbleib.Text = ""
        txtVerletzungsmuster.Text = ""
        txtVorname.Text = ""
        cmbEinheit.Text = ""
        rbnExitus.Checked = False
        rbnLeicht.Checked = False
        rbnMittel.Checked = False
        rbnSchwer.Checked = False
        rbnOÜ.Checked = False
        rbnUnverletzt.Checked = False

        txtZeitEingang.Text = Now.ToString("dd.MM.yy HH:mm")
        txtZeitAusgang.Text = ""
        txtTelefon.Text = ""
        rbnGeschlechtU.Checked = True

        txtNummer.Enabled = True
        ' Focusing txtNummer lets txtNummer_Enter propose the next number while the field is
        ' empty.
        txtNummer.Focus()

        ' The snapshot is taken after focusing, so it holds whatever txtNummer shows at that
        ' point. OK then becomes available only after the user changes something.
        PatAktuell = GetPatAktuell()

        ' The clearing above ran the change handlers against the previous snapshot, which may have
        ' enabled OK; this turns it off again.
        btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
        btnOK.Enabled = False

    End Sub

    ''' <summary>
    ''' Used with Invoke so that UpdateListView can re-run itself on the form's thread.
    ''' </summary>
    Delegate Sub UpdateListViewDelegate()
    ''' <summary>
    ''' Rebuilds the rows, the category counters and the autocomplete lists from EDAkt.Patienten. It
    ''' is public and marshals itself through Invoke when called from a thread other than the
    ''' form's.
    ''' </summary>
    Public Sub UpdateListView() 'Liste aktualisieren

        If Me.InvokeRequired Then
            Dim d As New UpdateListViewDelegate(AddressOf UpdateListView)
            Me.Invoke(d)
        Else
            ' TouchMode 1 sets an 18-pixel font and TouchMode 2 or higher sets 24 pixels; other
            ' values leave the font unchanged.
            If TouchMode = 1 Then lvwPatienten.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            If TouchMode >= 2 Then lvwPatienten.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)


            ' The rows are cleared even when EDAkt.Aktiv is not above zero; in that case the
            ' counters and labels are left untouched.
            lvwPatienten.Items.Clear()

            If EDAkt.Aktiv > 0 Then

                txtAdresse.AutoCompleteCustomSource.Clear()
                txtBemerkung.AutoCompleteCustomSource.Clear()
                txtNachname.AutoCompleteCustomSource.Clear()
                txtVerletzungsmuster.AutoCompleteCustomSource.Clear()
                txtTransportziel.AutoCompleteCustomSource.Clear()


                lvwPatienten.BeginUpdate()

                ' Each string lists the values already added to one autocomplete list, each ended
                ' by "$". A value is skipped when value & "$" already occurs, e.g. once "Nord 2$"
                ' is present, a second "Nord 2" is not added.
                Dim sAdresse As String = ""
                Dim sBemerkung As String = ""
                Dim sName As String = ""
                Dim sVerl As String = ""
                Dim sTransportziel As String = ""

                Dim numTotal As Integer = 0 'Anzahl gesamt
                Dim numShow As Integer = 0 'Anzahl angezeigt

                ' The edPatAnz counters are reset and recounted on every rebuild over all records,
                ' regardless of the search filter.
                edPatAnzEx = 0
                edPatAnzLeicht = 0
                edPatAnzMittel = 0
                edPatAnzSchwer = 0
                edPatAnzOÜ = 0
                edPatAnzUnverl = 0

                For i = LBound(EDAkt.Patienten) To UBound(EDAkt.Patienten)
                    If EDAkt.Patienten(i) IsNot Nothing AndAlso EDAkt.Patienten(i).Trim <> "" Then
                        numTotal += 1

                        ' Field 4 is read before any length check, so every non-empty record needs
                        ' at least five fields here. A value outside 0..5, such as "-1", matches
                        ' no counter.
                        Dim TmpArray() As String = EDAkt.Patienten(i).Split(Delimiter2)
                        If Val(TmpArray(4)) = 0 Then edPatAnzUnverl += 1
                        If Val(TmpArray(4)) = 1 Then edPatAnzLeicht += 1
                        If Val(TmpArray(4)) = 2 Then edPatAnzMittel += 1
                        If Val(TmpArray(4)) = 3 Then edPatAnzSchwer += 1
                        If Val(TmpArray(4)) = 4 Then edPatAnzEx += 1
                        If Val(TmpArray(4)) = 5 Then edPatAnzOÜ += 1

                        ' Case-insensitive substring match over the whole raw record, delimiters
                        ' included, so the search can hit any field.
                        If txtSuche.Text.Trim = "" Or EDAkt.Patienten(i).ToLower.Contains(txtSuche.Text.ToLower) Then

                            numShow += 1

                            Dim TmpBemerkung As String = ""
                            Dim TmpEingang As String = ""
                            Dim TmpAusgang As String = ""
                            Dim TmpTelefonPat As String = ""

                            ' Fields 12 to 15 are used only when the record has at least 16
                            ' fields. TmpBemerkung receives field 14, the Geschlecht letter, which
                            ' lands in subitem 5, where the click handler reads the gender.
                            If UBound(TmpArray) > 14 Then
                                TmpEingang = TmpArray(12)
                                TmpAusgang = TmpArray(13)
                                TmpBemerkung = TmpArray(14)
                                TmpTelefonPat = TmpArray(15)
                            End If

                            ' Records with fewer than 12 fields are still counted in numTotal and
                            ' numShow but get no row.
                            If UBound(TmpArray) > 10 Then

                                ' Subitems: 0 Nummer, 1 Eingang, 2 Ausgang, 3 Nachname, 4 Vorname,
                                ' 5 Geschlecht, 6 category name, 7 Verletzungsmuster, 8 Adresse, 9
                                ' Telefon, 10 Einheit, 11 Abschnitt, 12 Transportziel, 13
                                ' Transportart, 14 Verbleib, 15 Bemerkung. lvwPatienten_Click
                                ' reads the subitems by these indexes.
                                Dim selit As New ListViewItem(TmpArray(0))
                                Dim litms As ListViewItem.ListViewSubItemCollection = selit.SubItems
                                litms.Add(TmpEingang)
                                litms.Add(TmpAusgang)
                                litms.Add(TmpArray(1))
                                litms.Add(TmpArray(2))
                                litms.Add(TmpBemerkung)

                                litms.Add(PatKatName(CInt(Val(TmpArray(4)))))
                                ' Per-subitem colours take effect only with
                                ' UseItemStyleForSubItems off. The raw code goes into Tag so the
                                ' click handler can restore the radio button without parsing the
                                ' displayed name.
                                selit.UseItemStyleForSubItems = False
                                selit.SubItems(6).BackColor = PatKatFarbe(CInt(Val(TmpArray(4))))
                                selit.SubItems(6).ForeColor = PatKatFarbeText(CInt(Val(TmpArray(4))))
                                selit.SubItems(6).Tag = TmpArray(4)

                                litms.Add(TmpArray(5))
                                litms.Add(TmpArray(3))
                                litms.Add(TmpTelefonPat)
                                litms.Add(TmpArray(9))
                                litms.Add(TmpArray(10))
                                litms.Add(TmpArray(6))
                                litms.Add(TmpArray(7))
                                litms.Add(TmpArray(8))
                                litms.Add(TmpArray(11))

                                If Not sAdresse.Contains(TmpArray(3) & "$") Then sAdresse = sAdresse & TmpArray(3) & "$" : txtAdresse.AutoCompleteCustomSource.Add(TmpArray(3))
                                If Not sBemerkung.Contains(TmpArray(11) & "$") Then sBemerkung = sBemerkung & TmpArray(11) & "$" : txtBemerkung.AutoCompleteCustomSource.Add(TmpArray(11))
                                If Not sName.Contains(TmpArray(1) & "$") Then sName = sName & TmpArray(1) & "$" : txtNachname.AutoCompleteCustomSource.Add(TmpArray(1))
                                If Not sVerl.Contains(TmpArray(5) & "$") Then sVerl = sVerl & TmpArray(5) & "$" : txtVerletzungsmuster.AutoCompleteCustomSource.Add(TmpArray(5))
                                If Not sTransportziel.Contains(TmpArray(6) & "$") Then sTransportziel = sTransportziel & TmpArray(6) & "$" : txtTransportziel.AutoCompleteCustomSource.Add(TmpArray(6))

                                ' Inserting at index 0 builds the rows in reverse slot order, with
                                ' the last slot on top.
                                lvwPatienten.Items.Insert(0, selit)

                                ' A width of -2 sizes each column to fit both its header and its
                                ' contents; this is redone after every inserted row.
                                For Each spalte As ColumnHeader In lvwPatienten.Columns
                                    spalte.Width = -2

                                Next
                            End If
                        End If

                    End If
                Next

                lvwPatienten.EndUpdate()

                ' Shows the shown and total counts, e.g. "(3/10)" when the filter matches 3 of 10
                ' records.
                grpSuche.Text = "Suche / Filter (" & numShow.ToString & "/" & numTotal.ToString & ")"

                lblAnzEx.Text = "Ex: " & edPatAnzEx.ToString
                lblAnzLeicht.Text = "L: " & edPatAnzLeicht.ToString
                lblAnzMittel.Text = "M: " & edPatAnzMittel.ToString
                lblAnzSchwer.Text = "S: " & edPatAnzSchwer.ToString
                lblAnzOÜ.Text = "oÜ: " & edPatAnzOÜ.ToString
                lblAnzUn.Text = "Un: " & edPatAnzUnverl.ToString
            End If


        End If
    End Sub

    ''' <summary>
    ''' Reordering the columns rebuilds the whole list.
    ''' </summary>
    Private Sub lvwPatienten_ColumnReordered(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnReorderedEventArgs) Handles lvwPatienten.ColumnReordered
        UpdateListView()
    End Sub

    ''' <summary>
    ''' Auswahl eines Patienten aus der Liste zur späteren Bearbeitung (Wechsel in Bearbeitungsmodus)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub lvwPatienten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPatienten.Click, lvwPatienten.SelectedIndexChanged


        ' Runs on both Click and SelectedIndexChanged. It acts only on a single selection, so an
        ' empty or multiple selection leaves the fields unchanged.
        If lvwPatienten.SelectedItems.Count = 1 Then

            txtNummer.Text = lvwPatienten.SelectedItems(0).Text
            ' The number is locked for an existing patient, so saving finds the same slot again.
            txtNummer.Enabled = False

            txtZeitEingang.Text = lvwPatienten.SelectedItems(0).SubItems(1).Text
            txtZeitAusgang.Text = lvwPatienten.SelectedItems(0).SubItems(2).Text

            txtNachname.Text = lvwPatienten.SelectedItems(0).SubItems(3).Text
            txtVorname.Text = lvwPatienten.SelectedItems(0).SubItems(4).Text

            ' The Tag holds the category code; a code outside 0..5 leaves the category buttons as
            ' they were.
            If lvwPatienten.SelectedItems(0).SubItems(6).Tag IsNot Nothing Then
                If lvwPatienten.SelectedItems(0).SubItems(6).Tag.ToString = "0" Then rbnUnverletzt.Checked = True
                If lvwPatienten.SelectedItems(0).SubItems(6).Tag.ToString = "1" Then rbnLeicht.Checked = True
                If lvwPatienten.SelectedItems(0).SubItems(6).Tag.ToString = "2" Then rbnMittel.Checked = True
                If lvwPatienten.SelectedItems(0).SubItems(6).Tag.ToString = "3" Then rbnSchwer.Checked = True
                If lvwPatienten.SelectedItems(0).SubItems(6).Tag.ToString = "4" Then rbnExitus.Checked = True
                If lvwPatienten.SelectedItems(0).SubItems(6).Tag.ToString = "5" Then rbnOÜ.Checked = True
            End If

            If lvwPatienten.SelectedItems(0).SubItems(5).Text = "M" Then
                rbnGeschlechtM.Checked = True
            ElseIf lvwPatienten.SelectedItems(0).SubItems(5).Text = "W" Then
                rbnGeschlechtW.Checked = True
            Else
                rbnGeschlechtU.Checked = True
            End If

            txtVerletzungsmuster.Text = lvwPatienten.SelectedItems(0).SubItems(7).Text
            txtAdresse.Text = lvwPatienten.SelectedItems(0).SubItems(8).Text
            txtTelefon.Text = lvwPatienten.SelectedItems(0).SubItems(9).Text
            cmbEinheit.Text = lvwPatienten.SelectedItems(0).SubItems(10).Text
            cmbAbschnitt.Text = lvwPatienten.SelectedItems(0).SubItems(11).Text

            txtTransportziel.Text = lvwPatienten.SelectedItems(0).SubItems(12).Text
            txtTransportart.Text = lvwPatienten.SelectedItems(0).SubItems(13).Text
            txtVerbleib.Text = lvwPatienten.SelectedItems(0).SubItems(14).Text
            txtBemerkung.Text = lvwPatienten.SelectedItems(0).SubItems(15).Text


            ' The snapshot is taken after the row is loaded, so OK stays off until a field differs
            ' from the stored record.
            PatAktuell = GetPatAktuell()

            btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnOK.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' The sort direction is kept in the header text. The first click on a column sorts ascending
    ''' with "&gt; ", a second click sees "&gt; " and switches to descending with "&lt; ", and a
    ''' third goes back to ascending. Clicking another column first removes the two-character prefix
    ''' from the old header.
    ''' </summary>
    Private Sub lvwPatienten_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwPatienten.ColumnClick

        Dim new_sorting_column As ColumnHeader = Me.lvwPatienten.Columns(e.Column)
        Me.lvwPatienten.BeginUpdate()

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder
        If (m_SortingColumn Is Nothing) Then
            ' New column. Sort ascending.
            sort_order = Windows.Forms.SortOrder.Ascending
        Else
            ' See if this is the same column.
            If (new_sorting_column.Equals(m_SortingColumn)) Then
                ' Same column. Switch the sort order.
                If (m_SortingColumn.Text.StartsWith("> ")) Then
                    sort_order = Windows.Forms.SortOrder.Descending
                Else
                    sort_order = Windows.Forms.SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                sort_order = Windows.Forms.SortOrder.Ascending
            End If

            ' Remove the old sort indicator.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = new_sorting_column
        If (sort_order = Windows.Forms.SortOrder.Ascending) Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        Me.lvwPatienten.ListViewItemSorter = New ListViewComparer(e.Column, sort_order)
        ' Sort.
        Me.lvwPatienten.Sort()

        ' Resize columns
        For Each anzeigeSpalte As ColumnHeader In Me.lvwPatienten.Columns
            anzeigeSpalte.Width = -2
        Next
        Me.lvwPatienten.EndUpdate()
    End Sub


    ''' <summary>
    ''' Returns the highest numeric patient number plus one, as a string, ignoring records with
    ''' fewer than 7 fields. Example: the numbers "3", "7" and "A1" give a maximum of 7, since
    ''' Val("A1") is 0, so "8" is returned; no records gives "1".
    ''' </summary>
    Private Function NaechstePatNr() As String
        Dim NeuePatNr As Integer = 0

        For i = LBound(EDAkt.Patienten) To UBound(EDAkt.Patienten)
            If EDAkt.Patienten(i) IsNot Nothing AndAlso EDAkt.Patienten(i).Trim <> "" Then
                Dim TmpArray() As String = EDAkt.Patienten(i).Split(Delimiter2)
                If UBound(TmpArray) > 5 Then
                    If CInt(Val(TmpArray(0))) > NeuePatNr Then NeuePatNr = CInt(Val(TmpArray(0)))
                End If
            End If
        Next

        Return Format(NeuePatNr + 1, "")

    End Function

    ''' <summary>
    ''' Builds the same record string as btnOK_Click from the current controls, but without DelimX.
    ''' Comparing it with PatAktuell tells whether anything was edited.
    ''' </summary>
    Private Function GetPatAktuell() As String
        Dim PatKategorie = "-1"
        Dim PatGeschlecht = ""

        If rbnOÜ.Checked Then PatKategorie = "5"
        If rbnExitus.Checked Then PatKategorie = "4"
        If rbnLeicht.Checked Then PatKategorie = "1"
        If rbnMittel.Checked Then PatKategorie = "2"
        If rbnSchwer.Checked Then PatKategorie = "3"
        If rbnUnverletzt.Checked Then PatKategorie = "0"
        If rbnGeschlechtM.Checked Then PatGeschlecht = "M"
        If rbnGeschlechtW.Checked Then PatGeschlecht = "W"
        Return txtNummer.Text.Trim & Delimiter2 & txtNachname.Text.Trim & Delimiter2 & txtVorname.Text.Trim & Delimiter2 & txtAdresse.Text.Trim & Delimiter2 & PatKategorie & Delimiter2 & txtVerletzungsmuster.Text.Trim & Delimiter2 & txtTransportziel.Text.Trim & Delimiter2 & txtTransportart.Text.Trim & Delimiter2 & txtVerbleib.Text.Trim & Delimiter2 & cmbEinheit.Text.Trim & Delimiter2 & cmbAbschnitt.Text.Trim & Delimiter2 & txtBemerkung.Text.Trim & Delimiter2 & txtZeitEingang.Text.Trim & Delimiter2 & txtZeitAusgang.Text.Trim & Delimiter2 & PatGeschlecht & Delimiter2 & txtTelefon.Text.Trim
    End Function

    ''' <summary>
    ''' The record string captured when a patient is selected or a new one is started; the change
    ''' handlers enable OK only while the form differs from it.
    ''' </summary>
    Private PatAktuell As String = ""

#Region "Textfelder"

    ''' <summary>
    ''' Proposes a number only when the field is empty, and selects it so that typing replaces it.
    ''' </summary>
    Private Sub txtNummer_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNummer.Enter
        If txtNummer.Text.Trim = "" Then
            txtNummer.Text = NaechstePatNr()
            txtNummer.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the dropdown on entry. Unit names from EDAkt.Einheiten are moved to the top, then
    ''' FMScoll call signs that are not yet present are appended.
    ''' </summary>
    Private Sub cmbEinheit_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEinheit.Enter

        Dim AktString As String = ""
        Dim AktText As String = cmbEinheit.Text


        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)

            If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                ' Each name is followed by Delimiter2, so Split yields a trailing empty element,
                ' which the blank check below skips.
                AktString &= GetElem(EDAkt.Einheiten(i), 0, Delimiter2) & Delimiter2
            End If

        Next

        Dim TmpEinheiten() As String

        TmpEinheiten = Split(AktString, Delimiter2)

        ' Sorting ascending and then inserting each name at index 0 leaves them in descending
        ' order on top, e.g. "A" and "B" end up as B, A. Entries that already exist are removed
        ' and reinserted so that they move up too.
        Array.Sort(TmpEinheiten)

        For i = LBound(TmpEinheiten) To UBound(TmpEinheiten)
            If TmpEinheiten(i) IsNot Nothing AndAlso TmpEinheiten(i).Trim <> "" Then

                If Not Me.cmbEinheit.Items.Contains(TmpEinheiten(i)) Then
                    Me.cmbEinheit.Items.Insert(0, TmpEinheiten(i))
                Else
                    Me.cmbEinheit.Items.Remove(TmpEinheiten(i))
                    Me.cmbEinheit.Items.Insert(0, TmpEinheiten(i))
                End If

            End If
        Next

        For Each MyItem As FahrzeugClass In FMScoll
            If Not Me.cmbEinheit.Items.Contains(MyItem.Funkrufname) Then
                Me.cmbEinheit.Items.Add(MyItem.Funkrufname)
            End If
        Next

        ' Restores the typed text in case changing the item list altered what the box shows.
        If Me.cmbEinheit.Text <> AktText Then
            Me.cmbEinheit.Text = AktText
        End If

    End Sub

    ''' <summary>
    ''' Filter text kept between key events by cmbEinheit_KeyUp.
    ''' </summary>
    Private itemSelectedItem As String

    ''' <summary>
    ''' Filters the FMScoll call signs in the dropdown by a case-insensitive substring and opens the
    ''' list. Without a selection, the whole text is the filter. With a partial selection starting
    ''' after position 1, only the text before it counts, e.g. "RTW 1" with " 1" selected filters on
    ''' "RTW". Names that do not match are removed; names that match are added, and an empty filter
    ''' adds all of them.
    ''' </summary>
    Private Sub cmbEinheit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Me.cmbEinheit.SuspendLayout()

        If itemSelectedItem Is Nothing Then itemSelectedItem = ""

        If Me.cmbEinheit.SelectionLength = 0 AndAlso Me.cmbEinheit.SelectedItem Is Nothing Then
            'String prüfen Teile ggf. entfernen!
            itemSelectedItem = Me.cmbEinheit.Text
        End If

        If Me.cmbEinheit.SelectionLength > 0 And Me.cmbEinheit.SelectionStart > 1 AndAlso Me.cmbEinheit.SelectionLength < Me.cmbEinheit.Text.Length Then
            itemSelectedItem = Me.cmbEinheit.Text.Substring(0, Me.cmbEinheit.SelectionStart)
        End If

        For Each Item As FahrzeugClass In FMScoll
            If Not Item.Funkrufname.ToLower.Contains(itemSelectedItem.ToLower) Then
                If Me.cmbEinheit.Items.Contains(Item.Funkrufname) Then
                    Me.cmbEinheit.Items.Remove(Item.Funkrufname)
                End If
            End If
            If Item.Funkrufname.ToLower.Contains(itemSelectedItem.ToLower) Or itemSelectedItem = "" Then
                If Not Me.cmbEinheit.Items.Contains(Item.Funkrufname) Then
                    Me.cmbEinheit.Items.Add(Item.Funkrufname)
                End If
            End If
        Next

        Me.cmbEinheit.DropDownHeight = 400

        Me.cmbEinheit.DroppedDown = True

        Me.cmbEinheit.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Applies the same OK-button rule as txtFeld_TextChanged, for changes to the unit combo box.
    ''' </summary>
    Private Sub cmbEinheit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEinheit.TextChanged
        If txtNummer.Text.Trim = "" Then
            btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnOK.Enabled = False
        Else
            If PatAktuell <> GetPatAktuell() Then
                btnOK.BackColor = Color.Yellow
                btnOK.Enabled = True
            Else
                btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
                btnOK.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs for every edit field and radio button. OK is yellow and enabled only while a number is
    ''' present and GetPatAktuell differs from the snapshot, so undoing an edit disables it again.
    ''' </summary>
    Private Sub txtFeld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNummer.TextChanged, txtNachname.TextChanged, txtVorname.TextChanged, txtAdresse.TextChanged, txtVerletzungsmuster.TextChanged, cmbAbschnitt.TextChanged, txtTransportziel.TextChanged, txtTransportart.TextChanged, txtVerbleib.TextChanged, txtBemerkung.TextChanged, rbnGeschlechtM.CheckedChanged, rbnGeschlechtW.CheckedChanged, txtZeitEingang.TextChanged, txtZeitAusgang.TextChanged, rbnLeicht.CheckedChanged, rbnMittel.CheckedChanged, rbnExitus.CheckedChanged, rbnSchwer.CheckedChanged, rbnOÜ.CheckedChanged, rbnUnverletzt.CheckedChanged, txtTelefon.TextChanged


        If txtNummer.Text.Trim = "" Then
            btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnOK.Enabled = False
        Else
            If PatAktuell <> GetPatAktuell() Then
                btnOK.BackColor = Color.Yellow
                btnOK.Enabled = True
            Else
                btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
                btnOK.Enabled = False
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Every change to the search text rebuilds the list.
    ''' </summary>
    Private Sub txtSuche_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuche.TextChanged 'In Liste suchen
        UpdateListView()

    End Sub

    ''' <summary>
    ''' Clearing the text raises txtSuche_TextChanged, which rebuilds the unfiltered list.
    ''' </summary>
    Private Sub grpSuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpSuche.Click 'Suchtext löschen
        txtSuche.Text = ""

    End Sub

    Private Sub btnDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrucken.Click 'Drucken
        ' Printing is offered only when EDAkt.Aktiv is not zero.
        If EDAkt.Aktiv = 0 Then Return


        Dim druckForm = New FrmEDokuPatientenDrucken
        druckForm.DialogDarstellen()
    End Sub

#Region "Zeit Eingang und Ausgang"
    ''' <summary>
    ''' Fills in the current time in the format that the list and the Ausgang normalization use.
    ''' </summary>
    Private Sub btnZeitEingangNow_Click(sender As Object, e As EventArgs) Handles btnZeitEingangNow.Click
        txtZeitEingang.Text = Now.ToString("dd.MM.yy HH:mm")
    End Sub

    Private Sub btnZeitAusgangNow_Click(sender As Object, e As EventArgs) Handles btnZeitAusgangNow.Click
        txtZeitAusgang.Text = Now.ToString("dd.MM.yy HH:mm")
    End Sub

    ''' <summary>
    ''' Parses typed text with German culture rules and rewrites it as "dd.MM.yy HH:mm". Blank input
    ''' is left as it is and unparseable input is cleared. DateTime.Parse fills in missing parts, so
    ''' a time alone gets the current date.
    ''' </summary>
    Private Sub txtZeitAusgang_Leave(sender As Object, e As EventArgs) Handles txtZeitAusgang.Leave
        If txtZeitAusgang.Text.Trim = "" Then Return
        Try
            Dim myDateTime As Date = DateTime.Parse(txtZeitAusgang.Text, New Globalization.CultureInfo("de-DE"))
            txtZeitAusgang.Text = myDateTime.ToString("dd.MM.yy HH:mm")
        Catch ex As Exception
            txtZeitAusgang.Text = ""
        End Try

    End Sub
#End Region
End Class
