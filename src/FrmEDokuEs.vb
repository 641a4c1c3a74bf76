' Adds log entries to lvwMeldungen, either from the form's input combos or from supplied values,
' and keeps the type, sender and recipient combo lists of this form and FrmEDokuMeldungEdit in
' step. Each new entry is also passed to EDAkt as one Delimiter2-joined record, broadcast with
' SendeUpdate code 51 and flagged as changed. An entry of type "Auftrag" first creates an
' EDokuAuftragClass through AuftragAdd, and that order's ID is appended to the record. Orders live
' in AuftrColl keyed by their ID and are broadcast with code 45 whenever they are added or
' replaced. The remaining handlers open the unit windows, sort the list by the clicked column,
' copy a chosen entry into the edit fields, and stamp the end time, optionally highlighting,
' looking up or asking for the distance.
Imports System.Management
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Globalization

Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds an entry from the input combos, with the same duplicate check, record layout and
    ''' broadcast as the seven-argument overload, but it passes the inputs through DelimX first and
    ''' clears the text box afterwards.
    ''' </summary>
    Sub MeldungAdd()
        Dim tmpTime As String
        Dim lItem As ListViewItem
        Dim AuftrID As String
        Dim Position As Integer

        ' A blank or whitespace-only text means there is nothing to log, so no row, record or
        ' broadcast is produced.
        If cmbMeldungText.Text.Trim() = "" Then Exit Sub
        ' DelimX is applied to recipient, sender, text and type before they are compared or
        ' joined; cmbMeldungAbschnitt is used unchanged.
        cmbMeldungEmpf.Text = DelimX(cmbMeldungEmpf.Text)
        cmbMeldungSender.Text = DelimX(cmbMeldungSender.Text)
        cmbMeldungText.Text = DelimX(cmbMeldungText.Text)
        cmbMeldungTyp.Text = DelimX(cmbMeldungTyp.Text)

        If lvwMeldungen.Items.Count > 0 Then
            ' Only row 0 is compared, and the timestamp column is ignored, so this suppresses an
            ' immediate repeat of the top entry. After a column sort, row 0 is whichever entry
            ' sorts first.
            If ((lvwMeldungen.Items(0).SubItems(1).Text = cmbMeldungTyp.Text) And _
                (lvwMeldungen.Items(0).SubItems(2).Text = cmbMeldungAbschnitt.Text) And _
                (lvwMeldungen.Items(0).SubItems(3).Text = cmbMeldungSender.Text) And _
                (lvwMeldungen.Items(0).SubItems(4).Text = cmbMeldungEmpf.Text) And _
                (lvwMeldungen.Items(0).SubItems(5).Text = cmbMeldungText.Text)) Then
                Exit Sub            'Meldung exakt so schon bekannt
            End If
        End If
        'neue Meldung an der ersten Zeile einfügen
        tmpTime = Now.ToString("dd.MM.yy") & " " & Now.ToString("HH:mm:ss")
        ' The dd.MM.yy HH:mm:ss timestamp becomes the first column; subitems 1 to 5 follow in the
        ' order the duplicate check reads them.
        lItem = New ListViewItem(tmpTime)
        ' New type, sender and recipient values are offered for later entries in the combos of
        ' both this form and FrmEDokuMeldungEdit; they are stored trimmed, while the row keeps the
        ' untrimmed text.
        If cmbMeldungTyp.Text.Trim <> "" Then
            If Not cmbMeldungTyp.Items.Contains(cmbMeldungTyp.Text.Trim) Then
                cmbMeldungTyp.Items.Add(cmbMeldungTyp.Text.Trim)
                FrmEDokuMeldungEdit.cmbMeldungTyp.Items.Add(cmbMeldungTyp.Text.Trim)
            End If
        End If
        If cmbMeldungSender.Text.Trim <> "" Then
            If Not cmbMeldungSender.Items.Contains(cmbMeldungSender.Text.Trim) Then
                cmbMeldungSender.Items.Add(cmbMeldungSender.Text.Trim)
                FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add(cmbMeldungSender.Text.Trim)
            End If
        End If
        If cmbMeldungEmpf.Text.Trim <> "" Then
            If Not cmbMeldungEmpf.Items.Contains(cmbMeldungEmpf.Text.Trim) Then
                cmbMeldungEmpf.Items.Add(cmbMeldungEmpf.Text.Trim)
                FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add(cmbMeldungEmpf.Text.Trim)
            End If
        End If
        lItem.BackColor = Color.LightGreen
        With lItem.SubItems
            .Add(cmbMeldungTyp.Text)
            .Add(cmbMeldungAbschnitt.Text)
            .Add(cmbMeldungSender.Text)
            .Add(cmbMeldungEmpf.Text)
            .Add(cmbMeldungText.Text)
        End With
        lvwMeldungen.BeginUpdate()
        ' AuftrID stays empty for every type except "Auftrag", so the record and the broadcast
        ' still end with an empty trailing Delimiter2 field.
        AuftrID = ""
        ' The order gets the current time as its capture time. The three placeholder strings
        ' convert to a year-2000 value, so AuftragAdd leaves those times unset.
        If cmbMeldungTyp.Text = "Auftrag" Then
            'Erteilung Auftrag
            AuftrID = AuftragAdd(cmbMeldungText.Text, Now, "01.01.00 00:00:00", "01.01.00 00:00:00", "01.01.00 00:00:00", cmbMeldungSender.Text, cmbMeldungEmpf.Text, "")
        End If
        'General name with delimiters
        EDAkt.MeldungNeu = tmpTime & Delimiter2 & EigeneID & Delimiter2 & cmbMeldungTyp.Text & Delimiter2 & cmbMeldungAbschnitt.Text & Delimiter2 & cmbMeldungSender.Text & Delimiter2 & cmbMeldungEmpf.Text & Delimiter2 & cmbMeldungText.Text & Delimiter2 & AuftrID
        '
        ' hier muss als index keinesfalls eMeldungColl.count verwendet werden, da es bei löschungen immer weniger wird.
        ' nur die höchste Zahl plus 1 lässt die Gewähr, dass kein obj im index kollidiert 
        Position = EDAkt(tmpTime & Delimiter2 & EigeneID & Delimiter2 & cmbMeldungTyp.Text & Delimiter2 & cmbMeldungAbschnitt.Text & Delimiter2 & cmbMeldungSender.Text & Delimiter2 & cmbMeldungEmpf.Text & Delimiter2 & cmbMeldungText.Text & Delimiter2 & AuftrID)
        ' Tag keeps the value returned by EDAkt as text; a negative result is stored as "9999", so
        ' every row carries a numeric tag.
        If Position >= 0 Then
            lItem.Tag = Position.ToString
        Else
            lItem.Tag = "9999"
        End If
        ' Inserting at index 0 puts the newest entry on top, which is where the next duplicate
        ' check looks.
        lvwMeldungen.Items.Insert(0, lItem)
        For Each column As ColumnHeader In lvwMeldungen.Columns
            column.Width = -2 ' size columns to fit the contents.
        Next column
        lvwMeldungen.EndUpdate()
        ' The payload is the record without the timestamp and EigeneID; the timestamp is passed
        ' separately after the "+" argument.
        SendeUpdate(51, cmbMeldungTyp.Text & Delimiter2 & cmbMeldungAbschnitt.Text & Delimiter2 & cmbMeldungSender.Text & Delimiter2 & cmbMeldungEmpf.Text & Delimiter2 & cmbMeldungText.Text & Delimiter2 & AuftrID, "+", tmpTime)
        ' Marks the entries as changed and refreshes the change timestamp for EDAkt.EID.
        edChangedMeldungen = 1
        UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
        ' Only the text is cleared; type, section, sender and recipient stay filled for the next
        ' entry.
        cmbMeldungText.Text = ""
        cmbMeldungText.Focus()
    End Sub
    ''' <summary>
    ''' Overload for entries without an order ID, so an "Auftrag" entry added through it gets a new
    ''' order.
    ''' </summary>
    Sub MeldungAdd(ByVal lDate As String, ByVal MeldungTyp As String, ByVal MeldungSender As String, ByVal MeldungEmpf As String, ByVal MeldungAbschnitt As String, ByVal MeldungText As String)
        MeldungAdd(lDate, MeldungTyp, MeldungSender, MeldungEmpf, MeldungAbschnitt, MeldungText, "")
    End Sub
    ''' <summary>
    ''' Adds an entry from supplied values. Unlike the parameterless version, it applies no DelimX
    ''' and leaves the input fields untouched. lDate, type, sender, recipient and text must not be
    ''' Nothing, since Trim is called on each of them.
    ''' </summary>
    Sub MeldungAdd(ByVal lDate As String, ByVal MeldungTyp As String, ByVal MeldungSender As String, ByVal MeldungEmpf As String, ByVal MeldungAbschnitt As String, ByVal MeldungText As String, ByVal AuftrID As String)
        Dim tmpTime As String
        Dim lItem As ListViewItem
        Dim Position As Integer

        If MeldungText.Trim() = "" Then Exit Sub
        If lvwMeldungen.Items.Count > 0 Then
            If ((lvwMeldungen.Items(0).SubItems(1).Text = MeldungTyp) And _
                (lvwMeldungen.Items(0).SubItems(2).Text = MeldungAbschnitt) And _
                (lvwMeldungen.Items(0).SubItems(3).Text = MeldungSender) And _
                (lvwMeldungen.Items(0).SubItems(4).Text = MeldungEmpf) And _
                (lvwMeldungen.Items(0).SubItems(5).Text = MeldungText)) Then
                Exit Sub            'Meldung exakt so schon bekannt
            End If
        End If
        'neue Meldung an der ersten Zeile einfügen
        tmpTime = Now.ToString("dd.MM.yy") & " " & Now.ToString("HH:mm:ss")
        ' A non-blank lDate replaces the current time verbatim, so the row and the record keep the
        ' caller's timestamp text.
        If lDate.Trim <> "" Then
            tmpTime = lDate
        End If
        lItem = New ListViewItem(tmpTime)
        If MeldungTyp.Trim <> "" Then
            If Not cmbMeldungTyp.Items.Contains(MeldungTyp.Trim) Then
                cmbMeldungTyp.Items.Add(MeldungTyp.Trim)
                FrmEDokuMeldungEdit.cmbMeldungTyp.Items.Add(MeldungTyp.Trim)
            End If
        End If
        If MeldungSender.Trim <> "" Then
            If Not cmbMeldungSender.Items.Contains(MeldungSender.Trim) Then
                cmbMeldungSender.Items.Add(MeldungSender.Trim)
                FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add(MeldungSender.Trim)
            End If
        End If
        If MeldungEmpf.Trim <> "" Then
            If Not cmbMeldungEmpf.Items.Contains(MeldungEmpf.Trim) Then
                cmbMeldungEmpf.Items.Add(MeldungEmpf.Trim)
                FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add(MeldungEmpf.Trim)
            End If
        End If
        lItem.BackColor = Color.LightGreen
        With lItem.SubItems
            .Add(MeldungTyp)
            .Add(MeldungAbschnitt)
            .Add(MeldungSender)
            .Add(MeldungEmpf)
            .Add(MeldungText)
        End With
        lvwMeldungen.BeginUpdate()

        ' An order is created only when no AuftrID was supplied, so replaying an entry that
        ' already carries its ID does not create a second order.
        If (MeldungTyp = "Auftrag") And (AuftrID = "") Then
            Dim cmbAuftrErfaßt As DateTime = Now
            ' The order's capture time comes from lDate when it parses as a date; a blank or
            ' unparseable lDate falls back to the current time.
            If Not DateTime.TryParse(lDate, cmbAuftrErfaßt) Then
                cmbAuftrErfaßt = Now
            End If
            'Erteilung Auftrag
            AuftrID = AuftragAdd(MeldungText, cmbAuftrErfaßt, "01.01.00 00:00:00", "01.01.00 00:00:00", "01.01.00 00:00:00", MeldungSender, MeldungEmpf, "")
        End If
        'General name with delimiters
        EDAkt.MeldungNeu = tmpTime & Delimiter2 & EigeneID & Delimiter2 & MeldungTyp & Delimiter2 & MeldungAbschnitt & Delimiter2 & MeldungSender & Delimiter2 & MeldungEmpf & Delimiter2 & MeldungText & Delimiter2 & AuftrID
        ' hier muss als index keinesfalls eMeldungColl.count verwendet werden, da es bei löschungen immer weniger wird.
        ' nur die höchste Zahl plus 1 lässt die Gewähr, dass kein obj im index kollidiert 
        Position = EDAkt(tmpTime & Delimiter2 & EigeneID & Delimiter2 & MeldungTyp & Delimiter2 & MeldungAbschnitt & Delimiter2 & MeldungSender & Delimiter2 & MeldungEmpf & Delimiter2 & MeldungText & Delimiter2 & AuftrID)
        If Position >= 0 Then
            lItem.Tag = Position.ToString
        Else
            lItem.Tag = "9999"
        End If
        lvwMeldungen.Items.Insert(0, lItem)
        For Each column As ColumnHeader In lvwMeldungen.Columns
            column.Width = -2 ' size columns to fit the contents.
        Next column
        lvwMeldungen.EndUpdate()
        SendeUpdate(51, MeldungTyp & Delimiter2 & MeldungAbschnitt & Delimiter2 & MeldungSender & Delimiter2 & MeldungEmpf & Delimiter2 & MeldungText & Delimiter2 & AuftrID, "+", tmpTime)
        edChangedMeldungen = 1
        UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
    End Sub
    ''' <summary>
    ''' Creates an order from the arguments, stores it in AuftrColl under a key from ZufallText(4),
    ''' broadcasts it with code 45 and returns that key to the caller.
    ''' </summary>
    Public Function AuftragAdd(ByVal AuftrText As String, ByVal AuftrZeitErfasst As DateTime, ByVal AuftrZeitErteilt As DateTime, ByVal AuftrZeitBeendet As DateTime, ByVal AuftrZeitTermin As DateTime, ByVal AuftragGeber As String, ByVal AuftrEinheiten As String, ByVal AuftBefoerdWeg As String) As String
        Dim tmpID As String
        Dim lA As EDokuAuftragClass

        tmpID = ZufallText(4)
        lA = New EDokuAuftragClass
        ' A key already present in AuftrColl triggers a redraw, at most twice; whatever the last
        ' draw produced is used as the key.
        If AuftrColl.Contains(tmpID) Then tmpID = ZufallText(4)
        If AuftrColl.Contains(tmpID) Then tmpID = ZufallText(4)
        lA.AuftrID = tmpID
        lA.AuftrText = AuftrText
        ' A time whose year is 2006 or earlier counts as unset and leaves the order's field at its
        ' default. For example, the "01.01.00 00:00:00" placeholder from MeldungAdd converts to a
        ' year-2000 value and is skipped.
        If AuftrZeitErfasst.Year > 2006 Then
            lA.AuftrZeitErfasst = AuftrZeitErfasst
        End If
        If AuftrZeitErteilt.Year > 2006 Then
            lA.AuftrZeitErteilt = AuftrZeitErteilt
        End If
        If AuftrZeitBeendet.Year > 2006 Then
            lA.AuftrZeitBeendet = AuftrZeitBeendet
        End If
        If AuftrZeitTermin.Year > 2006 Then
            lA.AuftrZeitTermin = AuftrZeitTermin
        End If
        lA.AuftragGeber = AuftragGeber
        lA.AuftrEinheiten = AuftrEinheiten
        ' The order is stored before it is broadcast. All four times are sent as dd.MM.yy
        ' HH:mm:ss, so unset times go out in the form of their default value.
        AuftrColl.Add(lA, tmpID, Nothing, Nothing)
        'General name with delimiters
        SendeUpdate(45, lA.AuftrID & Delimiter2 & lA.AuftrText & Delimiter2 & lA.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & lA.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & lA.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & lA.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & lA.AuftragGeber & Delimiter2 & lA.AuftrEinheiten & Delimiter2 & lA.AuftrBefoerdWeg)
        Return tmpID
    End Function
    ''' <summary>
    ''' Inserts or replaces an order received as a complete object, keyed by its own AuftrID, and
    ''' broadcasts it in the same layout as AuftragAdd. Any exception, such as one from a locA of
    ''' Nothing, is swallowed, so the caller gets no sign of failure.
    ''' </summary>
    Public Sub AuftragAddClass(ByVal locA As EDokuAuftragClass)
        Try
            ' Removing the old entry first lets an existing order be replaced instead of colliding
            ' on its key.
            If AuftrColl.Contains(locA.AuftrID) Then AuftrColl.Remove(locA.AuftrID)
            AuftrColl.Add(locA, locA.AuftrID, Nothing, Nothing)
            SendeUpdate(45, locA.AuftrID & Delimiter2 & locA.AuftrText & Delimiter2 & locA.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & locA.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & locA.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & locA.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & Delimiter2 & locA.AuftragGeber & Delimiter2 & locA.AuftrEinheiten & Delimiter2 & locA.AuftrBefoerdWeg)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnEinheiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEinheiten.Click
        ' Holding Shift while clicking opens FrmEDokuPersEinh instead of FrmEDokuEinheiten.
        If My.Computer.Keyboard.ShiftKeyDown = False Then
            FrmEDokuEinheiten.Show()
            ' A minimized window is restored to its saved window state. If that saved state is
            ' itself Minimized, the second check forces Normal so that BringToFront actually shows
            ' the window.
            If FrmEDokuEinheiten.WindowState = FormWindowState.Minimized Then
                FrmEDokuEinheiten.WindowState = My.Settings.FrmEDokuEinheitenWindow
            End If
            If FrmEDokuEinheiten.WindowState = FormWindowState.Minimized Then
                FrmEDokuEinheiten.WindowState = FormWindowState.Normal
            End If
            FrmEDokuEinheiten.BringToFront()
        Else
            FrmEDokuPersEinh.Show()
            If FrmEDokuPersEinh.WindowState = FormWindowState.Minimized Then
                FrmEDokuPersEinh.WindowState = My.Settings.FrmEDokuPersEinhWindow
            End If
            If FrmEDokuPersEinh.WindowState = FormWindowState.Minimized Then
                FrmEDokuPersEinh.WindowState = FormWindowState.Normal
            End If
            FrmEDokuPersEinh.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Same show-and-restore sequence as the Shift branch of btnEinheiten_Click.
    ''' </summary>
    Private Sub btnEinhPers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEinhPers.Click
        FrmEDokuPersEinh.Show()
        If FrmEDokuPersEinh.WindowState = FormWindowState.Minimized Then
            FrmEDokuPersEinh.WindowState = My.Settings.FrmEDokuPersEinhWindow
        End If
        If FrmEDokuPersEinh.WindowState = FormWindowState.Minimized Then
            FrmEDokuPersEinh.WindowState = FormWindowState.Normal
        End If
        FrmEDokuPersEinh.BringToFront()
    End Sub

    ''' <summary>
    ''' The sort direction is kept in the header text itself: the active column carries a "&gt; "
    ''' prefix for ascending or "&lt; " for descending. Clicking the active ascending column
    ''' switches to descending, and any other click sorts ascending. For example, three clicks on
    ''' one column give "&gt; ", then "&lt; ", then "&gt; ".
    ''' </summary>
    Private Sub lvwMeldungen_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvwMeldungen.ColumnClick
        Dim new_sorting_column As ColumnHeader = lvwMeldungen.Columns(e.Column)
        Dim sort_order As SortOrder
        lvwMeldungen.BeginUpdate()
        If m_SortingColumn Is Nothing Then
            sort_order = SortOrder.Ascending
        Else
            If new_sorting_column.Equals(m_SortingColumn) Then
                If m_SortingColumn.Text.StartsWith("> ") Then
                    sort_order = SortOrder.Descending
                Else
                    sort_order = SortOrder.Ascending
                End If
            Else
                sort_order = SortOrder.Ascending
            End If
            ' The old prefix is stripped before the new one is added, so a header never carries
            ' two prefixes.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If
        m_SortingColumn = new_sorting_column
        If sort_order = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If
        ' A new comparer for the clicked column index and direction replaces the previous one
        ' before Sort runs.
        lvwMeldungen.ListViewItemSorter = New ListViewComparer(e.Column, sort_order)
        lvwMeldungen.Sort()
        For Each column As ColumnHeader In lvwMeldungen.Columns
            column.Width = -2 ' size columns to fit the contents.
        Next column
        lvwMeldungen.EndUpdate()
    End Sub

    Private Sub lvwMeldungen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMeldungen.DoubleClick
        ' Only a single selected row is copied; no selection or several selected rows are ignored.
        If lvwMeldungen.SelectedItems.Count <> 1 Then Exit Sub
        ' The row's subitems go into this form's inputs and into FrmEDokuMeldungEdit, in the same
        ' column order 1 to 5 that MeldungAdd writes.
        cmbMeldungTyp.Text = lvwMeldungen.SelectedItems(0).SubItems(1).Text
        cmbMeldungAbschnitt.Text = lvwMeldungen.SelectedItems(0).SubItems(2).Text
        cmbMeldungSender.Text = lvwMeldungen.SelectedItems(0).SubItems(3).Text
        cmbMeldungEmpf.Text = lvwMeldungen.SelectedItems(0).SubItems(4).Text
        cmbMeldungText.Text = lvwMeldungen.SelectedItems(0).SubItems(5).Text
        ' jetzt editieren
        FrmEDokuMeldungEdit.chkZeitAktuell.Checked = False
        ' CDate parses the first-column timestamp with the current culture; if parsing fails, the
        ' edit fields get the current date and time instead.
        Try
            FrmEDokuMeldungEdit.txtZeit.Text = CDate(lvwMeldungen.SelectedItems(0).Text).ToString("HH:mm:ss")
            FrmEDokuMeldungEdit.txtDatum.Text = CDate(lvwMeldungen.SelectedItems(0).Text).ToString("dd.MM.yy")
        Catch ex As Exception
            FrmEDokuMeldungEdit.txtZeit.Text = Now.ToString("HH:mm:ss")
            FrmEDokuMeldungEdit.txtDatum.Text = Now.ToString("dd.MM.yy")
        End Try
        FrmEDokuMeldungEdit.cmbMeldungTyp.Text = lvwMeldungen.SelectedItems(0).SubItems(1).Text
        FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Text = lvwMeldungen.SelectedItems(0).SubItems(2).Text
        FrmEDokuMeldungEdit.cmbMeldungSender.Text = lvwMeldungen.SelectedItems(0).SubItems(3).Text
        FrmEDokuMeldungEdit.cmbMeldungEmpf.Text = lvwMeldungen.SelectedItems(0).SubItems(4).Text
        FrmEDokuMeldungEdit.txtMeldungText.Text = lvwMeldungen.SelectedItems(0).SubItems(5).Text
    End Sub

    ''' <summary>
    ''' Stamps the end time as now and broadcasts it with code 17. When the end lies after the start
    ''' and no distance is recorded yet, EDKMPflicht is read as bit flags: 1 highlights the distance
    ''' field, 2 looks the distance up and 4 shows a reminder. For example, EDKMPflicht = 5
    ''' highlights the field and warns without a lookup.
    ''' </summary>
    Private Sub btnZeitEndeNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZeitEndeNow.Click
        Dim LErg As String

        ' The text box shows minutes only, while EDAkt.ZeitEnde keeps the full current time.
        txtZeitEnde.Text = Now.ToString("dd.MM.yy HH:mm")
        EDAkt.ZeitEnde = Now
        SendeUpdate(17)
        If (EDAkt.ZeitEnde > EDAkt.ZeitBeginn) AndAlso (EDAkt.Entfernung.Trim = "") Then
            Try
                LErg = ""
                If (EDKMPflicht And 1) = 1 Then
                    txtEntfernung.BackColor = Color.OrangeRed
                Else
                    txtEntfernung.BackColor = txtZeitEnde.BackColor
                End If
                If (EDKMPflicht And 2) = 2 Then
                    Cursor = Cursors.WaitCursor
                    ' Coordinates are used when ZielN is positive and ZielE is non-zero. en-US
                    ' formatting forces a decimal point, so the comma only separates the two
                    ' values, as in "50.12345,8.12345". Otherwise the street, house number and
                    ' town form the query.
                    If EDAkt.ZielN > 0.0# And EDAkt.ZielE <> 0 Then
                        LErg = GetEntf(EDAkt.ZielN.ToString("0.00000", New CultureInfo("en-US")) & "," & EDAkt.ZielE.ToString("0.00000", New CultureInfo("en-US")))
                    Else
                        LErg = GetEntf(EDAkt.Strasse & " " & EDAkt.Hausnummer & ", " & EDAkt.Ort)
                    End If
                    ' An empty result leaves the distance unset and sends nothing; a non-empty
                    ' result is stored in the field and in EDAkt and sent with code 25.
                    If LErg <> "" Then
                        txtEntfernung.Text = LErg
                        EDAkt.Entfernung = LErg
                        SendeUpdate(25)
                    End If
                    Cursor = Cursors.Default
                End If
                If (EDKMPflicht And 4) = 4 Then
                    Dim mText As String
                    mText = "Bitte unbedingt die Entfernung zur Einsatzstelle eintragen! Möglichst durch Abgleich mit dem Fahrtenbuch."
                    ' The wording of the reminder depends on whether the lookup just returned a
                    ' value.
                    If LErg <> "" Then
                        mText = "Bitte unbedingt die Entfernung zur Einsatzstelle eintragen! Die Entfernung wurde soeben im Internet abgefragt, der Wert sollte jedoch noch mit dem Fahrtenbuch verglichen werden."
                    End If
                    MessageBox.Show(mText, "Entfernung Eintragen!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            Catch exA As Exception

            End Try
        Else
            ' When the distance condition does not hold, the highlight is reset to match
            ' txtZeitEnde.
            txtEntfernung.BackColor = txtZeitEnde.BackColor
        End If
    End Sub

End Class
