''' <summary>
''' Lists the orders held in the shared AuftrColl and lets the user create or edit one order at a
''' time. The list is filtered by state, and the units from EDAkt.Einheiten are split into those
''' named in an open order and the rest. The order being edited lives in AuftragInBearb: the Leave
''' and TextChanged handlers write edits straight into it and colour btnOkay yellow to mark a
''' pending change. btnOkay_Click hands the order to FrmEDoku.AuftragAddClass, and for an order not
''' yet in AuftrColl it also writes an "Auftrag" message and sends an update. A message belongs to
''' an order when its eighth Delimiter2 field equals AuftrID. UpdateListView rebuilds all three
''' lists on the UI thread, and a timer calls it whenever edChangedFzgAuftr is 1.
''' </summary>
Public Class FrmEDokuAuftraege
    ''' <summary>
    ''' Column by which lvwAuftraege is currently sorted. Its header text carries a "&gt; " or "&lt;
    ''' " prefix that the ColumnClick handler strips before moving to another column, so this field
    ''' and the prefix must change together.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' ID of the order shown in the edit fields, or "" when none is shown. AuftragFelderLoeschen
    ''' resets it to "", so every loader sets it again after clearing.
    ''' </summary>
    Public AuftragSelected As String = ""
    ''' <summary>
    ''' Order being edited. The field handlers write into it directly, and btnOkay_Click saves it.
    ''' btnAbbrechen replaces it with a fresh instance.
    ''' </summary>
    Public AuftragInBearb As New EDokuAuftragClass

    ''' <summary>
    ''' Stores size only in the Normal state, so a maximized size is never saved as the restored
    ''' size. State, location and both splitter distances are stored every time, then written out by
    ''' My.Settings.Save.
    ''' </summary>
    Private Sub SettingsSave()
        My.Settings.FrmEDokuAuftraegeWindow = Me.WindowState
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmEDokuAuftraegeHeight = Me.Height
            My.Settings.FrmEDokuAuftraegeWidth = Me.Width
        End If

        My.Settings.FrmEDokuAuftraegeLastPosition = Me.Location

        My.Settings.FrmEDokuAuftraegeSpl1Distance = Me.SplAuftraege.SplitterDistance
        My.Settings.FrmEDokuAuftraegeSpl2Distance = Me.SplAuftrLinks.SplitterDistance

        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Restores what SettingsSave wrote, in this order: state, size, position, splitters. Any
    ''' exception is swallowed, so a failure such as an out-of-range splitter distance leaves the
    ''' remaining steps unapplied.
    ''' </summary>
    Sub SettingsLoad()
        Try
            Me.WindowState = My.Settings.FrmEDokuAuftraegeWindow

            Me.Height = My.Settings.FrmEDokuAuftraegeHeight
            Me.Width = My.Settings.FrmEDokuAuftraegeWidth

            ' An X of -1 counts as no saved position: the current location is stored instead and
            ' the form is not moved. Any other point goes through SetOnScreen before it is
            ' applied.
            If My.Settings.FrmEDokuAuftraegeLastPosition.X = -1 Then
                My.Settings.FrmEDokuAuftraegeLastPosition = Me.Location
            Else
                Me.Location = SetOnScreen(My.Settings.FrmEDokuAuftraegeLastPosition)
            End If

            Me.SplAuftraege.SplitterDistance = My.Settings.FrmEDokuAuftraegeSpl1Distance
            Me.SplAuftrLinks.SplitterDistance = My.Settings.FrmEDokuAuftraegeSpl2Distance

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets UpdateListView marshal itself onto the UI thread.
    ''' </summary>
    Delegate Sub UpdateListViewDelegate()
    ''' <summary>
    ''' Rebuilds the order list and both unit lists from AuftrColl and EDAkt. Called from another
    ''' thread, it re-runs itself synchronously through Invoke and returns. Exceptions are
    ''' swallowed.
    ''' </summary>
    Sub UpdateListView()
        If Me.InvokeRequired Then
            Dim d As New UpdateListViewDelegate(AddressOf UpdateListView)
            Me.Invoke(d)
        Else
            Try
                'Font anpassung
                If TouchMode = 1 Then
                    lvwAuftraege.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
                    lvwEinheitenAuftrag.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
                    lvwEinheitenFrei.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
                End If
                If TouchMode >= 2 Then
                    lvwAuftraege.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
                    lvwEinheitenAuftrag.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
                    lvwEinheitenFrei.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
                End If

                ' The lists are cleared even when EDAkt.Aktiv is 0 or less, so they stay empty
                ' then. Resetting edChangedFzgAuftr to 0 stops TimerRefresh from rebuilding again
                ' until other code sets it back to 1.
                Me.lvwAuftraege.Items.Clear()
                Me.lvwEinheitenFrei.Items.Clear()
                Me.lvwEinheitenAuftrag.Items.Clear()
                edChangedFzgAuftr = 0
                If EDAkt.Aktiv > 0 Then
                    Dim BListAllow As Boolean = False 'Wird f das Listviewfenster freigegeben? (Muss nicht zugewiesenz sein).
                    ' Collects the units of every order whose finish year is before the current
                    ' year. Each entry ends in ", " and the string starts with ", ", so every name
                    ' is framed as ", X,". Example: orders with units "A" and "B, C" give ", A, B,
                    ' C, ".
                    Dim ErledigtStr As String = ", "
                    Me.lvwAuftraege.BeginUpdate()
                    For Each Auftr As EDokuAuftragClass In AuftrColl 'Listview füllen und "Erledigt"-Fahrzeuge finden.
                        ' The flag is reset for each order. rbnAlle admits every order. Offen
                        ' admits orders with a finish year before now. Erledigt admits finish
                        ' years above 2006. NichtZugewiesen admits orders whose issue and finish
                        ' years are both before now. Example: finish 01.01.2000 with issue time
                        ' set now shows under Offen but not under NichtZugewiesen.
                        If Me.rbnAlle.Checked Then BListAllow = True Else BListAllow = False
                        If Me.rbnOffen.Checked And Auftr.AuftrZeitBeendet.Year < Now.Year Then
                            BListAllow = True
                        End If
                        If Me.rbnErledigt.Checked And Auftr.AuftrZeitBeendet.Year > 2006 Then
                            BListAllow = True
                        End If
                        If Me.rbnNichtZugewiesen.Checked And Auftr.AuftrZeitErteilt.Year < Now.Year And Auftr.AuftrZeitBeendet.Year < Now.Year Then 'nicht zugewiesene
                            BListAllow = True
                        End If

                        ' Runs for every order regardless of the filter, so the unit split below
                        ' never depends on the selected radio button.
                        If Auftr.AuftrZeitBeendet.Year < Now.Year Then 'erledigte Fahrzeuge ermitteln
                            ErledigtStr = ErledigtStr & Auftr.AuftrEinheiten & ", "
                        End If
                        If BListAllow = True Then
                            ' Tag holds AuftrID, which lvwAuftraege_Click reads back to load the
                            ' order.
                            Dim lvwi As New ListViewItem(Auftr.AuftrText)
                            lvwi.Tag = Auftr.AuftrID
                            With lvwi.SubItems
                                .Add(Auftr.AuftrEinheiten)
                                ' Subitems follow a fixed order: units, captured, issued,
                                ' deadline, finished. A missing time becomes a dash or "OFFEN", so
                                ' every row has the same number of columns for sorting.
                                .Add(Auftr.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm"))

                                'Testen ob Time vorhanden
                                If Auftr.AuftrZeitErteilt.Year > 2006 Then
                                    .Add(Auftr.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm"))
                                Else
                                    .Add("  -")
                                End If
                                If Auftr.AuftrZeitTermin.Year > 2006 Then
                                    .Add(Auftr.AuftrZeitTermin.ToString("dd.MM.yy HH:mm"))
                                Else
                                    .Add("   -")
                                End If
                                If Auftr.AuftrZeitBeendet.Year > 2006 Then
                                    .Add(Auftr.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm"))
                                Else
                                    .Add("OFFEN")
                                End If
                            End With
                            'Farbe zuweisen.
                            If Auftr.AuftrZeitBeendet.Year < Now.Year Then
                                If Auftr.AuftrZeitTermin.Year > 2006 Then
                                    If Auftr.AuftrZeitTermin < Now Then
                                        lvwi.BackColor = Color.OrangeRed 'Terminzeit überschritten
                                    Else
                                        lvwi.BackColor = Color.Yellow 'Offen
                                    End If
                                Else
                                    lvwi.BackColor = Color.Yellow 'Offen
                                End If
                                If Auftr.AuftrZeitErteilt.Year < Now.Year Then
                                    lvwi.BackColor = Color.LightBlue
                                End If
                                If Auftr.AuftrZeitErteilt.Year < Now.Year Then
                                    lvwi.BackColor = Color.FromArgb(255, 220, 40)
                                End If
                            End If
                            ' Checked after the open colours, so green wins. A finish time from an
                            ' earlier year after 2006 passes both the open and the finished test
                            ' and shows green.
                            If Auftr.AuftrZeitBeendet.Year > 2006 Then
                                lvwi.BackColor = Color.FromArgb(0, 255, 0) 'Erledigt
                            End If

                            ' Inserting at index 0 reverses the collection order, so the last
                            ' order in AuftrColl appears at the top. A width of -2 sizes each
                            ' column to its header and contents.
                            Me.lvwAuftraege.Items.Insert(0, lvwi)
                            For Each COl As ColumnHeader In Me.lvwAuftraege.Columns
                                COl.Width = -2
                            Next
                        End If
                    Next
                    Me.lvwAuftraege.EndUpdate()

                    'Einheiten Liste füllen
                    Me.lvwEinheitenFrei.BeginUpdate()
                    Me.lvwEinheitenAuftrag.BeginUpdate()

                    ' Each Einheiten entry is a Delimiter2 record. Field 0 is the unit name and
                    ' also the Tag, and fields 1, 2 and 4 become subitems. Nothing and blank
                    ' entries are skipped.
                    For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                        If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                            ' A unit goes to lvwEinheitenAuftrag when ", name," occurs in
                            ' ErledigtStr, and to lvwEinheitenFrei otherwise. The trailing comma
                            ' stops prefix hits: ", X 12, " does not contain ", X 1,". Unit lists
                            ' stored without a space, such as "A,B", give ", A,B, ", where only A
                            ' matches.
                            If ErledigtStr.Contains(", " & GetElem(EDAkt.Einheiten(i), 0, Delimiter2) & ",") Then
                                Dim lvwi As New ListViewItem(GetElem(EDAkt.Einheiten(i), 0, Delimiter2))
                                lvwi.Tag = GetElem(EDAkt.Einheiten(i), 0, Delimiter2)
                                With lvwi.SubItems
                                    .Add(GetElem(EDAkt.Einheiten(i), 1, Delimiter2))
                                    .Add(GetElem(EDAkt.Einheiten(i), 2, Delimiter2))
                                    .Add(GetElem(EDAkt.Einheiten(i), 4, Delimiter2))
                                End With
                                ' Marks units of the order being edited in yellow using a plain
                                ' substring test on AuftrEinheiten, so "X 1" is also marked when
                                ' the order names "X 12".
                                If AuftragInBearb IsNot Nothing AndAlso AuftragInBearb.AuftrEinheiten.Contains(lvwi.Text) Then lvwi.BackColor = Color.Yellow
                                Me.lvwEinheitenAuftrag.Items.Insert(0, lvwi)
                            Else
                                Dim lvwi As New ListViewItem(GetElem(EDAkt.Einheiten(i), 0, Delimiter2))
                                lvwi.Tag = GetElem(EDAkt.Einheiten(i), 0, Delimiter2)
                                With lvwi.SubItems
                                    .Add(GetElem(EDAkt.Einheiten(i), 1, Delimiter2))
                                    .Add(GetElem(EDAkt.Einheiten(i), 2, Delimiter2))
                                    .Add(GetElem(EDAkt.Einheiten(i), 4, Delimiter2))
                                End With
                                ' Same yellow marking as for the assigned list, applied to free
                                ' units.
                                If AuftragInBearb IsNot Nothing AndAlso AuftragInBearb.AuftrEinheiten.Contains(lvwi.Text) Then lvwi.BackColor = Color.Yellow
                                Me.lvwEinheitenFrei.Items.Insert(0, lvwi)
                            End If
                        End If
                    Next
                    Me.lvwEinheitenFrei.EndUpdate()
                    Me.lvwEinheitenAuftrag.EndUpdate()
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the ID of the first order in AuftrColl that has a finish year above 2006 and names
    ''' the unit; otherwise, or on error, it returns "". Framing both sides with ", " lets "A" match
    ''' in "A", "B, A" or "A, B" but not in "AB".
    ''' </summary>
    Private Function GetAuftrErledigt(Einheit As String) As String
        Try
            For Each Auftr As EDokuAuftragClass In AuftrColl
                If Auftr.AuftrZeitBeendet.Year > 2006 AndAlso (", " & Auftr.AuftrEinheiten & ", ").Contains(", " & Einheit & ",") Then
                    Return Auftr.AuftrID
                End If
            Next
        Catch ex As Exception

        End Try

        Return ""
    End Function
    ''' <summary>
    ''' Returns the ID of the first order whose finish year is before the current year and that
    ''' names the unit. This is the same open test that UpdateListView uses to put a unit into
    ''' lvwEinheitenAuftrag.
    ''' </summary>
    Private Function GetAuftrOffen(Einheit As String) As String
        Try
            For Each Auftr As EDokuAuftragClass In AuftrColl
                If Auftr.AuftrZeitBeendet.Year < Date.Now.Year AndAlso (", " & Auftr.AuftrEinheiten & ", ").Contains(", " & Einheit & ",") Then
                    Return Auftr.AuftrID
                End If
            Next
        Catch ex As Exception

        End Try
        Return ""
    End Function
    Private Sub lvwAuftraege_Click(sender As Object, e As EventArgs) Handles lvwAuftraege.Click
        Try
            ' Only a single selected row loads an order; with several selected, the edit fields
            ' stay as they are.
            If Me.lvwAuftraege.SelectedItems.Count = 1 Then
                AuftragSelected = lvwAuftraege.SelectedItems.Item(0).Tag.ToString
                AktiviereAuftrag(AuftragSelected)


            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads an existing order into the edit fields and makes it AuftragInBearb. An empty or
    ''' unknown ID changes nothing. AuftragFelderLoeschen rebuilds the recipient list and clears
    ''' AuftragSelected, so the ID is set again afterwards and the units are added and checked only
    ''' after the rebuild.
    ''' </summary>
    Public Sub AktiviereAuftrag(AuftrID As String)
        Try
            'Felder löschen
            If AuftrID <> "" Then
                AuftragSelected = AuftrID
                If AuftrColl.Contains(AuftragSelected) Then
                    AuftragFelderAktiv(True)
                    AuftragFelderLoeschen()
                    AuftragSelected = AuftrID
                    Dim Auftrag As New EDokuAuftragClass
                    Auftrag = CType(AuftrColl.Item(AuftragSelected), EDokuAuftragClass)

                    AuftragInBearb = Auftrag

                    Me.txtAuftrag.Text = Auftrag.AuftrText
                    Me.cmbAuftragSender.Text = Auftrag.AuftragGeber
                    ' A time is shown only when its year is above 2006, and otherwise the box is
                    ' left blank. The Leave handlers compare the box with the stored time
                    ' formatted "dd.MM.yy HH:mm".
                    If Auftrag.AuftrZeitErfasst.Year > 2006 Then
                        Me.txtZeitErfasst.Text = Auftrag.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitErfasst.Text = ""
                    End If
                    If Auftrag.AuftrZeitErteilt.Year > 2006 Then
                        Me.txtZeitErteilt.Text = Auftrag.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitErteilt.Text = ""
                    End If
                    If Auftrag.AuftrZeitBeendet.Year > 2006 Then
                        Me.txtZeitBeendet.Text = Auftrag.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitBeendet.Text = ""
                    End If
                    If Auftrag.AuftrZeitTermin.Year > 2006 Then
                        Me.txtZeitTermin.Text = Auftrag.AuftrZeitTermin.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitTermin.Text = ""
                    End If
                    Me.cmbBefWeg.Text = Auftrag.AuftrBefoerdWeg
                    ' Setting cmbAuftragSender.Text and cmbBefWeg.Text above fires their
                    ' TextChanged handlers, which colour btnOkay yellow. This reset must come
                    ' after them so the freshly loaded order counts as unchanged.
                    ' lvwEinheitenAuftrag_Click relies on this colour.
                    Me.btnOkay.BackColor = Color.FromKnownColor(KnownColor.Control)

                    'Setzen der CheckBox.
                    Dim ZuordCode As String = ", " 'String für Vergleich
                    'alle Elemente der CheckBox auslesen.
                    For i As Integer = 0 To Me.clbAuftragEmpf.Items.Count - 1
                        ZuordCode = ZuordCode & Me.clbAuftragEmpf.Items(i).ToString.Trim & ", "
                    Next
                    ' Comma-separated units are trimmed and appended one by one. A single name is
                    ' appended only if it is not blank.
                    If Auftrag.AuftrEinheiten.Contains(",") Then
                        Dim temp() As String = Split(Auftrag.AuftrEinheiten, ",")
                        For i As Integer = 0 To UBound(temp)
                            If Not ZuordCode.Contains(", " & temp(i).Trim & ",") Then Me.clbAuftragEmpf.Items.Add(temp(i).Trim)
                        Next
                    Else
                        If Not ZuordCode.Contains(", " & Auftrag.AuftrEinheiten.Trim & ",") And Auftrag.AuftrEinheiten.Trim <> "" Then
                            Me.clbAuftragEmpf.Items.Add(Auftrag.AuftrEinheiten.Trim)
                        End If
                    End If

                    ' Checks every entry named in the order by testing " name," against ", units,
                    ' ". Example: units "A, C" give ", A, C, ", which checks A and C but not "AC".
                    ' TopIndex then scrolls to the first checked entry.
                    Dim FzgCodes As String = ", " & Auftrag.AuftrEinheiten & ", "
                    Dim FirstItem As Integer = -1
                    For i As Integer = 0 To Me.clbAuftragEmpf.Items.Count - 1
                        If FzgCodes.Contains(" " & Me.clbAuftragEmpf.Items(i).ToString.Trim & ",") Then
                            Me.clbAuftragEmpf.SetItemChecked(i, True)
                            If FirstItem < 0 Then FirstItem = i
                        End If
                    Next
                    If FirstItem >= 0 Then Me.clbAuftragEmpf.TopIndex = FirstItem

                    ' Rebuilds the order's message log from EDAkt.Meldungen. Entries whose first
                    ' field starts with "-" or that have fewer than eight fields are skipped.
                    ' Field 7 is matched against AuftrID. Each line shows the ID, then sender ->
                    ' recipient and the text, following the layout written in btnOkay_Click.
                    Me.txtAlleMeldungen.Text = ""
                    For i As Integer = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                        If EDAkt.Meldungen(i) IsNot Nothing AndAlso EDAkt.Meldungen(i).Trim <> "" Then
                            Dim TempItms() As String = EDAkt.Meldungen(i).Split(Delimiter2)
                            If TempItms(0).StartsWith("-") = False AndAlso UBound(TempItms) > 6 Then 'wenn null ungültig sonst gültig
                                If TempItms(7) = Auftrag.AuftrID Then
                                    Me.txtAlleMeldungen.Text &= "[" & TempItms(0) & "] " & TempItms(4) & "->" & TempItms(5) & ": " & TempItms(6) & vbCrLf
                                End If
                            End If
                        End If
                    Next
                    ' The info buttons stay disabled until txtInfoNeu gets non-blank text.
                    Me.btnInfoNeuZuEmpf.Enabled = False
                    Me.btnInfoNeuZuSender.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles clicks in both unit lists. A free unit opens the first finished order naming it, and
    ''' an assigned unit opens the first open order naming it. Nothing happens while btnOkay is
    ''' yellow or when no order is found. The loading steps match AktiviereAuftrag and should be
    ''' changed together with it.
    ''' </summary>
    Private Sub lvwEinheitenAuftrag_Click(sender As Object, e As EventArgs) Handles lvwEinheitenAuftrag.Click, lvwEinheitenFrei.Click
        Try
            If CType(sender, ListView).SelectedItems.Count >= 1 And Me.btnOkay.BackColor = Color.FromKnownColor(KnownColor.Control) Then
                ' Item(0) is the first selected unit, and its Tag holds the unit name set in
                ' UpdateListView.
                Dim AuftrID As String = If(sender Is lvwEinheitenFrei, GetAuftrErledigt(lvwEinheitenFrei.SelectedItems.Item(0).Tag.ToString), GetAuftrOffen(lvwEinheitenAuftrag.SelectedItems.Item(0).Tag.ToString))
                If AuftrID <> "" AndAlso AuftrColl.Contains(AuftrID) Then
                    AuftragFelderAktiv(True)
                    AuftragFelderLoeschen()
                    AuftragSelected = AuftrID
                    Dim Auftrag As New EDokuAuftragClass
                    Auftrag = CType(AuftrColl.Item(AuftragSelected), EDokuAuftragClass)

                    AuftragInBearb = Auftrag

                    Me.txtAuftrag.Text = Auftrag.AuftrText
                    Me.cmbAuftragSender.Text = Auftrag.AuftragGeber
                    If Auftrag.AuftrZeitErfasst.Year > 2006 Then
                        Me.txtZeitErfasst.Text = Auftrag.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitErfasst.Text = ""
                    End If
                    If Auftrag.AuftrZeitErteilt.Year > 2006 Then
                        Me.txtZeitErteilt.Text = Auftrag.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitErteilt.Text = ""
                    End If
                    If Auftrag.AuftrZeitBeendet.Year > 2006 Then
                        Me.txtZeitBeendet.Text = Auftrag.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitBeendet.Text = ""
                    End If
                    If Auftrag.AuftrZeitTermin.Year > 2006 Then
                        Me.txtZeitTermin.Text = Auftrag.AuftrZeitTermin.ToString("dd.MM.yy HH:mm")
                    Else
                        Me.txtZeitTermin.Text = ""
                    End If
                    Me.cmbBefWeg.Text = Auftrag.AuftrBefoerdWeg
                    ' Resets the pending mark that the sender and transport text assignments above
                    ' have just set.
                    Me.btnOkay.BackColor = Color.FromKnownColor(KnownColor.Control)


                    'Setzen der CheckBox.
                    Dim ZuordCode As String = ", " 'String für Vergleich
                    'alle Elemente der CheckBox auslesen.
                    For i As Integer = 0 To Me.clbAuftragEmpf.Items.Count - 1
                        ZuordCode = ZuordCode & Me.clbAuftragEmpf.Items.Item(i).ToString.Trim & ", "
                    Next
                    If Auftrag.AuftrEinheiten.Contains(",") Then
                        Dim temp() As String = Split(Auftrag.AuftrEinheiten, ",")
                        For i As Integer = 0 To UBound(temp)
                            If Not ZuordCode.Contains(", " & temp(i).Trim & ",") Then Me.clbAuftragEmpf.Items.Add(temp(i).Trim)
                        Next
                    Else
                        If Not ZuordCode.Contains(", " & Auftrag.AuftrEinheiten.Trim & ",") And Auftrag.AuftrEinheiten.Trim <> "" Then
                            Me.clbAuftragEmpf.Items.Add(Auftrag.AuftrEinheiten.Trim)
                        End If
                    End If

                    Dim FzgCodes As String = ", " & Auftrag.AuftrEinheiten & ", "
                    Dim FirstItem As Integer = -1
                    For i As Integer = 0 To Me.clbAuftragEmpf.Items.Count - 1
                        If FzgCodes.Contains(" " & Me.clbAuftragEmpf.Items.Item(i).ToString.Trim & ",") Then
                            Me.clbAuftragEmpf.SetItemChecked(i, True)
                            If FirstItem < 0 Then FirstItem = i
                        End If
                    Next
                    If FirstItem >= 0 Then Me.clbAuftragEmpf.TopIndex = FirstItem

                    Me.txtAlleMeldungen.Text = ""
                    For i As Integer = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                        If EDAkt.Meldungen(i) IsNot Nothing AndAlso EDAkt.Meldungen(i).Trim <> "" Then
                            Dim TempItms() As String = EDAkt.Meldungen(i).Split(Delimiter2)
                            If TempItms(0).StartsWith("-") = False AndAlso UBound(TempItms) > 6 Then 'wenn null ungültig sonst gültig
                                If TempItms(7) = Auftrag.AuftrID Then
                                    Me.txtAlleMeldungen.Text &= "[" & TempItms(0) & "] " & TempItms(4) & "->" & TempItms(5) & ": " & TempItms(6) & vbCrLf
                                End If
                            End If
                        End If
                    Next

                    Me.btnInfoNeuZuEmpf.Enabled = False
                    Me.btnInfoNeuZuSender.Enabled = False

                    ' Unlike AktiviereAuftrag, this ends with a rebuild, so the yellow unit
                    ' marking follows the newly loaded order.
                    UpdateListView()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The first click on a column sorts ascending and adds "&gt; ". Clicking the same column again
    ''' toggles between "&gt; " ascending and "&lt; " descending, based on that prefix. Example: a
    ''' click on "Zeit" shows "&gt; Zeit", a second shows "&lt; Zeit", and a click on "Text"
    ''' restores "Zeit" and shows "&gt; Text".
    ''' </summary>
    Private Sub lvwAuftraege_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvwAuftraege.ColumnClick
        Dim clickedCol As ColumnHeader = Me.lvwAuftraege.Columns(e.Column)
        Me.lvwAuftraege.BeginUpdate()

        Dim newSortOrder As SortOrder
        If m_SortingColumn Is Nothing Then
            newSortOrder = SortOrder.Ascending 'neue Spalte
        Else
            If clickedCol.Equals(m_SortingColumn) Then 'gleiche Spalte
                If m_SortingColumn.Text.StartsWith("> ") Then
                    newSortOrder = SortOrder.Descending
                Else
                    newSortOrder = SortOrder.Ascending
                End If
            Else
                newSortOrder = SortOrder.Ascending
            End If
            ' Substring(2) relies on the prefix being present. Only this handler sets
            ' m_SortingColumn, and it always adds one.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If

        m_SortingColumn = clickedCol

        If newSortOrder = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " + m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " + m_SortingColumn.Text
        End If

        ' Sorting is done by ListViewComparer, which gets the column index and the chosen order.
        Me.lvwAuftraege.ListViewItemSorter = New ListViewComparer(e.Column, newSortOrder)
        Me.lvwAuftraege.Sort()

        For Each COl As ColumnHeader In Me.lvwAuftraege.Columns
            COl.Width = -2
        Next

        Me.lvwAuftraege.EndUpdate()
    End Sub

    ''' <summary>
    ''' Clears the edit fields and refills the recipient checklist and the sender combo from the
    ''' same sources, in order: edVorgabenSenderEmpf entries, an "AL-" entry for each visible
    ''' section checkbox on FrmEDoku, then field 0 of each unit. It also clears AuftragSelected but
    ''' leaves AuftragInBearb unchanged.
    ''' </summary>
    Public Sub AuftragFelderLoeschen()
        Try
            Me.txtAuftrag.Text = ""
            Me.txtZeitBeendet.Text = ""
            Me.txtZeitErfasst.Text = ""
            Me.txtZeitErteilt.Text = ""
            Me.txtZeitTermin.Text = ""
            Me.cmbBefWeg.Text = ""
            Me.clbAuftragEmpf.Items.Clear()
            Me.cmbAuftragSender.Items.Clear()

            ' A value without ";" adds nothing, even if it holds one name. A trailing ";" adds an
            ' empty entry: "A;B;" splits into "A", "B" and "".
            If edVorgabenSenderEmpf.Contains(";") Then
                Dim Zuordnungen() As String = Split(edVorgabenSenderEmpf, ";")
                For i As Integer = LBound(Zuordnungen) To UBound(Zuordnungen)
                    Me.clbAuftragEmpf.Items.Add(Zuordnungen(i))
                    Me.cmbAuftragSender.Items.Add(Zuordnungen(i))
                Next
            End If
            'abschnittsCodes eintragen
            If FrmEDoku.chkAbschnitt1.Visible = True Then
                Me.cmbAuftragSender.Items.Add("AL-" & FrmEDoku.chkAbschnitt1.Text)
                Me.clbAuftragEmpf.Items.Add("AL-" & FrmEDoku.chkAbschnitt1.Text)
            End If
            If FrmEDoku.chkAbschnitt2.Visible = True Then
                Me.cmbAuftragSender.Items.Add("AL-" & FrmEDoku.chkAbschnitt2.Text)
                Me.clbAuftragEmpf.Items.Add("AL-" & FrmEDoku.chkAbschnitt2.Text)
            End If
            If FrmEDoku.chkAbschnitt3.Visible = True Then
                Me.cmbAuftragSender.Items.Add("AL-" & FrmEDoku.chkAbschnitt3.Text)
                Me.clbAuftragEmpf.Items.Add("AL-" & FrmEDoku.chkAbschnitt3.Text)
            End If
            If FrmEDoku.chkAbschnitt4.Visible = True Then
                Me.cmbAuftragSender.Items.Add("AL-" & FrmEDoku.chkAbschnitt4.Text)
                Me.clbAuftragEmpf.Items.Add("AL-" & FrmEDoku.chkAbschnitt4.Text)
            End If

            'Quellen eintragen
            For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                    Me.clbAuftragEmpf.Items.Add(GetElem(EDAkt.Einheiten(i), 0, Delimiter2))
                    Me.cmbAuftragSender.Items.Add(GetElem(EDAkt.Einheiten(i), 0, Delimiter2))
                End If
            Next

            Me.txtAlleMeldungen.Text = ""

            AuftragSelected = ""
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enables or disables all editing controls together. The form starts disabled until an order
    ''' is loaded or started.
    ''' </summary>
    Public Sub AuftragFelderAktiv(ByVal JN As Boolean)
        Me.txtAuftrag.Enabled = JN
        Me.txtZeitBeendet.Enabled = JN
        Me.txtZeitErfasst.Enabled = JN
        Me.txtZeitErteilt.Enabled = JN
        Me.txtZeitTermin.Enabled = JN
        Me.btnZeitBeendetNow.Enabled = JN
        Me.btnZeitErfasstNow.Enabled = JN
        Me.btnZeitErteiltNow.Enabled = JN
        Me.btnZeitTermin15.Enabled = JN
        Me.btnZeitTermin30.Enabled = JN
        Me.btnZeitTermin60.Enabled = JN
        Me.cmbBefWeg.Enabled = JN
        Me.cmbAuftragSender.Enabled = JN
        Me.clbAuftragEmpf.Enabled = JN
        Me.btnOkay.Enabled = JN
        Me.btnAbbrechen.Enabled = JN

        Me.btnInfoNeuZuEmpf.Enabled = JN
        Me.btnInfoNeuZuSender.Enabled = JN
        Me.txtAlleMeldungen.Enabled = JN
        Me.txtInfoNeu.Enabled = JN
    End Sub
    ''' <summary>
    ''' Returns field 2 of the first unit record whose field 0 equals the name exactly, skipping
    ''' records without Delimiter2. An unknown or empty name, such as an order with no units, falls
    ''' back to "0: " followed by field 0 of EDAkt.Abschnitte(0).
    ''' </summary>
    Private Function GetFzgAbschnitt(EinheitName As String) As String
        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Contains(Delimiter2) Then
                If GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = EinheitName Then
                    Return GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
                End If
            End If
        Next

        Return "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2)
    End Function
    ''' <summary>
    ''' Clears the fields before saving the window layout.
    ''' </summary>
    Private Sub FrmEDokuAuftraege_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        AuftragFelderLoeschen()
        SettingsSave()
    End Sub

    ''' <summary>
    ''' Restores the layout, sets the fonts (TouchMode 2 or higher uses 24 px for all three lists
    ''' here), fills the lists and disables editing. TouchMode decides the sizes as in
    ''' UpdateListView.
    ''' </summary>
    Private Sub FrmEDokuAuftraege_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SettingsLoad()

        If TouchMode = 1 Then
            lvwAuftraege.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            lvwEinheitenAuftrag.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            lvwEinheitenFrei.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
        End If
        If TouchMode >= 2 Then
            lvwAuftraege.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            lvwEinheitenAuftrag.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            lvwEinheitenFrei.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
        End If

        UpdateListView()

        'Felder leeren
        AuftragFelderAktiv(False)
        ' Started last, so the first timed refresh can only follow the initial fill.
        TimerRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies an edited finish time when the text differs from the stored time in "dd.MM.yy
    ''' HH:mm". An unset time shows blank but formats to a date, so leaving the blank box always
    ''' takes this path and marks a change.
    ''' </summary>
    Private Sub txtZeitBeendet_Leave(sender As Object, e As EventArgs) Handles txtZeitBeendet.Leave
        If AuftragInBearb IsNot Nothing AndAlso txtZeitBeendet.Text <> AuftragInBearb.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm") Then
            If txtZeitBeendet.Text.Trim = "" Then
                Me.txtZeitBeendet.Text = ""
                ' 01.01.2000 is shown as blank because its year is not above 2006. Because its
                ' year is before the current one, the order counts as open again.
                AuftragInBearb.AuftrZeitBeendet = CDate("01.01.2000")
                btnOkay.BackColor = Color.Yellow
                btnOkay.Enabled = True
            Else

                Try
                    ' Date.Parse uses the current culture. On success the text is normalized and
                    ' the pending mark is set. On failure the previous display comes back and the
                    ' pending mark is left as it was.
                    Dim NeueZeit As Date = Date.Parse(txtZeitBeendet.Text)
                    txtZeitBeendet.Text = NeueZeit.ToString("dd.MM.yy HH:mm")
                    AuftragInBearb.AuftrZeitBeendet = NeueZeit
                    btnOkay.BackColor = Color.Yellow
                    btnOkay.Enabled = True

                Catch ex As Exception
                    If AuftragInBearb.AuftrZeitBeendet.Year > 2006 Then
                        txtZeitBeendet.Text = AuftragInBearb.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm")
                    Else
                        txtZeitBeendet.Text = ""
                    End If

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has no blank branch, so blank text fails Date.Parse and the old value is shown again; the
    ''' capture time cannot be cleared here.
    ''' </summary>
    Private Sub txtZeitErfasst_Leave(sender As Object, e As EventArgs) Handles txtZeitErfasst.Leave
        If AuftragInBearb IsNot Nothing AndAlso txtZeitErfasst.Text <> AuftragInBearb.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm") Then
            Try
                Dim NeueZeit As Date = Date.Parse(txtZeitErfasst.Text)
                txtZeitErfasst.Text = NeueZeit.ToString("dd.MM.yy HH:mm")
                AuftragInBearb.AuftrZeitErfasst = NeueZeit
                btnOkay.BackColor = Color.Yellow
                btnOkay.Enabled = True

            Catch ex As Exception
                If AuftragInBearb.AuftrZeitErfasst.Year > 2006 Then
                    txtZeitErfasst.Text = AuftragInBearb.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm")
                Else
                    txtZeitErfasst.Text = ""
                End If

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Like the capture time, the issue time cannot be cleared from the box, because blank text
    ''' fails Date.Parse and the previous value returns.
    ''' </summary>
    Private Sub txtZeitErteilt_Leave(sender As Object, e As EventArgs) Handles txtZeitErteilt.Leave
        If AuftragInBearb IsNot Nothing AndAlso txtZeitErteilt.Text <> AuftragInBearb.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm") Then
            Try
                Dim NeueZeit As Date = Date.Parse(txtZeitErteilt.Text)
                txtZeitErteilt.Text = NeueZeit.ToString("dd.MM.yy HH:mm")
                AuftragInBearb.AuftrZeitErteilt = NeueZeit
                btnOkay.BackColor = Color.Yellow
                btnOkay.Enabled = True

            Catch ex As Exception
                If AuftragInBearb.AuftrZeitErteilt.Year > 2006 Then
                    txtZeitErteilt.Text = AuftragInBearb.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm")
                Else
                    txtZeitErteilt.Text = ""
                End If

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like the finish time handler: blank stores 01.01.2000, which is shown blank and counts
    ''' as no deadline for the colouring in UpdateListView.
    ''' </summary>
    Private Sub txtZeitTermin_Leave(sender As Object, e As EventArgs) Handles txtZeitTermin.Leave
        If AuftragInBearb IsNot Nothing AndAlso txtZeitTermin.Text <> AuftragInBearb.AuftrZeitTermin.ToString("dd.MM.yy HH:mm") Then
            If txtZeitTermin.Text.Trim = "" Then
                Me.txtZeitTermin.Text = ""
                AuftragInBearb.AuftrZeitTermin = CDate("01.01.2000")
                btnOkay.BackColor = Color.Yellow
                btnOkay.Enabled = True
            Else
                Try
                    Dim NeueZeit As Date = Date.Parse(txtZeitTermin.Text)
                    txtZeitTermin.Text = NeueZeit.ToString("dd.MM.yy HH:mm")
                    AuftragInBearb.AuftrZeitTermin = NeueZeit
                    btnOkay.BackColor = Color.Yellow
                    btnOkay.Enabled = True

                Catch ex As Exception
                    If AuftragInBearb.AuftrZeitTermin.Year > 2006 Then
                        txtZeitTermin.Text = AuftragInBearb.AuftrZeitTermin.ToString("dd.MM.yy HH:mm")
                    Else
                        txtZeitTermin.Text = ""
                    End If

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the text through DelimX, then turns CRLF into "/" so the stored text has no line
    ''' breaks. Blank text disables Okay. The text is stored trimmed.
    ''' </summary>
    Private Sub txtAuftrag_Leave(sender As Object, e As EventArgs) Handles txtAuftrag.Leave
        If AuftragInBearb IsNot Nothing AndAlso txtAuftrag.Text <> AuftragInBearb.AuftrText Then
            txtAuftrag.Text = DelimX(txtAuftrag.Text)
            If txtAuftrag.Text.Trim = "" Then
                Me.btnOkay.Enabled = False
            End If

            Try
                txtAuftrag.Text = txtAuftrag.Text.Replace(vbCrLf, "/")
                AuftragInBearb.AuftrText = txtAuftrag.Text.Trim
                If txtAuftrag.Text.Trim <> "" Then
                    btnOkay.Enabled = True
                    btnOkay.BackColor = Color.Yellow
                End If

            Catch ex As Exception
                txtZeitTermin.Text = AuftragInBearb.AuftrText
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change, including text set by code, so Okay follows whether the order text is
    ''' blank.
    ''' </summary>
    Private Sub txtAuftrag_TextChanged(sender As Object, e As EventArgs) Handles txtAuftrag.TextChanged
        If txtAuftrag.Text.Trim = "" Then
            Me.btnOkay.Enabled = False
        Else
            Me.btnOkay.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Disables both info buttons while the new info text is blank.
    ''' </summary>
    Private Sub txtInfoNeu_Enter(sender As Object, e As EventArgs) Handles txtInfoNeu.Enter
        If txtInfoNeu.Text.Trim = "" Then
            btnInfoNeuZuEmpf.Enabled = False
            Me.btnInfoNeuZuSender.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles both Leave and TextChanged. The buttons are enabled only while an order is in edit
    ''' and the info text is non-blank after DelimX and CRLF replacement.
    ''' </summary>
    Private Sub txtInfoNeu_Leave(sender As Object, e As EventArgs) Handles txtInfoNeu.Leave, txtInfoNeu.TextChanged
        If AuftragInBearb IsNot Nothing AndAlso txtInfoNeu.Text.Trim <> "" Then
            Try
                txtInfoNeu.Text = DelimX(txtInfoNeu.Text)
                txtInfoNeu.Text = txtInfoNeu.Text.Replace(vbCrLf, "/")
                If txtInfoNeu.Text.Trim <> "" Then
                    Me.btnInfoNeuZuEmpf.Enabled = True
                    Me.btnInfoNeuZuSender.Enabled = True

                End If

            Catch ex As Exception
                txtInfoNeu.Text = ""
            End Try
        ElseIf txtInfoNeu.Text.Trim = "" Then
            btnInfoNeuZuEmpf.Enabled = False
            Me.btnInfoNeuZuSender.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Runs when the checklist loses focus. It joins the checked entries into "A, B" and stores
    ''' that as AuftrEinheiten. Example: A and B checked give "A, B, ", which trims to "A, B," and
    ''' drops the final comma to give "A, B". Clicking btnOkay moves focus, so this runs before
    ''' btnOkay_Click reads the units.
    ''' </summary>
    Private Sub clbAuftragEmpf_ItemCheck(sender As Object, e As EventArgs) Handles clbAuftragEmpf.Leave
        Dim Empf As String = ""
        For i As Integer = 0 To Me.clbAuftragEmpf.CheckedItems.Count - 1
            Empf = Empf & Me.clbAuftragEmpf.CheckedItems.Item(i).ToString & ", "
        Next
        Empf = Empf.Trim
        If Empf.EndsWith(",") Then Empf = Microsoft.VisualBasic.Left(Empf, Empf.Length - 1)

        AuftragInBearb.AuftrEinheiten = Empf.Trim
    End Sub

    ''' <summary>
    ''' Any selection change marks a pending change and shows the current number of checked entries
    ''' in the group caption.
    ''' </summary>
    Private Sub clbAuftragEmpf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clbAuftragEmpf.SelectedIndexChanged
        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
        grpBeauftrEinheiten.Text = "Beauftragte Einheiten (" & Me.clbAuftragEmpf.CheckedItems.Count.ToString & ")"
    End Sub

    ''' <summary>
    ''' Writes the sender into the order on every change. It also fires when loaders set the text,
    ''' which is why they reset btnOkay's colour afterwards.
    ''' </summary>
    Private Sub cmbAuftragSender_TextChanged(sender As Object, e As EventArgs) Handles cmbAuftragSender.TextChanged
        AuftragInBearb.AuftragGeber = cmbAuftragSender.Text.Trim
        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
    End Sub

    ''' <summary>
    ''' Marks a change only when the text differs from the order's stored transport value.
    ''' </summary>
    Private Sub cmbBefWeg_TextChanged(sender As Object, e As EventArgs) Handles cmbBefWeg.TextChanged
        If AuftragInBearb IsNot Nothing AndAlso cmbBefWeg.Text.Trim <> AuftragInBearb.AuftrBefoerdWeg Then
            btnOkay.BackColor = Color.Yellow
            btnOkay.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves AuftragInBearb if it has a non-blank ID. Messages use the first listed unit as
    ''' recipient, and GetFzgAbschnitt derives the section from it. A new order also gets a message
    ''' and an update; a changed finish time on an existing order opens a prefilled completion
    ''' message instead.
    ''' </summary>
    Private Sub btnOkay_Click(sender As Object, e As EventArgs) Handles btnOkay.Click
        Try
            btnOkay.BackColor = Color.FromKnownColor(KnownColor.Control)

            If AuftragInBearb IsNot Nothing AndAlso AuftragInBearb.AuftrID.Trim <> "" Then
                btnOkay.Enabled = False
                Dim AuftrGeber As String = Me.cmbAuftragSender.Text.Trim
                Dim AuftrEmpf As String = AuftragInBearb.AuftrEinheiten
                If Me.AuftragInBearb.AuftrEinheiten.Contains(",") Then
                    AuftrEmpf = GetElem(AuftragInBearb.AuftrEinheiten, 0, ",").Trim
                Else
                    AuftrEmpf = Me.AuftragInBearb.AuftrEinheiten.Trim
                End If
                Dim Abschnitt As String = GetFzgAbschnitt(AuftrEmpf)

                'Prüfen ob Auftrag vorhanden
                If AuftrColl.Contains(AuftragInBearb.AuftrID) = False Then
                    AuftragInBearb.AuftragGeber = AuftrGeber
                    AuftragInBearb.AuftrBefoerdWeg = cmbBefWeg.Text.Trim
                    ' The message ID has second resolution, so two saves within the same second
                    ' produce the same ID.
                    Dim MldID As String = Date.Now.ToString("dd.MM.yy") & " " & Date.Now.ToString("HH:mm:ss")
                    Dim lviSender As New ListViewItem(MldID)
                    lviSender.BackColor = Color.LightGreen
                    With lviSender.SubItems
                        .Add("Auftrag")
                        .Add(Abschnitt)
                        .Add(AuftrGeber) 'absender
                        .Add(AuftrEmpf)
                        .Add(AuftragInBearb.AuftrText.Trim)
                    End With
                    ' The record fields are MldID, EigeneID, type, section, sender, recipient,
                    ' text and AuftrID, which is the layout the log loops read by index 4 to 7.
                    EDAkt.MeldungNeu = MldID & Delimiter2 & EigeneID & Delimiter2 & "Auftrag" & Delimiter2 & Abschnitt & Delimiter2 & AuftrGeber & Delimiter2 & AuftrEmpf & Delimiter2 & AuftragInBearb.AuftrText.Trim & Delimiter2 & AuftragInBearb.AuftrID
                    ' lviEinheit refers to the same item as lviSender, so the Tag lands on the row
                    ' inserted into FrmEDoku.lvwMeldungen.
                    Dim lviEinheit As ListViewItem = lviSender 'Tag erzeugen
                    lviEinheit.Tag = EDAkt(MldID & Delimiter2 & EigeneID & Delimiter2 & "Auftrag" & Delimiter2 & Abschnitt & Delimiter2 & AuftrGeber & Delimiter2 & AuftrEmpf & Delimiter2 & AuftragInBearb.AuftrText.Trim & Delimiter2 & AuftragInBearb.AuftrID).ToString
                    With FrmEDoku.lvwMeldungen 'Absender zuweisen.
                        .BeginUpdate()
                        .Items.Insert(0, lviSender)

                        For Each COl As ColumnHeader In .Columns
                            COl.Width = -2
                        Next

                        .EndUpdate()
                    End With
                    UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
                    edChangedMeldungen = 1

                    'Sendet Absender Update in allen Netz
                    FrmEDoku.SendeUpdate(51, "Auftrag" & Delimiter2 & Abschnitt & Delimiter2 & AuftrGeber & Delimiter2 & AuftrEmpf & Delimiter2 & AuftragInBearb.AuftrText.Trim & Delimiter2 & AuftragInBearb.AuftrID, "+", MldID)
                    edChangedMeldungen = 1
                Else
                    If CType(AuftrColl(AuftragInBearb.AuftrID), EDokuAuftragClass).AuftrZeitBeendet <> AuftragInBearb.AuftrZeitBeendet Then
                        ' Only a finish time in the current year opens the message form. Clearing
                        ' the time (01.01.2000) opens nothing.
                        If AuftragInBearb.AuftrZeitBeendet.Year = Now.Year Then 'Zeit im Vorjahr nicht umrechnen.
                            'entspr Meldung an Leitstelle generieren.
                            FrmEDokuMeldungEdit.Show()
                            ' The unit reports back to the order giver, so sender and recipient
                            ' are swapped relative to the order.
                            FrmEDokuMeldungEdit.cmbMeldungSender.Text = AuftrEmpf
                            FrmEDokuMeldungEdit.cmbMeldungEmpf.Text = AuftrGeber
                            FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Text = Abschnitt
                            FrmEDokuMeldungEdit.cmbMeldungTyp.Text = "Auftrag"
                            FrmEDokuMeldungEdit.txtMeldungText.Text = "Auftrag >" & AuftragInBearb.AuftrText.Trim & "< abgeschlossen."
                            ' Unchecking the current-time option makes the form use the finish
                            ' date and time filled in below.
                            FrmEDokuMeldungEdit.chkZeitAktuell.Checked = False
                            FrmEDokuMeldungEdit.txtZeit.Text = AuftragInBearb.AuftrZeitBeendet.ToString("HH:mm:ss")
                            FrmEDokuMeldungEdit.txtDatum.Text = AuftragInBearb.AuftrZeitBeendet.ToString("dd.MM.yy")
                            FrmEDokuMeldungEdit.BringToFront()
                            FrmEDokuMeldungEdit.txtMeldungText.Focus()
                            FrmEDokuMeldungEdit.txtMeldungText.SelectionStart = FrmEDokuMeldungEdit.txtMeldungText.Text.Length
                            FrmEDokuMeldungEdit.txtMeldungText.SelectionLength = 0
                            FrmEDokuMeldungEdit.MeldAuftrID = AuftragInBearb.AuftrID
                        End If
                    End If
                End If
                ' Runs for both new and existing orders once the branches above are done.
                FrmEDoku.AuftragAddClass(AuftragInBearb)

                Me.grpBeauftrEinheiten.Text = "Beauftragte Einheiten"
                UpdateListView()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Discards the edit. The fresh empty order keeps later field handlers from writing into the
    ''' previous one. After AuftragFelderLoeschen nothing is checked, so the caption shows "(0)".
    ''' </summary>
    Private Sub btnAbbrechen_Click(sender As Object, e As EventArgs) Handles btnAbbrechen.Click
        btnOkay.BackColor = Color.FromKnownColor(KnownColor.Control)
        AuftragFelderLoeschen()
        AuftragInBearb = New EDokuAuftragClass
        AuftragSelected = ""
        AuftragFelderAktiv(False)
        Me.btnOkay.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.grpBeauftrEinheiten.Text = "Beauftragte Einheiten (" & Me.clbAuftragEmpf.CheckedItems.Count.ToString & ")"
        UpdateListView()
    End Sub

    ''' <summary>
    ''' Starts a new order with the given recipient and sender. A ZufallText(4) ID that collides
    ''' with AuftrColl is redrawn at most twice, and a third collision keeps that ID. Empf must
    ''' equal one list entry exactly to be checked, but it is stored untrimmed as AuftrEinheiten.
    ''' </summary>
    Public Sub AuftrNeu(ByVal Empf As String, ByVal AuftrGeber As String)
        Try
            'Rufzf und Meldungskopf generieren.
            AuftragFelderLoeschen()
            AuftragInBearb = New EDokuAuftragClass
            AuftragSelected = ZufallText(4)
            If AuftrColl.Contains(AuftragSelected) = True Then AuftragSelected = ZufallText(4)
            If AuftrColl.Contains(AuftragSelected) = True Then AuftragSelected = ZufallText(4)

            AuftragFelderAktiv(True)
            AuftragInBearb.AuftrID = AuftragSelected
            AuftragInBearb.AuftrZeitErfasst = Now
            If AuftragInBearb.AuftrZeitErfasst.Year > 2006 Then
                txtZeitErfasst.Text = AuftragInBearb.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm")
            Else
                txtZeitErfasst.Text = ""
            End If

            ' Okay starts disabled, but setting cmbAuftragSender.Text below fires its TextChanged
            ' handler, which enables it again and colours it yellow.
            btnOkay.Enabled = False

            Dim FirstItem As Integer = -1
            For i As Integer = 0 To Me.clbAuftragEmpf.Items.Count - 1
                If Empf.Trim = Me.clbAuftragEmpf.Items.Item(i).ToString.Trim Then
                    Me.clbAuftragEmpf.SetItemChecked(i, True)
                    If FirstItem < 0 Then FirstItem = i
                End If
            Next
            If FirstItem >= 0 Then Me.clbAuftragEmpf.TopIndex = FirstItem

            Me.cmbAuftragSender.Text = AuftrGeber.Trim

            AuftragInBearb.AuftrEinheiten = Empf

            Me.grpBeauftrEinheiten.Text = "Beauftragte Einheiten (" & Me.clbAuftragEmpf.CheckedItems.Count.ToString & ")"
            Me.txtAuftrag.Focus()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Like AuftrNeu, but the recipients come from the rows selected in lvwEinheitenFrei, and
    ''' selections in lvwEinheitenAuftrag are ignored. Example: selecting A and B gives FzgCodes
    ''' ",A,B," for exact matching against trimmed entries, and EmpfName ends as "A, B".
    ''' </summary>
    Private Sub btnNeu_Click(sender As Object, e As EventArgs) Handles btnNeu.Click
        Try
            'Rufzf und Meldungskopf generieren.
            AuftragFelderLoeschen()
            AuftragInBearb = New EDokuAuftragClass
            AuftragSelected = ZufallText(4)
            If AuftrColl.Contains(AuftragSelected) = True Then AuftragSelected = ZufallText(4)
            If AuftrColl.Contains(AuftragSelected) = True Then AuftragSelected = ZufallText(4)

            AuftragFelderAktiv(True)
            AuftragInBearb.AuftrID = AuftragSelected
            AuftragInBearb.AuftrZeitErfasst = Now
            If AuftragInBearb.AuftrZeitErfasst.Year > 2006 Then
                txtZeitErfasst.Text = AuftragInBearb.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm")
            Else
                txtZeitErfasst.Text = ""
            End If

            btnOkay.Enabled = False
            Dim EmpfName As String = ""
            If Me.lvwEinheitenFrei.SelectedItems.Count > 0 Then

                Dim FzgCodes As String = ","
                For i As Integer = 0 To Me.lvwEinheitenFrei.SelectedItems.Count - 1
                    FzgCodes = FzgCodes & lvwEinheitenFrei.SelectedItems.Item(i).Tag.ToString & ","
                    EmpfName = EmpfName & lvwEinheitenFrei.SelectedItems.Item(i).Tag.ToString & ", "
                Next

                Dim FirstItem As Integer = -1
                For i As Integer = 0 To Me.clbAuftragEmpf.Items.Count - 1
                    If FzgCodes.Contains("," & Me.clbAuftragEmpf.Items.Item(i).ToString.Trim & ",") Then
                        Me.clbAuftragEmpf.SetItemChecked(i, True)
                        If FirstItem < 0 Then FirstItem = i
                    End If
                Next
                If FirstItem >= 0 Then Me.clbAuftragEmpf.TopIndex = FirstItem

            End If


            EmpfName = EmpfName.Trim
            If EmpfName.EndsWith(",") Then EmpfName = Microsoft.VisualBasic.Left(EmpfName, EmpfName.Length - 1)


            AuftragInBearb.AuftrEinheiten = EmpfName.Trim

            Me.grpBeauftrEinheiten.Text = "Beauftragte Einheiten (" & Me.clbAuftragEmpf.CheckedItems.Count.ToString & ")"
            Me.txtAuftrag.Focus()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The time buttons write the text and the order directly, bypassing the parsing in the Leave
    ''' handlers. The stored value keeps its seconds, while the box shows only minutes.
    ''' </summary>
    Private Sub btnZeitErfasstNow_Click(sender As Object, e As EventArgs) Handles btnZeitErfasstNow.Click
        txtZeitErfasst.Text = Date.Now.ToString("dd.MM.yy HH:mm")
        AuftragInBearb.AuftrZeitErfasst = Date.Now
        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
    End Sub

    Private Sub btnZeitErteiltNow_Click(sender As Object, e As EventArgs) Handles btnZeitErteiltNow.Click
        txtZeitErteilt.Text = Date.Now.ToString("dd.MM.yy HH:mm")
        AuftragInBearb.AuftrZeitErteilt = Date.Now
        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
    End Sub

    Private Sub btnZeitBeendetNow_Click(sender As Object, e As EventArgs) Handles btnZeitBeendetNow.Click
        txtZeitBeendet.Text = Date.Now.ToString("dd.MM.yy HH:mm")
        AuftragInBearb.AuftrZeitBeendet = Date.Now
        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
    End Sub

    ''' <summary>
    ''' Date.Now is read twice, so the displayed and the stored deadline can differ if a minute
    ''' boundary passes between the calls.
    ''' </summary>
    Private Sub btnZeitTermin15_Click(sender As Object, e As EventArgs) Handles btnZeitTermin15.Click
        txtZeitTermin.Text = Date.Now.AddMinutes(15).ToString("dd.MM.yy HH:mm")
        AuftragInBearb.AuftrZeitTermin = Date.Now.AddMinutes(15)

        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
    End Sub

    Private Sub btnZeitTermin30_Click(sender As Object, e As EventArgs) Handles btnZeitTermin30.Click
        txtZeitTermin.Text = Date.Now.AddMinutes(30).ToString("dd.MM.yy HH:mm")
        AuftragInBearb.AuftrZeitTermin = Date.Now.AddMinutes(30)
        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
    End Sub

    Private Sub btnZeitTermin60_Click(sender As Object, e As EventArgs) Handles btnZeitTermin60.Click
        txtZeitTermin.Text = Date.Now.AddMinutes(60).ToString("dd.MM.yy HH:mm")
        AuftragInBearb.AuftrZeitTermin = Date.Now.AddMinutes(60)
        btnOkay.BackColor = Color.Yellow
        btnOkay.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends an "Info" message about the order from the order giver to its first unit. The message
    ''' is added to EDAkt, sent as update 51 and refreshed in FrmEDoku, and then the input is
    ''' cleared and the log rebuilt with the loop used in AktiviereAuftrag.
    ''' </summary>
    Private Sub btnInfoNeuZuEmpf_Click(sender As Object, e As EventArgs) Handles btnInfoNeuZuEmpf.Click
        Try
            If AuftragInBearb IsNot Nothing AndAlso AuftragInBearb.AuftrID.Trim <> "" Then
                Dim AuftrGeber As String = AuftragInBearb.AuftragGeber
                Dim AuftrEmpf As String = AuftragInBearb.AuftrEinheiten

                If Me.AuftragInBearb.AuftrEinheiten.Contains(",") Then
                    ' Only the first unit is addressed. Example: "B, A" gives "B", and unlike
                    ' btnOkay_Click it is not trimmed.
                    AuftrEmpf = GetElem(AuftragInBearb.AuftrEinheiten, 0, ",")
                Else
                    AuftrEmpf = Me.AuftragInBearb.AuftrEinheiten
                End If


                Dim Abschnitt As String = GetFzgAbschnitt(AuftrEmpf)
                Dim MldID As String = Date.Now.ToString("dd.MM.yy") & " " & Date.Now.ToString("HH:mm:ss")
                EDAkt.MeldungNeu = MldID & Delimiter2 & EigeneID & Delimiter2 & "Info" & Delimiter2 & Abschnitt & Delimiter2 & AuftrGeber & Delimiter2 & AuftrEmpf & Delimiter2 & txtInfoNeu.Text.Trim & Delimiter2 & AuftragInBearb.AuftrID
                FrmEDoku.SendeUpdate(51, "Info" & Delimiter2 & Abschnitt & Delimiter2 & AuftrGeber & Delimiter2 & AuftrEmpf & Delimiter2 & txtInfoNeu.Text.Trim & Delimiter2 & AuftragInBearb.AuftrID, "+", MldID)
                edChangedMeldungen = 1
                FrmEDoku.MeldungenRefresh()
                txtInfoNeu.Text = ""
                Me.btnInfoNeuZuEmpf.Enabled = False
                Me.btnInfoNeuZuSender.Enabled = False
                Me.txtAlleMeldungen.Text = ""
                For i As Integer = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                    If EDAkt.Meldungen(i) IsNot Nothing AndAlso EDAkt.Meldungen(i).Trim <> "" Then
                        Dim TempItms() As String = EDAkt.Meldungen(i).Split(Delimiter2)
                        If TempItms(0).StartsWith("-") = False AndAlso UBound(TempItms) > 6 Then 'wenn null ungültig sonst gültig
                            If TempItms(7) = AuftragInBearb.AuftrID Then
                                Me.txtAlleMeldungen.Text &= "[" & TempItms(0) & "] " & TempItms(4) & "->" & TempItms(5) & ": " & TempItms(6) & vbCrLf
                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as btnInfoNeuZuEmpf but in the other direction: the first unit is the sender and the
    ''' order giver the recipient, in both the record and the update.
    ''' </summary>
    Private Sub btnInfoNeuZuSender_Click(sender As Object, e As EventArgs) Handles btnInfoNeuZuSender.Click
        Try
            If AuftragInBearb IsNot Nothing AndAlso AuftragInBearb.AuftrID.Trim <> "" Then
                Dim AuftrGeber As String = AuftragInBearb.AuftragGeber
                Dim AuftrEmpf As String = AuftragInBearb.AuftrEinheiten

                If Me.AuftragInBearb.AuftrEinheiten.Contains(",") Then
                    AuftrEmpf = GetElem(AuftragInBearb.AuftrEinheiten, 0, ",")
                Else
                    AuftrEmpf = Me.AuftragInBearb.AuftrEinheiten
                End If


                Dim Abschnitt As String = GetFzgAbschnitt(AuftrEmpf)
                Dim MldID As String = Date.Now.ToString("dd.MM.yy") & " " & Date.Now.ToString("HH:mm:ss")
                EDAkt.MeldungNeu = MldID & Delimiter2 & EigeneID & Delimiter2 & "Info" & Delimiter2 & Abschnitt & Delimiter2 & AuftrEmpf & Delimiter2 & AuftrGeber & Delimiter2 & txtInfoNeu.Text.Trim & Delimiter2 & AuftragInBearb.AuftrID
                FrmEDoku.SendeUpdate(51, "Info" & Delimiter2 & Abschnitt & Delimiter2 & AuftrEmpf & Delimiter2 & AuftrGeber & Delimiter2 & txtInfoNeu.Text.Trim & Delimiter2 & AuftragInBearb.AuftrID, "+", MldID)
                edChangedMeldungen = 1
                FrmEDoku.MeldungenRefresh()
                txtInfoNeu.Text = ""
                Me.btnInfoNeuZuEmpf.Enabled = False
                Me.btnInfoNeuZuSender.Enabled = False
                Me.txtAlleMeldungen.Text = ""
                For i As Integer = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                    If EDAkt.Meldungen(i) IsNot Nothing AndAlso EDAkt.Meldungen(i).Trim <> "" Then
                        Dim TempItms() As String = EDAkt.Meldungen(i).Split(Delimiter2)
                        If TempItms(0).StartsWith("-") = False AndAlso UBound(TempItms) > 6 Then 'wenn null ungültig sonst gültig
                            If TempItms(7) = AuftragInBearb.AuftrID Then
                                Me.txtAlleMeldungen.Text &= "[" & TempItms(0) & "] " & TempItms(4) & "->" & TempItms(5) & ": " & TempItms(6) & vbCrLf
                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four filter buttons and rebuilds the list whenever one of them is
    ''' checked.
    ''' </summary>
    Private Sub rbnAlle_CheckedChanged(sender As Object, e As EventArgs) Handles rbnAlle.CheckedChanged, rbnErledigt.CheckedChanged, rbnNichtZugewiesen.CheckedChanged, rbnOffen.CheckedChanged
        If Me.rbnAlle.Checked Then UpdateListView()
        If Me.rbnErledigt.Checked Then UpdateListView()
        If Me.rbnNichtZugewiesen.Checked Then UpdateListView()
        If Me.rbnOffen.Checked Then UpdateListView()
    End Sub

    ''' <summary>
    ''' Polls the change flag that other code sets; UpdateListView resets it to 0, so each change
    ''' causes one rebuild.
    ''' </summary>
    Private Sub TimerRefresh_Tick(sender As Object, e As EventArgs) Handles TimerRefresh.Tick
        If edChangedFzgAuftr = 1 Then
            UpdateListView()
        End If
    End Sub

    Private Sub txtAlleMeldungen_SizeChanged(sender As Object, e As EventArgs) Handles txtAlleMeldungen.SizeChanged
        ' Wide boxes turn word wrap off so each log line stays on one row; narrow ones wrap.
        If txtAlleMeldungen.Width > 400 Then
            txtAlleMeldungen.WordWrap = False
        Else
            txtAlleMeldungen.WordWrap = True
        End If
    End Sub

    ''' <summary>
    ''' A column reorder triggers a full rebuild of all three lists.
    ''' </summary>
    Private Sub lvwAuftraege_ColumnReordered(sender As Object, e As ColumnReorderedEventArgs) Handles lvwAuftraege.ColumnReordered
        UpdateListView()
    End Sub
End Class
