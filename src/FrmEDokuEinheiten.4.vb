' Lets an operator record the units of the active record held in EDAkt. Selecting an entry in
' lvwEinheiten loads that unit into the edit fields and shows its status times, with live times
' taken from FMScoll. btnOK_Click writes the fields back into EDAkt.Einheiten as one
' Delimiter2-separated string, passes it to FrmEDoku.SendeUpdate, marks the shared change state
' and resets the form. Load fills the call-name combo from Fzg and FMScoll, and the key handlers
' narrow its items by case-insensitive substring match. Closing clears the inputs and calls
' SettingsSave.
Partial Public Class FrmEDokuEinheiten
    Inherits System.Windows.Forms.Form

#Region "Variablen"
#End Region

    ''' <summary>
    ''' Saves the unit in the edit fields. The text fields are first passed through DelimX, and the
    ''' result is written back into the controls so that the stored record matches what is shown.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Try
            Me.cmbRufname.Text = DelimX(Me.cmbRufname.Text)
            Me.txtInfo.Text = DelimX(Me.txtInfo.Text)
            Me.txtKm.Text = DelimX(Me.txtKm.Text)
            Me.txtStaerke.Text = DelimX(Me.txtStaerke.Text)
            Me.txtAGT.Text = DelimX(Me.txtAGT.Text)
            Dim result As DialogResult = Windows.Forms.DialogResult.OK
            Dim locFundeneEinheit As String = ""
            Dim locFundeneFMS As String = ""

            ' A blank FMS field is filled before the duplicate check. The lookups
            ' FzgKennungAusFunkrufName and then FzgKennungAusFunkrufNameColl are tried on the
            ' trimmed call name, and if both return empty the value becomes "F" plus GetHash2 of
            ' the name.
            If Me.txtFMS.Text.Trim = "" Then
                Dim kennung As String = FzgKennungAusFunkrufName(Me.cmbRufname.Text.Trim)
                If kennung = "" Then kennung = FzgKennungAusFunkrufNameColl(Me.cmbRufname.Text.Trim)
                If kennung = "" Then kennung = "F" & GetHash2(Me.cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                Me.txtFMS.Text = kennung
            End If


            If Not Me.txtFMS.Text.Trim = "" Then
                ' Each stored unit is split on Delimiter2, with element 0 as call name and element
                ' 3 as FMS id. The UBound check ensures element 3 exists. A clash is the same FMS
                ' id under a different call name, and if several units clash the last one found is
                ' the one reported.
                For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                    If Not EDAkt.Einheiten(i) Is Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                        Dim el() As String
                        el = EDAkt.Einheiten(i).Split(Delimiter2)
                        If UBound(el) > 2 AndAlso (Me.txtFMS.Text = el(3) And Me.cmbRufname.Text <> el(0)) Then
                            locFundeneFMS = Me.txtFMS.Text
                            locFundeneEinheit = el(0)
                        End If
                    End If
                Next
                ' result stays OK when there is no clash. On a clash the question defaults to
                ' Cancel (Button2), so pressing Enter does not create the second unit with that
                ' id.
                If locFundeneFMS <> "" Then
                    result = MessageBox.Show("Unter der FMS-Kennung " & Me.txtFMS.Text & " ist bereits die Einheit >>" & locFundeneEinheit & "<< angelegt. " & "Klicken Sie 'OK' um die Einheit " & Me.cmbRufname.Text & " mit der selben Kennung anzulegen.", "Einheit Anlegen", MessageBoxButtons.OKCancel, _
                                             MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                End If
            End If

            If result = Windows.Forms.DialogResult.OK Then

                If Me.mtxtS3Zeit.Text.Trim <> ":" Then
                End If
                If Me.mtxtS4Zeit.Text.Trim <> ":" Then
                End If
                If Me.mtxtS1Zeit.Text.Trim <> ":" Then
                End If
                If Me.mtxtS2Zeit.Text.Trim <> ":" Then
                End If
                If Me.mtxtS7Zeit.Text.Trim <> ":" Then
                End If
                If Me.mtxtS8Zeit.Text.Trim <> ":" Then
                End If

                ' Writes only while a record is active and a call name is given. The scan stops at
                ' the first slot whose element 0 equals the untrimmed call-name text and, until
                ' then, remembers the first empty or Nothing slot. Example: slots "A…", Nothing,
                ' "B…" and name B give idxFree 1 and idxFzg 2.
                If EDAkt.Aktiv > 0 And Me.cmbRufname.Text.Trim <> "" Then
                    Dim idxFzg As Integer = -1
                    Dim idxFree As Integer = -1
                    For fzg As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                        If Not EDAkt.Einheiten(fzg) Is Nothing AndAlso GetElem(EDAkt.Einheiten(fzg), 0, Delimiter2) = Me.cmbRufname.Text Then
                            idxFzg = fzg
                            Exit For
                        ElseIf (EDAkt.Einheiten(fzg) Is Nothing OrElse EDAkt.Einheiten(fzg).Trim = "") And idxFree < 0 Then
                            idxFree = fzg
                        End If
                    Next
                    ' An unknown name takes the first free slot. If no slot is free, nothing is
                    ' stored or sent, but the change markers below are still set.
                    If idxFzg < 0 And idxFree >= 0 Then idxFzg = idxFree
                    If idxFzg >= 0 Then
                        Dim myFlag As String = "+"
                        ' Record layout, 16 fields: call name, strength, section, FMS, info, km,
                        ' then XDate of S3, S4, S1, S2, S7, S8, Zugeteilt, Uebermittelt, then AGT,
                        ' then S6. The times come from EinheitAktuellEd, not from the masked text
                        ' boxes.
                        EDAkt.Einheiten(idxFzg) = Me.cmbRufname.Text.Trim & Delimiter2 & Me.txtStaerke.Text.Trim & Delimiter2 & Me.cmbAbschnitt.Text.Trim & Delimiter2 & _
                                               Me.txtFMS.Text.Trim & Delimiter2 & Me.txtInfo.Text.Trim & Delimiter2 & Me.txtKm.Text.Trim & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeS3) & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeS4) & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeS1) & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeS2) & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeS7) & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeS8) & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeZugeteilt) & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeUebermittelt) & Delimiter2 & _
                                                Me.txtAGT.Text.Trim & Delimiter2 & _
                                               XDate(EinheitAktuellEd.DateTimeS6)
                        ' "&" is sent only when no empty slot lay before the slot used. An
                        ' existing unit found after an empty slot is sent with "+", the same flag
                        ' as a new unit placed in a free slot.
                        If idxFree < 0 Then
                            myFlag = "&"
                        Else
                            myFlag = "+"
                        End If
                        FrmEDoku.SendeUpdate(42, EDAkt.Einheiten(idxFzg), myFlag)
                    End If
                    ' The shared change markers and the timestamp for EDAkt.EID in
                    ' edChangedEinhColl are set whenever a record is active and a name is given,
                    ' even if no slot was written.
                    edChangedPersEinh = 1
                    edChangedPersEinhF = Me.cmbRufname.Text.Trim
                    UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
                End If


                ' The list is rebuilt before the inputs are cleared.
                UpdateListView()


                Me.cmbRufname.Text = ""
                Me.txtFMS.Text = ""
                Me.txtInfo.Text = ""
                Me.txtStaerke.Text = ""
                Me.txtAGT.Text = ""
                Me.txtKm.Text = ""
                Me.mtxtS1Zeit.Text = ""
                Me.mtxtS2Zeit.Text = ""
                Me.mtxtS3Zeit.Text = ""
                Me.mtxtS4Zeit.Text = ""
                Me.mtxtS7Zeit.Text = ""
                Me.mtxtS8Zeit.Text = ""
                Me.mtxtZuZeit.Text = ""
                Me.mtxtUeZeit.Text = ""
                Me.lblS1Zeit.Text = ""
                Me.lblS2Zeit.Text = ""
                Me.lblS3Zeit.Text = ""
                Me.lblS4Zeit.Text = ""
                Me.lblS7Zeit.Text = ""
                Me.lblS8Zeit.Text = ""
                Me.btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
                Me.btnOK.Enabled = False
                ' A fresh EDokuFahrzeugClass prevents the next save from carrying over the
                ' previous unit's status times.
                Me.EinheitAktuellEd = New EDokuFahrzeugClass
                FrmEDoku.SetzeListen()
                Me.lvwEinheiten.SelectedItems.Clear()
                ' Clearing the remembered text lets a click on the same list entry load it again,
                ' which the guard in lvwEinheiten_Click would otherwise skip.
                Me.lvwEinhSelectedText = ""
                Me.cmbRufname.Focus()

            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Bound to both Click and SelectedIndexChanged. The guard against the last loaded text stops
    ''' one selection from reloading, and overwriting edits, when both events fire. It acts only
    ''' when exactly one item is selected.
    ''' </summary>
    Private Sub lvwEinheiten_Click(sender As System.Object, e As System.EventArgs) Handles lvwEinheiten.SelectedIndexChanged, lvwEinheiten.Click
        If Me.lvwEinheiten.SelectedItems.Count = 1 AndAlso Me.lvwEinheiten.SelectedItems(0).Text <> Me.lvwEinhSelectedText Then
            Me.lvwEinhSelectedText = Me.lvwEinheiten.SelectedItems(0).Text
            Me.EinheitAktuellEd = GetEinhAktuellEd(Me.lvwEinheiten.SelectedItems(0).Text)
            Me.cmbRufname.Text = Me.lvwEinheiten.SelectedItems(0).Text
            ' Subitem positions read here are 1 strength, 2 section, 3 km, 4 info, 5 FMS and, when
            ' present, 12 AGT.
            Me.txtStaerke.Text = Me.lvwEinheiten.SelectedItems(0).SubItems(1).Text
            Me.cmbAbschnitt.Text = Me.lvwEinheiten.SelectedItems(0).SubItems(2).Text
            Me.txtKm.Text = Me.lvwEinheiten.SelectedItems(0).SubItems(3).Text
            Me.txtFMS.Text = Me.lvwEinheiten.SelectedItems(0).SubItems(5).Text
            Me.txtInfo.Text = Me.lvwEinheiten.SelectedItems(0).SubItems(4).Text
            ' A time whose year is 2009 or earlier, including an unset DateTime of year 1, counts
            ' as empty. Otherwise only hours and minutes are shown.
            If Me.EinheitAktuellEd.DateTimeS3.Year > 2009 Then
                Me.mtxtS3Zeit.Text = Me.EinheitAktuellEd.DateTimeS3.ToString("HH:mm")
            Else
                Me.mtxtS3Zeit.Text = ""
            End If
            If Me.EinheitAktuellEd.DateTimeS4.Year > 2009 Then
                Me.mtxtS4Zeit.Text = Me.EinheitAktuellEd.DateTimeS4.ToString("HH:mm")
            Else
                Me.mtxtS4Zeit.Text = ""
            End If
            If Me.EinheitAktuellEd.DateTimeS1.Year > 2009 Then
                Me.mtxtS1Zeit.Text = Me.EinheitAktuellEd.DateTimeS1.ToString("HH:mm")
            Else
                Me.mtxtS1Zeit.Text = ""
            End If
            If Me.EinheitAktuellEd.DateTimeS2.Year > 2009 Then
                Me.mtxtS2Zeit.Text = Me.EinheitAktuellEd.DateTimeS2.ToString("HH:mm")
            Else
                Me.mtxtS2Zeit.Text = ""
            End If
            If Me.EinheitAktuellEd.DateTimeS7.Year > 2009 Then
                Me.mtxtS7Zeit.Text = Me.EinheitAktuellEd.DateTimeS7.ToString("HH:mm")
            Else
                Me.mtxtS7Zeit.Text = ""
            End If
            If Me.EinheitAktuellEd.DateTimeS8.Year > 2009 Then
                Me.mtxtS8Zeit.Text = Me.EinheitAktuellEd.DateTimeS8.ToString("HH:mm")
            Else
                Me.mtxtS8Zeit.Text = ""
            End If
            ' Index 12 exists only when there are more than 12 subitems, so shorter rows leave AGT
            ' blank.
            If Me.lvwEinheiten.SelectedItems(0).SubItems.Count > 12 Then
                Me.txtAGT.Text = Me.lvwEinheiten.SelectedItems(0).SubItems(12).Text
            Else
                Me.txtAGT.Text = ""
            End If

            ' Live status times are looked up by the FMS id just loaded. A time is shown only when
            ' it is less than 960 minutes (16 hours) before now. Example: status 1 at 06:00 shows
            ' at 21:00 (900 minutes) and is blanked at 22:30 (990 minutes). If the id is not in
            ' FMScoll, these labels and icons are not touched.
            If FMScoll.Contains(Me.txtFMS.Text) Then
                Dim r As FahrzeugClass = FMScoll(Me.txtFMS.Text)
                If Now.Subtract(r.Status1Zeit).TotalMinutes < 960 Then
                    Me.lblS1Zeit.Text = r.Status1Zeit.ToString("HH:mm")
                Else
                    Me.lblS1Zeit.Text = ""
                End If
                If Now.Subtract(r.Status2Zeit).TotalMinutes < 960 Then
                    Me.lblS2Zeit.Text = r.Status2Zeit.ToString("HH:mm")

                Else
                    Me.lblS2Zeit.Text = ""
                End If
                If Now.Subtract(r.Status3Zeit).TotalMinutes < 960 Then
                    Me.lblS3Zeit.Text = r.Status3Zeit.ToString("HH:mm")

                Else
                    Me.lblS3Zeit.Text = ""
                End If
                If Now.Subtract(r.Status4Zeit).TotalMinutes < 960 Then
                    Me.lblS4Zeit.Text = r.Status4Zeit.ToString("HH:mm")

                Else
                    Me.lblS4Zeit.Text = ""

                End If

                If Now.Subtract(r.Status7Zeit).TotalMinutes < 960 Then
                    Me.lblS7Zeit.Text = r.Status7Zeit.ToString("HH:mm")

                Else
                    Me.lblS7Zeit.Text = ""

                End If


                If Now.Subtract(r.Status8Zeit).TotalMinutes < 960 Then
                    Me.lblS8Zeit.Text = r.Status8Zeit.ToString("HH:mm")

                Else
                    Me.lblS8Zeit.Text = ""

                End If


                ' An icon starts centred at its own size and switches to Zoom only when it is
                ' wider or taller than the picture box, so small icons are never stretched.
                If r.IconEMfile.Trim <> "" Then
                    Me.pbEM.SizeMode = PictureBoxSizeMode.CenterImage
                    Me.pbEM.Image = Form1.IconGet(r.IconEMfile, r.FMS, False)
                    If Me.pbEM.Image.Width > Me.pbEM.Width Or Me.pbEM.Image.Height > Me.pbEM.Height Then
                        Me.pbEM.SizeMode = PictureBoxSizeMode.Zoom
                    End If
                    Me.pbEM.Visible = True
                Else
                    Me.pbEM.Image = Nothing
                    Me.pbEM.Visible = False
                End If
                If r.IconTZfile.Trim <> "" Then
                    Me.pbTZ.SizeMode = PictureBoxSizeMode.CenterImage
                    Me.pbTZ.Image = Form1.IconGet(r.IconTZfile, r.FMS, False)
                    If Me.pbTZ.Image.Width > Me.pbTZ.Width Or Me.pbTZ.Image.Height > Me.pbTZ.Height Then
                        Me.pbTZ.SizeMode = PictureBoxSizeMode.Zoom
                    End If
                    Me.pbTZ.Visible = True
                Else
                    Me.pbTZ.Image = Nothing
                    Me.pbTZ.Visible = False
                End If
            End If
            ' After loading, OK is reset to its default colour and disabled.
            Me.EinheitAktuell = GetEinhAktuell()
            Me.btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
            Me.btnOK.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The sort state lives in m_SortingColumn and in a two-character prefix on its header text:
    ''' "&gt; " for ascending and "&lt; " for descending. Clicking the same column toggles the
    ''' order, and any other column starts ascending. Example: "Name" becomes "&gt; Name", then
    ''' "&lt; Name", then "&gt; Name" again.
    ''' </summary>
    Private Sub lvwEinheiten_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwEinheiten.ColumnClick
        Dim new_sorting_column As ColumnHeader = Me.lvwEinheiten.Columns(e.Column)
        ' BeginUpdate and EndUpdate suppress redrawing while the list is re-sorted and its columns
        ' are resized.
        Me.lvwEinheiten.BeginUpdate()
        Dim sort_order As SortOrder
        If Me.m_SortingColumn Is Nothing Then
            sort_order = SortOrder.Ascending
        Else
            If new_sorting_column.Equals(Me.m_SortingColumn) Then
                If (Me.m_SortingColumn.Text.StartsWith("> ")) Then
                    sort_order = SortOrder.Descending
                Else
                    sort_order = SortOrder.Ascending
                End If
            Else
                sort_order = SortOrder.Ascending
            End If
            ' The old prefix is removed before the new one is added; without this the header text
            ' would keep growing prefixes.
            Me.m_SortingColumn.Text = Me.m_SortingColumn.Text.Substring(2)
        End If
        Me.m_SortingColumn = new_sorting_column
        If sort_order = SortOrder.Ascending Then
            Me.m_SortingColumn.Text = "> " + Me.m_SortingColumn.Text
        Else
            Me.m_SortingColumn.Text = "< " + Me.m_SortingColumn.Text
        End If
        Me.lvwEinheiten.ListViewItemSorter = New ListViewComparer(e.Column, sort_order)
        Me.lvwEinheiten.Sort()
        Dim c As ColumnHeader
        For Each c In Me.lvwEinheiten.Columns
            ' A width of -2 makes each column fit its header and contents after sorting.
            c.Width = -2
        Next
        Me.lvwEinheiten.EndUpdate()
    End Sub

    ''' <summary>
    ''' Clears the inputs and the loaded unit so the next opening starts empty, then persists the
    ''' form settings.
    ''' </summary>
    Private Sub FrmEDokuEinheiten_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.txtFMS.Text = ""
        Me.txtInfo.Text = ""
        Me.txtKm.Text = ""
        Me.txtStaerke.Text = ""
        Me.txtAGT.Text = ""
        Me.cmbRufname.Text = ""
        Me.mtxtS1Zeit.Text = ""
        Me.mtxtS2Zeit.Text = ""
        Me.mtxtS3Zeit.Text = ""
        Me.mtxtS4Zeit.Text = ""
        Me.mtxtS7Zeit.Text = ""
        Me.mtxtS8Zeit.Text = ""
        Me.mtxtZuZeit.Text = ""
        Me.mtxtUeZeit.Text = ""
        Me.lblS1Zeit.Text = ""
        Me.lblS2Zeit.Text = ""
        Me.lblS3Zeit.Text = ""
        Me.lblS4Zeit.Text = ""
        Me.lblS7Zeit.Text = ""
        Me.lblS8Zeit.Text = ""


        Me.EinheitAktuellEd = New EDokuFahrzeugClass

        SettingsSave()

    End Sub

    ''' <summary>
    ''' Settings are loaded before the list and the controls are filled. Setting cmbAbschnitt to
    ''' index 0 assumes the combo already holds at least one entry.
    ''' </summary>
    Private Sub FrmEDokuEinheiten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            SettingsLoad()
            UpdateListView()
            Me.cmbAbschnitt.SelectedIndex = 0
            Me.cmbRufname.Items.Clear()
            ' rn collects names as "$name$" so that each call name from Fzg enters the items and
            ' the autocomplete source once. Names from FMScoll are added to the autocomplete
            ' source only, without this duplicate check.
            Dim rn As String = ""
            For fi As Integer = LBound(Fzg) To UBound(Fzg)
                If Not Fzg(fi) Is Nothing AndAlso Not Fzg(fi).Funkrufname Is Nothing AndAlso (Fzg(fi).Funkrufname.Trim <> "" _
                    And Not rn.Contains("$" & Fzg(fi).Funkrufname & "$")) Then
                    Me.cmbRufname.Items.Add(Fzg(fi).Funkrufname)
                    rn &= "$" & Fzg(fi).Funkrufname & "$"
                    cmbRufnameAutoCompleteSource.Add(Fzg(fi).Funkrufname)
                End If
            Next

            For Each fz As FahrzeugClass In FMScoll
                cmbRufnameAutoCompleteSource.Add(fz.Funkrufname)
            Next

            Me.cmbRufname.AutoCompleteCustomSource = cmbRufnameAutoCompleteSource
            Me.cmbRufname.AutoCompleteSource = AutoCompleteSource.CustomSource

            If Me.SplEinheiten.Panel2Collapsed = False Then
                Me.btnPanelCollapse.Text = ">>"
            Else
                Me.btnPanelCollapse.Text = "<<"
            End If


            ' Row 1 holds the time fields. It is 70 high when the setting asks for times or when
            ' IsTELEinsatz is 5 or more, otherwise its height is 0.
            If My.Settings.ZeitenBeiEinheiten Then
                Me.tlpEinheiten.RowStyles(1).Height = 70
            Else
                Me.tlpEinheiten.RowStyles(1).Height = 0
            End If


            If EDAkt.IsTELEinsatz >= 5 Then
                Me.tlpEinheiten.RowStyles(1).Height = 70
            End If


            ' With DateTime as the validating type, the masked boxes parse their text as DateTime
            ' when validated.
            Me.mtxtS1Zeit.ValidatingType = GetType(System.DateTime)
            Me.mtxtS2Zeit.ValidatingType = GetType(System.DateTime)
            Me.mtxtS3Zeit.ValidatingType = GetType(System.DateTime)
            Me.mtxtS4Zeit.ValidatingType = GetType(System.DateTime)
            Me.mtxtS7Zeit.ValidatingType = GetType(System.DateTime)
            Me.mtxtS8Zeit.ValidatingType = GetType(System.DateTime)
            Me.mtxtZuZeit.ValidatingType = GetType(System.DateTime)
            Me.mtxtUeZeit.ValidatingType = GetType(System.DateTime)



            ' If the current filter leaves the FMS list empty, the form switches to showing all
            ' vehicles, sets the toggle button's caption to match, and rebuilds the list. The
            ' refresh timer starts only after this.
            UpdateListViewFMS()
            If Me.lvwFMS.Items.Count = 0 Then
                Try

                    Me.ZeigeAlleFMS = True
                    If ZeigeAlleFMS = True Then btnShowAll.Text = "Nur Aktive" Else btnShowAll.Text = "Alle Fzg"
                    UpdateListViewFMS()

                Catch ex As Exception

                End Try
            End If

            Me.tmrUpdFMS.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Remembers the text on entry and copies the current items into locRufnameListColl.
    ''' </summary>
    Private Sub cmbRufname_Enter(sender As System.Object, e As System.EventArgs) Handles cmbRufname.Enter
        locTextEnterLeave = Me.cmbRufname.Text
        locRufnameListColl.Clear()
        For Each cbs As String In Me.cmbRufname.Items
            locRufnameListColl.Add(cbs)
        Next
    End Sub
    ''' <summary>
    ''' Builds the text typed so far, including the pressed key, and then matches every autocomplete
    ''' entry case-insensitively by substring. Example: text "RTW" with no selection plus key "1"
    ''' gives "RTW1". Backspace with the caret at position 1 or less clears the text and returns.
    ''' </summary>
    Public Sub AutoComplete(ByVal cb As System.Windows.Forms.ComboBox, ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal blnLimitToList As Boolean)
        ' this event handler can be used as the event handler for the KeyPress event 
        ' for ComboBox objects with AutoCompleteMode set to None

        ' if the key that was pressed was the backspace key, then 
        ' allow the   the backspace, remove the last character from the ComboBox. This 
        ' allows the user to correct mistakes when autocompleting

        ' if the value is a character or number, then we'll let it through and 
        ' try to autocomplete
        Dim cb_TextUpToSelectionStart As String = ""

        If e.KeyChar = Chr(8) Then

            ' see if at beginning of text, if so, return
            If cb.SelectionStart <= 1 Then
                cb.Text = ""
                Exit Sub
            End If

            ' set a variable to the text before the selection start
            If cb.SelectionLength = 0 Then
                ' Backspace with no selection drops the last character wherever the caret is. With
                ' a selection, it keeps the text before the selection minus one character.
                cb_TextUpToSelectionStart = cb.Text.Substring(0, cb.Text.Length - 1)
            Else
                cb_TextUpToSelectionStart = cb.Text.Substring(0, cb.SelectionStart - 1)
            End If

        Else

            ' set a variable to the text up to the origional start selection 
            ' plus the keypress
            If cb.SelectionLength = 0 Then
                cb_TextUpToSelectionStart = cb.Text & e.KeyChar
            Else
                ' A selection here is usually autocompleted text, so only the part before it plus
                ' the new key is matched.
                cb_TextUpToSelectionStart = cb.Text. _
                Substring(0, cb.SelectionStart) & e.KeyChar

            End If
        End If


        For Each lItem As String In cb.AutoCompleteCustomSource
            If Not lItem.ToLower.Contains(cb_TextUpToSelectionStart.ToLower) Then
                If cmbRufname.Items.Contains(lItem) Then
                    cmbRufname.Items.Remove(lItem)
                End If
            End If
            If lItem.ToLower.Contains(cb_TextUpToSelectionStart.ToLower) AndAlso Not cb.Items.Contains(lItem) Then
                cb.Items.Add(lItem)
            End If
        Next
        cb.DroppedDown = True


    End Sub
    Private Sub cmbRufname_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbRufname.KeyPress

    End Sub
    Private Sub cmb_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    ''' <summary>
    ''' j keeps the filter text between key events, so a key that changes neither the text nor the
    ''' selection reuses the last filter.
    ''' </summary>
    Private j As String
    ''' <summary>
    ''' j becomes the whole text when nothing is selected and no item is chosen. When a partial
    ''' selection starts after position 1, only the text before the selection counts. Example: "RTW
    ''' 1" with "W 1" selected from index 2 filters on "RT". An empty j restores every autocomplete
    ''' entry, and the list then drops down at height 400.
    ''' </summary>
    Private Sub cmbRufname_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)

        Me.cmbRufname.SuspendLayout()

        If j Is Nothing Then j = ""
        If cmbRufname.SelectionLength = 0 AndAlso Me.cmbRufname.SelectedItem Is Nothing Then j = cmbRufname.Text
        If Me.cmbRufname.SelectionLength > 0 And Me.cmbRufname.SelectionStart > 1 AndAlso Me.cmbRufname.SelectionLength < Me.cmbRufname.Text.Length Then
            j = Me.cmbRufname.Text.Substring(0, Me.cmbRufname.SelectionStart)
        End If

        For Each lItem As String In cmbRufnameAutoCompleteSource
            If Not lItem.ToLower.Contains(j.ToLower) Then
                If Me.cmbRufname.Items.Contains(lItem) Then
                    Me.cmbRufname.Items.Remove(lItem)
                End If
            End If
            If (lItem.ToLower.Contains(j.ToLower) Or j = "") AndAlso Not Me.cmbRufname.Items.Contains(lItem) Then
                Me.cmbRufname.Items.Add(lItem)
            End If
        Next
        Me.cmbRufname.DropDownHeight = 400
        Me.cmbRufname.DroppedDown = True
        Me.cmbRufname.ResumeLayout()

    End Sub

End Class
