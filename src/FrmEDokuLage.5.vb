Partial Public Class FrmEDokuLage
    Inherits System.Windows.Forms.Form

    Dim tsFzgRefresh As Date = CDate("01.01.2000")

    Private Sub FrmEDokuLage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Width = My.Settings.FrmEDokuLageWidth
            Height = My.Settings.FrmEDokuLageHeight
            If My.Settings.FrmEDokuLageLastPosition.X <> -1 Then Location = SetOnScreen(My.Settings.FrmEDokuLageLastPosition)
            WindowState = My.Settings.FrmEDokuLageWindow
            splLage1.SplitterDistance = My.Settings.FrmEDokuLageSpl1Distance
            splLinks1.SplitterDistance = My.Settings.FrmEDokuLageSplLinks1Distance
            splLinksAbschnitte.SplitterDistance = My.Settings.FrmEDokuLageSplAbschnDistance
        Catch ex As Exception
        End Try
        ' The status items carry their status number in Tag; the label items have none.
        For Each itm As ToolStripItem In mnuFzgStatus.Items
            If itm.Tag IsNot Nothing Then itm.Text = "Status " & itm.Tag.ToString & ": " & StatusKlartext(CInt(itm.Tag))
        Next
        LageRefresh()
        TimerRefresh.Start()
    End Sub

    Private Sub FrmEDokuLage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TimerRefresh.Stop()
        Try
            My.Settings.FrmEDokuLageWindow = WindowState
            ' Size and position are kept only from the Normal state.
            If WindowState = FormWindowState.Normal Then
                My.Settings.FrmEDokuLageWidth = Width
                My.Settings.FrmEDokuLageHeight = Height
                My.Settings.FrmEDokuLageLastPosition = Location
            End If
            My.Settings.FrmEDokuLageSpl1Distance = splLage1.SplitterDistance
            My.Settings.FrmEDokuLageSplLinks1Distance = splLinks1.SplitterDistance
            My.Settings.FrmEDokuLageSplAbschnDistance = splLinksAbschnitte.SplitterDistance
            My.Settings.Save()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>F5 redraws everything; Ctrl+P prints a picture of the window (test print).</summary>
    Private Sub FrmEDokuLage_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            LageRefresh()
        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            formImage = New Bitmap(Width, Height)
            DrawToBitmap(formImage, New Rectangle(0, 0, Width, Height))
            pd = New Printing.PrintDocument
            Try
                pd.Print()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Testdruck")
            End Try
        End If
    End Sub

    Private Sub pd_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles pd.PrintPage
        ' Scaled to the page width, keeping the aspect ratio.
        Dim w As Integer = Math.Min(e.MarginBounds.Width, formImage.Width)
        e.Graphics.DrawImage(formImage, e.MarginBounds.Left, e.MarginBounds.Top, w, CInt(formImage.Height * w / formImage.Width))
    End Sub

    Private Sub LageRefresh()
        AbschnitteRefresh()
        FahrzeugeRefresh()
        MeldungenRefreshLage()
    End Sub

    Private Sub TimerRefresh_Tick(sender As Object, e As EventArgs) Handles TimerRefresh.Tick
        If edChangedAbschn <> 0 Then AbschnitteRefresh()
        If CheckTimestamp(EDAkt.EID, edChangedEinhColl, tsFzgRefresh) Then FahrzeugeRefresh()
        If edChangedMeldungen <> 0 Then MeldungenRefreshLage()
        If CheckTimestamp(EDAkt.EID, edChangedPatColl, tsPatRefresh) Then UpdatePatienten()
    End Sub

    ''' <summary>
    ''' One label per unit of EDAkt in the column of its section (field 2, "n: name"; none or 6
    ''' goes to column 0), coloured by its current status. The strength (field 1, "a/b/c") and
    ''' AGT (field 14) are summed per section.
    ''' </summary>
    Private Sub FahrzeugeRefresh() Handles tlpFzgAbschn.SizeChanged
        If InvokeRequired Then Invoke(New delFahrzeugeRefresh(AddressOf FahrzeugeRefresh)) : Exit Sub
        If Not IsHandleCreated Then Exit Sub
        Dim flp() As FlowLayoutPanel = {flpFzgA0, flpFzgA1, flpFzgA2, flpFzgA3, flpFzgA4, flpFzgA5}
        Dim lblSt() As Label = {lblStaerkeA0, lblStaerkeA1, lblStaerkeA2, lblStaerkeA3, lblStaerkeA4, lblStaerkeA5}
        Array.Clear(StaerkeCnt, 0, StaerkeCnt.Length)
        Array.Clear(AGTCnt, 0, AGTCnt.Length)
        CountFzgA5 = 0
        For Each p As FlowLayoutPanel In flp
            p.SuspendLayout()
            While p.Controls.Count > 0
                p.Controls(0).Dispose()
            End While
        Next
        If EDAkt.Aktiv > 0 Then
            For Each rec As String In EDAkt.Einheiten
                If rec Is Nothing OrElse rec.Trim = "" Then Continue For
                Dim Fzg As String = GetElem(rec, 0, Delimiter2)
                Dim a As Integer = CInt(Val(Strings.Left(GetElem(rec, 2, Delimiter2), 1)))
                If a > 5 Then a = 0
                Dim St As Integer = StatusAktuell(rec)
                Dim l As New Label With {.Text = Fzg, .Tag = Fzg, .BackColor = Statusfarbe(St), .BorderStyle = BorderStyle.FixedSingle,
                    .TextAlign = ContentAlignment.MiddleCenter, .Margin = New Padding(1)}
                If AnsichtModus(a) = 0 Then
                    l.Text &= vbCrLf & StatusKlartext(St)
                    l.Size = New Size(Math.Max(40, flp(a).ClientSize.Width - 20), 32)
                Else
                    l.AutoSize = True
                End If
                ToolTip1.SetToolTip(l, Fzg & " (" & GetElem(rec, 1, Delimiter2) & ")" & vbCrLf & "Status " & St & ": " & StatusKlartext(St) & vbCrLf & GetElem(rec, 4, Delimiter2))
                AddHandler l.MouseDown, AddressOf lblFzg_MouseDown
                flp(a).Controls.Add(l)
                Dim s() As String = GetElem(rec, 1, Delimiter2).Replace("-", "/").Replace(":", "/").Split("/"c)
                ' Right-aligned: "8" counts as 0/0/8, "2/9" as 0/2/9.
                For k As Integer = 0 To Math.Min(2, UBound(s))
                    StaerkeCnt(a, k + 3 - Math.Min(3, s.Length)) += CInt(Val(s(k)))
                Next
                AGTCnt(a) += CInt(Val(GetElem(rec, 14, Delimiter2)))
                If a = 5 Then CountFzgA5 += 1
            Next
        End If
        For a As Integer = 0 To 5
            lblSt(a).Text = StaerkeCnt(a, 0) & "/" & StaerkeCnt(a, 1) & "/" & StaerkeCnt(a, 2) & If(AGTCnt(a) > 0, " AGT " & AGTCnt(a), "")
            flp(a).ResumeLayout()
        Next
    End Sub

    ''' <summary>
    ''' Left button drags the unit to another section; a click without a drop opens the status
    ''' menu. Right button opens the unit menu.
    ''' </summary>
    Private Sub lblFzg_MouseDown(sender As Object, e As MouseEventArgs)
        FzgSelected = CType(sender, Label).Tag.ToString
        AbschnSelected = CType(sender, Label).Parent.Tag & ""
        If e.Button = MouseButtons.Right Then
            mnuFzgAktion.Show(Cursor.Position)
        ElseIf e.Button = MouseButtons.Left Then
            FzgDragDropActive = True
            Dim Effekt As DragDropEffects = CType(sender, Label).DoDragDrop(FzgSelected, DragDropEffects.Move)
            FzgDragDropActive = False
            If Effekt = DragDropEffects.None Then mnuFzgStatus.Show(Cursor.Position)
        End If
    End Sub

    Private Sub Fzg_DragEnter(sender As Object, e As DragEventArgs) Handles flpFzgA0.DragEnter, flpFzgA1.DragEnter, flpFzgA2.DragEnter,
        flpFzgA3.DragEnter, flpFzgA4.DragEnter, flpFzgA5.DragEnter, lblA0Name.DragEnter, lblA1Name.DragEnter, lblA2Name.DragEnter,
        lblA3Name.DragEnter, lblA4Name.DragEnter, lblA5Name.DragEnter
        e.Effect = If(FzgDragDropActive, DragDropEffects.Move, DragDropEffects.None)
    End Sub

    ''' <summary>
    ''' Moves the selected unit to the section in the sender's Tag ("n: name"), from the section
    ''' menu or by a drop on a section column or name. The timer redraws the columns.
    ''' </summary>
    Private Sub FzgAbschnittSetzen(sender As Object, e As EventArgs) Handles mniFzgAbschnitt0.Click, mniFzgAbschnitt1.Click,
        mniFzgAbschnitt2.Click, mniFzgAbschnitt3.Click, mniFzgAbschnitt4.Click, mniFzgAbschnitt5.Click, mniFzgAbschnitt6.Click,
        flpFzgA0.DragDrop, flpFzgA1.DragDrop, flpFzgA2.DragDrop, flpFzgA3.DragDrop, flpFzgA4.DragDrop, flpFzgA5.DragDrop,
        lblA0Name.DragDrop, lblA1Name.DragDrop, lblA2Name.DragDrop, lblA3Name.DragDrop, lblA4Name.DragDrop, lblA5Name.DragDrop
        If FzgSelected = "" Then Exit Sub
        For Each rec As String In EDAkt.Einheiten
            If GetElem(rec, 0, Delimiter2) = FzgSelected Then
                Dim t() As String = rec.Split(Delimiter2)
                t(2) = sender.Tag & ""
                FrmEDoku.EinheitenUpdate(String.Join(Delimiter2, t), True)
                Exit For
            End If
        Next
    End Sub

    Private Sub lblAbschn_MouseDown(sender As Object, e As MouseEventArgs) Handles lblA0Info.MouseDown, lblA1Info.MouseDown,
        lblA2Info.MouseDown, lblA3Info.MouseDown, lblA4Info.MouseDown, lblA5Info.MouseDown, lblA0Name.MouseDown, lblA1Name.MouseDown,
        lblA2Name.MouseDown, lblA3Name.MouseDown, lblA4Name.MouseDown, lblA5Name.MouseDown, lblFzgA0.MouseDown, lblFzgA1.MouseDown,
        lblFzgA2.MouseDown, lblFzgA3.MouseDown, lblFzgA4.MouseDown, lblFzgA5.MouseDown
        AbschnSelected = CType(sender, Label).Tag & ""
    End Sub

    ''' <summary>A click on a section name shows only its messages; a second click shows all again.</summary>
    Private Sub lblAbschnName_MouseClick(sender As Object, e As MouseEventArgs) Handles lblA0Name.MouseClick, lblA1Name.MouseClick,
        lblA2Name.MouseClick, lblA3Name.MouseClick, lblA4Name.MouseClick, lblA5Name.MouseClick
        If e.Button <> MouseButtons.Left Then Exit Sub
        FilterMeldAbschn = If(FilterMeldAbschn = CType(sender, Label).Tag & "", "", CType(sender, Label).Tag & "")
        For Each l As Label In {lblA0Name, lblA1Name, lblA2Name, lblA3Name, lblA4Name, lblA5Name}
            l.BorderStyle = If(FilterMeldAbschn <> "" AndAlso l Is sender, BorderStyle.FixedSingle, BorderStyle.Fixed3D)
        Next
        MeldungenRefreshLage()
    End Sub

    Private Sub lblAbschn_MouseEnter(sender As Object, e As EventArgs) Handles lblA0Info.MouseEnter, lblA1Info.MouseEnter,
        lblA2Info.MouseEnter, lblA3Info.MouseEnter, lblA4Info.MouseEnter, lblA5Info.MouseEnter, lblA0Name.MouseEnter, lblA1Name.MouseEnter,
        lblA2Name.MouseEnter, lblA3Name.MouseEnter, lblA4Name.MouseEnter, lblA5Name.MouseEnter
        Dim l As Label = CType(sender, Label)
        Dim A As String = EDAkt.Abschnitte(CInt(Val(l.Tag & "")))
        l.Cursor = Cursors.Hand
        ToolTip1.SetToolTip(l, GetElem(A, 0, Delimiter2) & vbCrLf & "Leiter: " & GetElem(A, 2, Delimiter2) & vbCrLf & "Funk: " & GetElem(A, 3, Delimiter2) & vbCrLf & GetElem(A, 1, Delimiter2))
    End Sub

    Private Sub lblAbschn_MouseLeave(sender As Object, e As EventArgs) Handles lblA0Info.MouseLeave, lblA1Info.MouseLeave,
        lblA2Info.MouseLeave, lblA3Info.MouseLeave, lblA4Info.MouseLeave, lblA5Info.MouseLeave, lblA0Name.MouseLeave, lblA1Name.MouseLeave,
        lblA2Name.MouseLeave, lblA3Name.MouseLeave, lblA4Name.MouseLeave, lblA5Name.MouseLeave
        ToolTip1.Hide(CType(sender, Label))
    End Sub

    Private Sub mniAbschnAnsicht_Click(sender As Object, e As EventArgs) Handles mniAbschnAnsichtNormal.Click, mniAbschnAnsichtKompakt.Click
        If AbschnSelected = "" Then Exit Sub
        AnsichtModus(CInt(Val(AbschnSelected))) = CInt(Val(CType(sender, ToolStripItem).Tag))
        FahrzeugeRefresh()
    End Sub

    Private Sub mniFzgMeldung_Click(sender As Object, e As EventArgs) Handles mniFzgMeldungAn0.Click, mniFzgMeldungAn1.Click,
        mniFzgMeldungAn2.Click, mniFzgMeldungAn3.Click, mniFzgMeldungAn4.Click, mniFzgMeldungVon0.Click, mniFzgMeldungVon1.Click,
        mniFzgMeldungVon2.Click, mniFzgMeldungVon3.Click, mniFzgMeldungVon4.Click
        Dim mnu As ToolStripItem = CType(sender, ToolStripItem)
        If FzgSelected = "" Then Exit Sub
        If mniFzgMeldungAn.DropDownItems.Contains(mnu) Then
            MeldungEditZeigen(mnu.Text.Trim, "EinsatzL", FzgSelected, AbschnSelected)
        Else
            MeldungEditZeigen(mnu.Text.Trim, FzgSelected, "EinsatzL", AbschnSelected)
        End If
    End Sub

    ''' <summary>Opens the message editor prefilled, with the time of the click.</summary>
    Private Sub MeldungEditZeigen(Typ As String, Absender As String, Empf As String, Abschnitt As String)
        ' Showing first lets the edit form's Load run before the fields are filled.
        FrmEDokuMeldungEdit.Show()
        FrmEDokuMeldungEdit.cmbMeldungSender.Text = Absender
        FrmEDokuMeldungEdit.cmbMeldungEmpf.Text = Empf
        FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Text = Abschnitt
        FrmEDokuMeldungEdit.cmbMeldungTyp.Text = Typ
        FrmEDokuMeldungEdit.txtMeldungText.Text = ""
        FrmEDokuMeldungEdit.chkZeitAktuell.Checked = False
        FrmEDokuMeldungEdit.txtZeit.Text = Now.ToString("HH:mm:ss")
        FrmEDokuMeldungEdit.txtDatum.Text = Now.ToString("dd.MM.yy")
        FrmEDokuMeldungEdit.BringToFront()
        FrmEDokuMeldungEdit.txtMeldungText.Focus()
    End Sub

    ''' <summary>Status items "...om" set the status only; the others also log a status message.</summary>
    Private Sub mniFzgStatus_Click(sender As Object, e As EventArgs) Handles mniFzgStatus1.Click, mniFzgStatus2.Click,
        mniFzgStatus3.Click, mniFzgStatus4.Click, mniFzgStatus6.Click, mniFzgStatus7.Click, mniFzgStatus8.Click, mniFzgStatus1om.Click,
        mniFzgStatus2om.Click, mniFzgStatus3om.Click, mniFzgStatus4om.Click, mniFzgStatus6om.Click, mniFzgStatus7om.Click, mniFzgStatus8om.Click
        Dim mnu As ToolStripItem = CType(sender, ToolStripItem)
        Dim St As Integer = CInt(Val(mnu.Tag))
        If FzgSelected = "" Then Exit Sub
        SetzeEinhStatusEDakt(FzgSelected, St)
        If Not mnu.Name.EndsWith("om") Then
            FrmEDoku.MeldungAdd(Now.ToString("dd.MM.yy HH:mm:ss"), "Status", FzgSelected, "EinsatzL", AbschnSelected, "Status " & St & ": " & StatusKlartext(St))
        End If
    End Sub

    Private Sub mniFzgAuftrag_Click(sender As Object, e As EventArgs) Handles mniFzgAuftrag.Click
        If FzgSelected = "" Then Exit Sub
        FrmEDokuAuftraege.Show()
        FrmEDokuAuftraege.AuftrNeu(FzgSelected, "EinsatzL")
        FrmEDokuAuftraege.BringToFront()
    End Sub

    Private Sub mniFzgBearbeiten_Click(sender As Object, e As EventArgs) Handles mniFzgBearbeiten.Click
        FrmEDokuEinheiten.Show()
        FrmEDokuEinheiten.BringToFront()
        ' Selecting the row fills the edit fields (lvwEinheiten.SelectedIndexChanged).
        For Each itm As ListViewItem In FrmEDokuEinheiten.lvwEinheiten.Items
            If itm.Text = FzgSelected Then
                itm.Selected = True
                itm.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Messages of EDAkt that are not deleted, filtered by section (FilterMeldAbschn), type
    ''' "Lage", to/from "LeitSt" and the filter text. CountMeldA5 counts the section-5 messages.
    ''' </summary>
    Private Sub MeldungenRefreshLage()
        If InvokeRequired Then Invoke(New delMeldungenRefreshLage(AddressOf MeldungenRefreshLage)) : Exit Sub
        edChangedMeldungen = 0
        CountMeldA5 = 0
        lvwMeldungen.BeginUpdate()
        lvwMeldungen.Items.Clear()
        If EDAkt.Aktiv > 0 Then
            For Each m As String In EDAkt.Meldungen
                If m Is Nothing OrElse m.Trim = "" OrElse m.StartsWith("-") Then Continue For
                Dim d() As String = m.Split(Delimiter2)
                If UBound(d) < 6 Then Continue For
                If d(3).StartsWith("5") Then CountMeldA5 += 1
                If FilterMeldAbschn <> "" AndAlso Strings.Left(d(3), 1) <> Strings.Left(FilterMeldAbschn, 1) Then Continue For
                If FilterMeldLage AndAlso d(2).Trim <> "Lage" Then Continue For
                If (FilterMeldLeitStAN Or FilterMeldLeitStVON) AndAlso Not ((FilterMeldLeitStAN And d(5).Trim = "LeitSt") Or (FilterMeldLeitStVON And d(4).Trim = "LeitSt")) Then Continue For
                If txtFilter.Text.Trim <> "" AndAlso m.IndexOf(txtFilter.Text.Trim, StringComparison.OrdinalIgnoreCase) < 0 Then Continue For
                lvwMeldungen.Items.Add(New ListViewItem({d(0), d(2), d(3), d(4), d(5), d(6)}))
            Next
        End If
        For Each c As ColumnHeader In lvwMeldungen.Columns
            c.Width = -2
        Next
        lvwMeldungen.EndUpdate()
    End Sub

    ''' <summary>Counts the patients of EDAkt by category (field 4) into edPatAnz* and shows them.</summary>
    Private Sub UpdatePatienten()
        If InvokeRequired Then Invoke(New delUpdatePatienten(AddressOf UpdatePatienten)) : Exit Sub
        Dim n(5) As Integer
        For Each p As String In EDAkt.Patienten
            Dim k As Integer = CInt(Val(GetElem(p, 4, Delimiter2)))
            If p IsNot Nothing AndAlso p.Trim <> "" AndAlso k >= 0 AndAlso k <= 5 Then n(k) += 1
        Next
        edPatAnzUnverl = n(0) : edPatAnzLeicht = n(1) : edPatAnzMittel = n(2)
        edPatAnzSchwer = n(3) : edPatAnzEx = n(4) : edPatAnzOÜ = n(5)
        lblAnzLeicht.Text = edPatAnzLeicht.ToString
        lblAnzMittel.Text = edPatAnzMittel.ToString
        lblAnzSchwer.Text = edPatAnzSchwer.ToString
        lblAnzEx.Text = edPatAnzEx.ToString
    End Sub

End Class
