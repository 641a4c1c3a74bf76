Imports MITARO.ModGlobals

Partial Public Class FrmTEL_Einsatz
    Inherits Form

    Private Sub txtKennzeichen_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKennzeichen.Leave

        Dim EDEinsatz As EDokuClass
        ' When no entry has the form's key, the handler exits and nothing is changed or sent.
        If ModGlobals.EinsatzColl.Contains(Tag.ToString) Then
            EDEinsatz = CType(ModGlobals.EinsatzColl.Item(Tag.ToString), EDokuClass)
        Else
            Exit Sub
        End If

        ' The raw text is compared before DelimX and Trim run. A value that differs only in what
        ' those calls change still counts as changed and is sent again.
        If txtKennzeichen.Text <> EDEinsatz.KfzKostentraeger Then
            txtKennzeichen.Text = DelimX(txtKennzeichen.Text)
            EDEinsatz.KfzKostentraeger = txtKennzeichen.Text.Trim
            ' Collection.Add throws when the key already exists, so the entry is removed first and
            ' the same object is then added back under its EID. As a result the entry moves to the
            ' end of the collection.
            ModGlobals.EinsatzColl.Remove(EDEinsatz.EID)
            ModGlobals.EinsatzColl.Add(EDEinsatz, EDEinsatz.EID)
            ' Reports the stored value under field code 26. Each field handler below makes the
            ' same call with its own code.
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 26, EDEinsatz.KfzKostentraeger, "", "")
        End If

    End Sub

    Private Sub txtEntfernung_Leave(sender As Object, e As EventArgs) Handles txtEntfernung.Leave

        Dim EDEinsatz As EDokuClass
        If ModGlobals.EinsatzColl.Contains(Tag.ToString) Then
            EDEinsatz = CType(ModGlobals.EinsatzColl.Item(Tag.ToString), EDokuClass)
        Else
            Exit Sub
        End If
        ' This field is changed on the object in place; the entry is not removed and re-added as
        ' in the other handlers.
        If txtEntfernung.Text <> EDEinsatz.Entfernung Then
            EDEinsatz.Entfernung = txtEntfernung.Text.Trim
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 25, EDEinsatz.Entfernung, "", "")
        End If
        ' The box's colour is reset to that of txtZeitEnde on every leave, whether or not the
        ' value changed.
        CType(sender, TextBox).BackColor = txtZeitEnde.BackColor

    End Sub

    ''' <summary>
    ''' Wired to Click rather than CheckedChanged, so it does not run when Checked is set from code.
    ''' </summary>
    Private Sub chkKostenpfl_CheckedChanged(sender As Object, e As EventArgs) Handles chkKostenpfl.Click

        Dim EDEinsatz As EDokuClass
        If ModGlobals.EinsatzColl.Contains(Tag.ToString) Then
            EDEinsatz = CType(ModGlobals.EinsatzColl.Item(Tag.ToString), EDokuClass)
        Else
            Exit Sub
        End If
        ' Checked maps to 1 and unchecked to 0, matching the integer kept in Kostenpflichtig.
        Dim Wert As Integer = 0
        If chkKostenpfl.Checked = True Then
            Wert = 1
        Else
            Wert = 0
        End If
        If EDEinsatz.Kostenpflichtig <> Wert Then
            EDEinsatz.Kostenpflichtig = Wert
            ModGlobals.EinsatzColl.Remove(EDEinsatz.EID)
            ModGlobals.EinsatzColl.Add(EDEinsatz, EDEinsatz.EID)
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 19, EDEinsatz.Kostenpflichtig.ToString, "", "")
        End If

        ' Runs whether or not the value changed. A checked box with an empty txtKostenträger
        ' highlights that field and switches to tab index 1. Unchecking restores the colour used
        ' by txtEigentümer.
        If chkKostenpfl.Checked = True Then
            If txtKostenträger.Text.Trim = "" Then
                txtKostenträger.BackColor = Color.OrangeRed
                tabEinsatzbericht.SelectTab(1)
            End If
        Else
            txtKostenträger.BackColor = txtEigentümer.BackColor
        End If

    End Sub

    Private Sub chkSondersignal_CheckStateChanged(sender As Object, e As EventArgs) Handles chkSondersignal.CheckStateChanged

        Dim EDEinsatz As EDokuClass
        If ModGlobals.EinsatzColl.Contains(Tag.ToString) Then
            EDEinsatz = CType(ModGlobals.EinsatzColl.Item(Tag.ToString), EDokuClass)
        Else
            Exit Sub
        End If
        ' Special signal is stored as 2 when checked and 1 otherwise, the same mapping btnAnlegen
        ' uses for a new record.
        Dim Wert As Integer = 1
        If chkSondersignal.Checked = True Then
            Wert = 2
        End If
        If Wert <> EDEinsatz.SoSiFahrt Then
            EDEinsatz.SoSiFahrt = Wert
            ModGlobals.EinsatzColl.Remove(EDEinsatz.EID)
            ModGlobals.EinsatzColl.Add(EDEinsatz, EDEinsatz.EID)
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 101, EDEinsatz.SoSiFahrt.ToString, "", "")
        End If

    End Sub

    Private Sub txtEinsatzNr_MouseHover(sender As Object, e As EventArgs) Handles txtEinsatzNr.MouseHover, lblEinsatzNr.MouseHover

        'Tooltip mit höchster Einsatznummer
        If EDMaxENrVal <> "" Then
            ' Both the text box and the label are wired here, so sender is whichever one is
            ' hovered.
            ToolTip1.ToolTipTitle = "Höchste Einsatznummer: " & EDMaxENrVal
            ToolTip1.SetToolTip(CType(sender, Control), EDMaxENrText)
        End If
        ' When both EDMaxENrVal and EDAutoEinsatzNr are non-empty, this block runs second and its
        ' title and text replace those set above.
        If EDAutoEinsatzNr <> "" Then
            ToolTip1.ToolTipTitle = "Höchste Einsatznummer: " & EDMaxAutoENrFull
            ToolTip1.SetToolTip(CType(sender, Control), EDMaxAutoENrText)
        End If

    End Sub

    Private Sub lblEinsatzNr_MouseLeave(sender As Object, e As EventArgs) Handles lblEinsatzNr.MouseLeave
        ' Clears only the title; the tip text set on hover stays attached to the control.
        ToolTip1.ToolTipTitle = ""
    End Sub

    Private Sub txtEinsatzNr_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEinsatzNr.Leave

        Dim EDEinsatz As EDokuClass
        If ModGlobals.EinsatzColl.Contains(Tag.ToString) Then
            EDEinsatz = CType(ModGlobals.EinsatzColl.Item(Tag.ToString), EDokuClass)
        Else
            Exit Sub
        End If

        If txtEinsatzNr.Text <> EDEinsatz.EinsatzNr Then
            EDEinsatz.EinsatzNr = txtEinsatzNr.Text.Trim
            ModGlobals.EinsatzColl.Remove(EDEinsatz.EID)
            ModGlobals.EinsatzColl.Add(EDEinsatz, EDEinsatz.EID)
            ' A changed number sets edChangedTELeliste to 1, while btnAnlegen sets it to 2 for a
            ' new record.
            ModGlobals.edChangedTELeliste = 1
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 10, EDEinsatz.EinsatzNr, "", "")
        End If

        ' The colour follows the mandatory flag on every leave. With EDEinsatzNrPflicht above 0,
        ' an empty number turns the box orange; in all other cases it returns to the system window
        ' colour.
        If EDEinsatzNrPflicht > 0 Then
            If txtEinsatzNr.Text.Trim = "" Then
                txtEinsatzNr.BackColor = Color.Orange
            Else
                txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        Else
            txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If

    End Sub

    Private Sub txtEinsatzNr_MouseLeave(sender As Object, e As EventArgs) Handles txtEinsatzNr.MouseLeave
        ToolTip1.ToolTipTitle = ""
    End Sub

#Region "Mannschaft übergeben"

    Private Sub lblDrop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDropS1.Click, lblDropS2.Click, lblDropS3.Click, lblDropS4.Click, lblDropLoesch.Click, lblDropS11.Click, lblDropS12.Click
        Dim LBLDROPPED As Label
        Dim EinsStatus As Integer
        Dim Fahrzeug As String = ""
        LBLDROPPED = CType(sender, Label)
        ' Each drop label carries its status number in Tag; a label without a Tag does nothing.
        If LBLDROPPED.Tag Is Nothing Then Exit Sub

        ' Val reads the leading number and gives 0 for non-numeric text, and 0 matches none of the
        ' status cases below.
        EinsStatus = CInt(Val(LBLDROPPED.Tag.ToString))

        ' Exactly one unit must be selected, in exactly one list: here one in lvwEinheitenDispo
        ' and none in lvwEinheitenEinsatz, and the reverse in the block below. If both lists have
        ' a selection, neither block runs.
        If (lvwEinheitenDispo.SelectedItems.Count = 1 And lvwEinheitenEinsatz.SelectedItems.Count = 0) Then

            Fahrzeug = lvwEinheitenDispo.SelectedItems.Item(0).Text

            ' Statuses 1 to 4, 7, 8, 11 and 12 are set on this incident. Only 1 to 4, 7 and 8 also
            ' go to SetzeEinhStatusEDakt. Example: Tag "3" triggers both calls, Tag "11" only the
            ' first.
            If (EinsStatus > 0 And EinsStatus < 5) Or EinsStatus = 7 Or EinsStatus = 8 Or EinsStatus = 11 Or EinsStatus = 12 Then
                SetzeEinhStatus(Tag.ToString, Fahrzeug, EinsStatus)
            End If
            If (EinsStatus > 0 And EinsStatus < 5) Or EinsStatus = 7 Or EinsStatus = 8 Then
                SetzeEinhStatusEDakt(Fahrzeug, EinsStatus)
            End If

            ' Status 99 removes the unit only after confirmation. Button2 makes No the default, so
            ' pressing Enter keeps the unit.
            If EinsStatus = 99 Then
                If MessageBox.Show("Soll das Fahrzeug >>" & Fahrzeug & "<< wirklich aus dem Einsatz entfernt" & _
                                   " werden? Diese Funktion darf nur zur Korrektur von Fehleingaben" & _
                                   " verwendet werden.", "Einheiten Löschen", MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    SetzeEinhStatus(Tag.ToString, Fahrzeug, EinsStatus)
                End If
            End If

        End If
        If lvwEinheitenDispo.SelectedItems.Count = 0 And lvwEinheitenEinsatz.SelectedItems.Count = 1 Then

            Fahrzeug = lvwEinheitenEinsatz.SelectedItems.Item(0).Text

            If (EinsStatus > 0 And EinsStatus < 5) Or EinsStatus = 7 Or EinsStatus = 8 Or EinsStatus = 11 Or EinsStatus = 12 Then
                SetzeEinhStatus(Tag.ToString, Fahrzeug, EinsStatus)
            End If
            If (EinsStatus > 0 And EinsStatus < 5) Or EinsStatus = 7 Or EinsStatus = 8 Then
                SetzeEinhStatusEDakt(Fahrzeug, EinsStatus)
            End If

            If EinsStatus = 99 Then
                If MessageBox.Show("Soll das Fahrzeug >>" & Fahrzeug & "<< wirklich aus dem Einsatz entfernt" & _
                                   " werden? Diese Funktion darf nur zur Korrektur von Fehleingaben" & _
                                   " verwendet werden.", "Einheiten Löschen", MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    SetzeEinhStatus(Tag.ToString, Fahrzeug, EinsStatus)
                End If
            End If

        End If

    End Sub

    Private Sub lblDrop_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblDropS1.DragDrop, lblDropS2.DragDrop, lblDropS3.DragDrop, lblDropS4.DragDrop, lblDropLoesch.DragDrop, lblDropS11.DragDrop, lblDropS12.DragDrop

        Dim LBLDROPPED As Label
        Dim EinsStatus As Integer

        LBLDROPPED = CType(sender, Label)
        If LBLDROPPED.Tag Is Nothing Then Exit Sub

        EinsStatus = CInt(Val(LBLDROPPED.Tag.ToString))

        ' Only ListViewItem data from drags that set DragDropID to 120, 121 or 122 is handled. Any
        ' other drop is ignored and leaves DragDropID unchanged.
        If e.Data.GetDataPresent(GetType(ListViewItem)) And (ModGlobals.DragDropID = 120 Or _
                                                             ModGlobals.DragDropID = 121 Or _
                                                             ModGlobals.DragDropID = 122) Then

            ' The dragged item's Name is used as the unit key, whereas the click handler uses the
            ' selected item's Text.
            Dim LVI As ListViewItem = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
            ModGlobals.DragDropActive = False

            If (EinsStatus > 0 And EinsStatus < 5) Or EinsStatus = 7 Or EinsStatus = 8 Or EinsStatus = 11 Or EinsStatus = 12 Then
                SetzeEinhStatus(Tag.ToString, LVI.Name, EinsStatus)
            End If

            If (EinsStatus > 0 And EinsStatus < 5) Or EinsStatus = 7 Or EinsStatus = 8 Then
                ' For DragDropID 122, subitem 6 is compared with this form's EID. If it differs,
                ' SetzeEinhStatusAndere is first called for that other value with status 1, a time
                ' 61 seconds in the past and the given status list.
                If ModGlobals.DragDropID = 122 And LVI.SubItems.Item(6).Text <> Tag.ToString Then
                    SetzeEinhStatusAndere(LVI.SubItems.Item(6).Text, LVI.Name, 1, Now.AddSeconds(-61), "$3$4$7$8$")
                End If
                SetzeEinhStatusEDakt(LVI.Name, EinsStatus)
            End If

            If EinsStatus = 99 Then
                If MessageBox.Show("Soll das Fahrzeug >>" & LVI.Name & "<< wirklich aus dem Einsatz entfernt" & _
                                   " werden? Diese Funktion darf nur zur Korrektur von Fehleingaben" & _
                                   " verwendet werden.", "Einheiten Löschen", MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    SetzeEinhStatus(Tag.ToString, LVI.Name, EinsStatus)
                End If

            End If

            ' Resetting DragDropID to -1 makes any later drop fail the 120 to 122 check until a
            ' new drag sets it again.
            ModGlobals.DragDropID = -1

        End If

    End Sub

    Private Sub lblDrop_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblDropS1.DragEnter, lblDropS2.DragEnter, lblDropS3.DragEnter, lblDropS4.DragEnter, lblDropLoesch.DragEnter, lblDropS11.DragEnter, lblDropS12.DragEnter
        ' Every drag is accepted on entry; filtering by data type and DragDropID happens only in
        ' DragDrop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub lblDrop_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDropS1.MouseEnter, lblDropS2.MouseEnter, lblDropS3.MouseEnter, lblDropS4.MouseEnter, lblDropLoesch.MouseEnter, lblDropS11.MouseEnter, lblDropS12.MouseEnter
        ' The label is highlighted only when a unit is selected in either list, which is when a
        ' click on it can act.
        If lvwEinheitenDispo.SelectedItems.Count = 1 Or lvwEinheitenEinsatz.SelectedItems.Count = 1 Then
            CType(sender, Label).ForeColor = Color.White
        End If
    End Sub

    Private Sub lblDrop_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDropS1.MouseLeave, lblDropS2.MouseLeave, lblDropS3.MouseLeave, lblDropS4.MouseLeave, lblDropLoesch.MouseLeave, lblDropS11.MouseLeave, lblDropS12.MouseLeave
        CType(sender, Label).ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' lblDropLoesch is also wired to the shared enter and leave handlers above, so both handlers
    ''' run for it. This pair uses the opposite colours: black on enter, white on leave.
    ''' </summary>
    Private Sub lblDropLoesch_MouseEnter(sender As Object, e As EventArgs) Handles lblDropLoesch.MouseEnter
        If lvwEinheitenDispo.SelectedItems.Count = 1 Or lvwEinheitenEinsatz.SelectedItems.Count = 1 Then
            CType(sender, Label).ForeColor = Color.Black
        End If
    End Sub

    Private Sub lblDropLoesch_MouseLeave(sender As Object, e As EventArgs) Handles lblDropLoesch.MouseLeave
        CType(sender, Label).ForeColor = Color.White
    End Sub

#End Region

#Region "Abbrechen"

    ''' <summary>
    ''' Sets the same enabled and visible states that btnAnlegen leaves behind, then closes the
    ''' form.
    ''' </summary>
    Private Sub btnAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbbrechen.Click

        tabEinsatzbericht.Tag = "1"
        tabEinsatzbericht.Enabled = True

        grpEinhDispo.Enabled = True
        grpEinhEins.Enabled = True

        btnAnlegen.Enabled = False
        btnAnlegen.Visible = False
        btnDruck.Visible = True
        btnLageZeigen.Enabled = True
        tabEinsatzbericht.SelectedIndex = 0

        Me.Close()

    End Sub

#End Region

#Region "Anlegen"

    Private Sub btnAnlegen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnlegen.Click
        ' Refuses only when all four are missing: the keyword is empty or still the prompt text,
        ' and info, town and street are all empty. Example: the prompt keyword with only cmbOrt
        ' filled passes.
        If (cmbStichwort.Text = "Einsatzart auswählen" Or cmbStichwort.Text.Trim = "") And cmbInfo.Text.Trim = "" And cmbOrt.Text.Trim = "" And cmbStrasse.Text.Trim = "" Then
            MessageBox.Show("Es müssen zumindest Stichwort oder Adresse angeben werden!", "Einsatz anlegen", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        tabEinsatzbericht.Tag = "1"
        Dim EDEinsatz As New EDokuClass
        ' The new record is keyed by the form's Tag, the same key every field handler looks up.
        EDEinsatz.EID = Tag.ToString
        EDEinsatz.StichwortText = cmbStichwort.Text.Trim
        ' Town, street and house number are written back to their controls after DelimX, so the
        ' form shows exactly what is stored.
        cmbOrt.Text = DelimX(cmbOrt.Text.Trim)
        EDEinsatz.Ort = cmbOrt.Text.Trim
        cmbStrasse.Text = DelimX(cmbStrasse.Text)
        EDEinsatz.Strasse = CType(cmbStrasse.Text.Trim, String)
        txtHausnr.Text = DelimX(txtHausnr.Text)
        EDEinsatz.Hausnummer = CType(txtHausnr.Text.Trim, String)
        EDEinsatz.Text = DelimX(cmbInfo.Text.Trim)
        EDEinsatz.MeldenderName = DelimX(txtMeldenderName.Text.Trim)
        EDEinsatz.MeldenderTelefon = DelimX(txtMeldenderTelefon.Text.Trim)

        Dim ZBegin As DateTime
        Dim ZEnde As DateTime
        ' An unparseable start time falls back to the current time. In both cases the box is
        ' rewritten as dd.MM.yy HH:mm, which hides seconds that the record may still hold.
        Try
            ZBegin = DateTime.Parse(txtZeitBeginn.Text)
            txtZeitBeginn.Text = ZBegin.ToString("dd.MM.yy HH:mm")
            EDEinsatz.ZeitBeginn = ZBegin
        Catch ex As Exception
            txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
            EDEinsatz.ZeitBeginn = Now
        End Try

        ' Geocoding starts only when both town and street are set; the lookup string has the form
        ' "street housenumber, town".
        If EDEinsatz.Ort <> "" And EDEinsatz.Strasse <> "" Then
            GeoCodeAsync(EDEinsatz.EID, EDEinsatz.Strasse & " " & EDEinsatz.Hausnummer & ", " & EDEinsatz.Ort)
        End If
        If chkSondersignal.Checked = True Then
            EDEinsatz.SoSiFahrt = 2
        Else
            EDEinsatz.SoSiFahrt = 1
        End If
        EDEinsatz.TELSubPrio = cmbPrio.Text.Trim
        EDEinsatz.IsTELSubEinsatz = 1
        ' An existing entry with this EID is replaced, because Add with a duplicate key throws.
        If ModGlobals.EinsatzColl.Contains(EDEinsatz.EID) Then
            ModGlobals.EinsatzColl.Remove(EDEinsatz.EID)
        End If
        ModGlobals.EinsatzColl.Add(EDEinsatz, EDEinsatz.EID)
        ModGlobals.edChangedTELeliste = 2
        ' TelEinsatzAdd is called only after the record is in the collection under that EID.
        FrmTEL_Master.TelEinsatzAdd(EDEinsatz.EID)

        ' Town, street, house number and info are sent only when non-empty. The keyword (code 15)
        ' and the start time with seconds (code 16) are always sent.
        If EDEinsatz.Ort <> "" Then
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 11, EDEinsatz.Ort, "", "")
        End If
        If EDEinsatz.Strasse <> "" Then
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 12, EDEinsatz.Strasse, "", "")
        End If
        If EDEinsatz.Hausnummer.Trim <> "" Then
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 13, EDEinsatz.Hausnummer, "", "")
        End If
        If EDEinsatz.Text.Trim <> "" Then
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 14, EDEinsatz.Text, "", "")
        End If
        FrmEDoku.SendeUpdate(EDEinsatz.EID, 15, EDEinsatz.StichwortText, "", "")
        FrmEDoku.SendeUpdate(EDEinsatz.EID, 16, EDEinsatz.ZeitBeginn.ToString("dd.MM.yy HH:mm:ss"), "", "")

        ' Caller name and phone are sent as one value joined by Delimiter2, when either of them is
        ' set.
        If EDEinsatz.MeldenderName <> "" Or EDEinsatz.MeldenderTelefon <> "" Then
            FrmEDoku.SendeUpdate(EDEinsatz.EID, 103, EDEinsatz.MeldenderName & Delimiter2 & EDEinsatz.MeldenderTelefon, "", "")
        End If

        ' Code 29 carries "1", Delimiter2 and the priority; code 101 carries the signal value 1 or
        ' 2.
        FrmEDoku.SendeUpdate(EDEinsatz.EID, 29, "1" & Delimiter2 & EDEinsatz.TELSubPrio, "", "")
        FrmEDoku.SendeUpdate(EDEinsatz.EID, 101, EDEinsatz.SoSiFahrt.ToString, "", "")

        Dim Meld As String
        ' Example: keyword B3, town Ort, street Hauptstr and no house number give "NEUER EINSATZ
        ' B3: Ort, Hauptstr". Trim drops the space left by the empty number, and non-empty info is
        ' appended in parentheses.
        Meld = "NEUER EINSATZ " & EDEinsatz.StichwortText & ": " & EDEinsatz.Ort & ", " & Trim(EDEinsatz.Strasse & " " & EDEinsatz.Hausnummer)
        If EDEinsatz.Text.Trim <> "" Then Meld = Meld & " (" & EDEinsatz.Text.Trim & ")"
        ' The message is logged with the current time. Its source field is "0: " followed by what
        ' GetElem returns for EDAkt.Abschnitte(0) with index 0 and Delimiter2.
        FrmEDoku.MeldungAdd(Now.ToString("dd.MM.yy HH:mm:ss"), "Info", "TEL", "EinsatzL", "0: " & GetElem(EDAkt.Abschnitte(0), 0, CStr(Delimiter2)), Meld)
        ModGlobals.edChangedMeldungen = 1
        ' The form then switches to editing: tabs and unit groups are enabled, the create button
        ' is hidden and the cancel button is relabelled.
        tabEinsatzbericht.Enabled = True
        grpEinhDispo.Enabled = True
        grpEinhEins.Enabled = True
        btnAnlegen.Enabled = False
        btnAnlegen.Visible = False
        btnAbbrechen.Text = "Schließen"
        btnLageZeigen.Enabled = True
        btnDruck.Visible = True
        tabEinsatzbericht.SelectedIndex = 0

    End Sub

#End Region

#Region "Meldungen Sortieren"


    Private Sub lvwMeldungen_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwMeldungen.ColumnClick

        ' Get the new sorting column. 
        Dim ALVC As ColumnHeader = lvwMeldungen.Columns.Item(e.Column)

        ' Start the sort. 
        lvwMeldungen.BeginUpdate()

        ' The current sort column is marked by a two-character prefix in its header text: "> " for
        ' ascending and "< " for descending. Clicking the same column again flips the order; a
        ' different column starts ascending. The old prefix is stripped with Substring(2).
        Dim sort_order As SortOrder
        ' Figure out the new sorting order.
        If (m_SortingColumn Is Nothing) Then
            ' New column. Sort ascending.
            sort_order = SortOrder.Ascending
        Else
            ' See if this is the same column.
            If (ALVC.Equals(m_SortingColumn)) Then
                ' Same column. Switch the sort order.
                If (m_SortingColumn.Text.StartsWith("> ")) Then
                    sort_order = SortOrder.Descending
                Else
                    sort_order = SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                sort_order = SortOrder.Ascending
            End If

            ' Remove the old sort indicator.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = ALVC
        ' Every header stored in m_SortingColumn gets one of these prefixes here, which is what
        ' lets the removal above strip exactly two characters.
        If (sort_order = SortOrder.Ascending) Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        lvwMeldungen.ListViewItemSorter = New ListViewComparer(e.Column, sort_order)

        ' Sort.
        lvwMeldungen.Sort()

        For Each ACH As ColumnHeader In lvwMeldungen.Columns
            ' Width -2 makes each column size itself to its header text, which now includes the
            ' prefix.
            ACH.Width = -2
        Next

        ' Finish the sort.
        lvwMeldungen.EndUpdate()

    End Sub

#End Region

#Region "Bilder Drehen und skalieren, klicken und ziehen"

    Private Sub pbBildZurueck_Click(sender As Object, e As EventArgs) Handles pbBildZurueck.Click
        ' The arrow's Tag holds the image index passed to SetzeLageKarteImageButtons. The save
        ' button turns yellow here, as it does after every edit to the image or its texts in this
        ' region.
        SetzeLageKarteImageButtons(CInt(Val(pbBildZurueck.Tag)))
        btnLageSpeichern.BackColor = Color.Yellow

    End Sub

    Private Sub pbBildVor_Click(sender As Object, e As EventArgs) Handles pbBildVor.Click
        SetzeLageKarteImageButtons(CInt(Val(pbBildVor.Tag)))
        btnLageSpeichern.BackColor = Color.Yellow

    End Sub

    Private Sub btnRotateRight_Click(sender As Object, e As EventArgs) Handles btnRotateRight.Click
        ' Rotation steps through 0, 90, 180 and 270. From 270, adding 90 gives 360, which wraps to
        ' 0.
        edTELImageRotate += 90
        If edTELImageRotate > 270 Then
            edTELImageRotate = 0
        End If
        SetzeLageKarteImageButtons(CInt(Val(btnBild.Tag)))
        btnLageSpeichern.BackColor = Color.Yellow
    End Sub
    Private Sub btnRotateLeft_Click(sender As Object, e As EventArgs) Handles btnRotateLeft.Click
        ' From 0, subtracting 90 gives -90, which wraps to 270.
        edTELImageRotate -= 90
        If edTELImageRotate < 0 Then
            edTELImageRotate = 270
        End If
        SetzeLageKarteImageButtons(CInt(Val(btnBild.Tag)))
        btnLageSpeichern.BackColor = Color.Yellow
    End Sub

    Private Sub trkScale_MouseDown(sender As Object, e As MouseEventArgs) Handles trkScale.MouseDown
        ' A right-click, or any click with Ctrl or Alt held, snaps the slider back to position 10.
        If (e.Button And MouseButtons.Right) = MouseButtons.Right Or
                My.Computer.Keyboard.CtrlKeyDown Or
                My.Computer.Keyboard.AltKeyDown Then
            trkScale.Value = 10
        End If

    End Sub

    Private Sub trkScale_ValueChanged(sender As Object, e As EventArgs) Handles trkScale.ValueChanged
        ' Skalierung maps slider positions to the percentage shown and stored. Nothing happens
        ' while Skalierung(10) is 0.
        If Skalierung(10) <> 0 Then
            lblScale.Text = Skalierung(trkScale.Value).ToString & "%"
            edTELImageScale = Skalierung(trkScale.Value)
            SetzeLageKarteImageButtons(CInt(Val(btnBild.Tag)))
        End If
    End Sub

    Private Sub btnBild_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles btnBild.GiveFeedback
        e.UseDefaultCursors = False
        ' During a copy drag, the cursor shows the TELTZimg image at the index in btnBild.Tag, or
        ' the Est resource when that index is out of range. DragDropID 125 and the form's EID are
        ' also published in globals.
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            If CInt(Val(btnBild.Tag)) <= UBound(TELTZimg) And CInt(Val(btnBild.Tag)) >= LBound(TELTZimg) Then
                Dim bm As New Bitmap(TELTZimg(CInt(Val(btnBild.Tag))))
                Cursor.Current = New Cursor(bm.GetHicon)
            Else
                Cursor.Current = New Cursor(My.Resources.Est.GetHicon)
            End If

            ModGlobals.DragDropActive = True
            ModGlobals.DragDropID = 125
            edTELImageDropEID = Tag.ToString
        Else
            Cursor.Current = Cursors.Default
            ModGlobals.DragDropActive = False
        End If

    End Sub

    Private Sub btnBild_MouseClick(sender As Object, e As MouseEventArgs) Handles btnBild.MouseClick
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' The last left-click position is the reference point MouseMove measures from.
            MouseKlickPosL = e.Location
        End If

    End Sub

    Private Sub btnBild_MouseMove(sender As Object, e As MouseEventArgs) Handles btnBild.MouseMove

        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' A drag starts once the pointer, with the left button held, is more than 10 pixels
            ' horizontally or 8 pixels vertically from that point.
            If (Math.Abs(CInt(e.X - MouseKlickPosL.X)) > 10 Or
                    Math.Abs(CInt(e.Y - MouseKlickPosL.Y)) > 8) Then

                Dim aButton As Button = DirectCast(sender, Button)
                ' DoDragDrop does not return until the drag ends, so the globals below are set
                ' afterwards; GiveFeedback sets the same values while the drag runs.
                aButton.DoDragDrop(aButton, DragDropEffects.Copy Or DragDropEffects.Move)

                ModGlobals.DragDropActive = True
                ModGlobals.DragDropID = 125
                edTELImageDropEID = Tag.ToString

            End If
        End If

    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' Any keystroke marks the save button, even one that leaves the text unchanged.
        btnLageSpeichern.BackColor = Color.Yellow

    End Sub
    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        ' The trimmed name is copied into edTELTZName on every change; the remark box below does
        ' the same with edTELTZBemerkung.
        edTELTZName = txtName.Text.Trim
    End Sub
    Private Sub txtBemerkung_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBemerkung.KeyPress
        btnLageSpeichern.BackColor = Color.Yellow
    End Sub
    Private Sub txtBemerkung_TextChanged(sender As Object, e As EventArgs) Handles txtBemerkung.TextChanged
        edTELTZBemerkung = txtBemerkung.Text.Trim

    End Sub

#End Region

#Region "Move map"

    Private Sub btnLageZeigen_Click(sender As Object, e As EventArgs) Handles btnLageZeigen.Click
        ' A negative Top places the group above the form's top edge, so the button slides it in;
        ' otherwise the button slides it out.
        If grpLage.Top < 0 Then
            lblErrorGeocode.Visible = False
            GrpLageSlideIn()
        Else
            lblErrorGeocode.Visible = False
            GrpLageSlideOut()
        End If

    End Sub

    Private Sub btnLageSchliessen_Click(sender As Object, e As EventArgs) Handles btnLageSchliessen.Click
        lblErrorGeocode.Visible = False
        GrpLageSlideOut()
    End Sub

    Private Sub btnGeoCode_Click(sender As Object, e As EventArgs) Handles btnGeoCode.Click
        lblErrorGeocode.Visible = False
        GeoCode(Tag.ToString)
    End Sub

    Private Sub GeoCode(EID As String)

        Dim EDEinsatz As EDokuClass
        ' Without a record for the EID, the button is re-enabled and nothing else changes.
        If ModGlobals.EinsatzColl.Contains(EID) Then
            EDEinsatz = CType(ModGlobals.EinsatzColl.Item(EID), EDokuClass)
        Else
            btnGeoCode.Enabled = True
            Exit Sub
        End If

        Dim CenterCoord As PointF = Form1.GetCenterLatLon
        Dim AddressLookupResult As String

        ' The button stays disabled while GeoCodev3 runs on this thread. It is re-enabled at the
        ' end, even after a caught exception.
        btnGeoCode.Enabled = False
        ' The lookup uses the same "street housenumber, town" string as btnAnlegen, together with
        ' the map centre from Form1.GetCenterLatLon.
        AddressLookupResult = GeoCodev3(EDEinsatz.Strasse & " " & EDEinsatz.Hausnummer & ", " & EDEinsatz.Ort, CenterCoord)

        Try

            If AddressLookupResult.StartsWith("ERR:") Then
                lblErrorGeocode.Visible = True
            End If

            ' Only a response containing an OK status element is decoded. Any other response shows
            ' the error label and hides btnLageKarteAnzeigen.
            If AddressLookupResult.Contains("<status>OK</status>") Then
                Dim GeoLoc() As GeoLocation = MapAPIClass.DecodeGeoLocResult(AddressLookupResult)
                ' When the first candidate is Nothing, no coordinates are stored.
                If Not GeoLoc(0) Is Nothing Then
                    If Not MapImage Is Nothing Then MapImage.Dispose()
                    Dim Ind As Integer = 0
                    ' The chosen candidate is the last one whose Ortsteil equals the incident's
                    ' town, ignoring case. If none matches, index 0 is used.
                    For i As Integer = LBound(GeoLoc) To UBound(GeoLoc)
                        If EDEinsatz.Ort.ToLower = GeoLoc(i).Ortsteil.ToLower Then
                            Ind = i
                        End If
                    Next

                    EDEinsatz.ZielN = GeoLoc(Ind).CoordN ' >0 nördlich vom Äquator (Lat); <0 südlich vom Äquator
                    EDEinsatz.ZielE = GeoLoc(Ind).CoordE ' >0 östlich von Nullmeridian (Long); <0 westlich von Nullmeridian
                    EDEinsatz.ZielPrecision = GeoLoc(Ind).Precision
                    ' Latitude is padded to two integer digits and longitude is not: 8.5 and 11.25
                    ' display as 08.5000°N 11.2500°O.
                    lblZiel.Text = (EDEinsatz.ZielN.ToString("00.0000") & "°N " & EDEinsatz.ZielE.ToString("0.0000") & "°O")
                    btnLageKarteAnzeigen.Visible = True
                    ' Coordinates are sent as integers scaled by 1,000,000, joined with the
                    ' precision by Delimiter2. For example, 48.137154 becomes 48137154, because
                    ' CType rounds to the nearest integer.
                    FrmEDoku.SendeUpdate(EDEinsatz.EID, 18, CType(EDEinsatz.ZielN * 1000000, Integer).ToString & Delimiter2 _
                                         & CType(EDEinsatz.ZielE * 1000000, Integer) & Delimiter2 & EDEinsatz.ZielPrecision.ToString, "", "")
                    btnLageSpeichern.BackColor = Color.Yellow

                End If
            Else
                lblErrorGeocode.Visible = True
                btnLageKarteAnzeigen.Visible = False
            End If
        Catch ex As Exception
        End Try

        btnGeoCode.Enabled = True

    End Sub

#End Region

End Class
