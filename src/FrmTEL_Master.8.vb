Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

#Region "TEL-Einsatzliste (Untereinsätze)"
    ''' <summary>
    ''' Nimmt einen Untereinsatz in die TEL-Einsatzliste auf (Aufruf auch aus FrmTEL_Einsatz).
    ''' </summary>
    Public Sub TelEinsatzAdd(ByVal EID As String)
        If Not (";" & EDAkt.TELeinsaetze).Contains(";" & EID & ";") Then EDAkt.TELeinsaetze &= EID & ";"
        TelEinsaetzeSenden()
    End Sub

    ''' <summary>
    ''' Sendet Typ 28 (TEL-Kennung und Liste der Untereinsätze) und zeichnet die Listen neu.
    ''' </summary>
    Private Sub TelEinsaetzeSenden()
        FrmEDoku.SendeUpdate(28)
        edChangedTELeliste = 1
        UpdateTELEinsatzliste()
        UpdateEinsatzliste()
    End Sub

    Private Sub mniEinsatzAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        TelEinsatzAdd(CType(sender, ToolStripMenuItem).Tag.ToString)
    End Sub

    ''' <summary>
    ''' Liste der hinzufügbaren Einsätze auffrischen, bevor das Menü aufgeht (links per Click, rechts per ContextMenuStrip).
    ''' </summary>
    Private Sub btnEinsatzHinzuf_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnEinsatzHinzuf.MouseDown
        UpdateEinsatzliste()
    End Sub

    Private Sub btnEinsatzHinzuf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEinsatzHinzuf.Click
        mnuEinsatzAdd.Show(btnEinsatzHinzuf, 0, btnEinsatzHinzuf.Height)
    End Sub

    ''' <summary>
    ''' Öffnet den gewählten Untereinsatz über mnuFzgAktiverEinsatz_Click (Strg = außerhalb des MDI).
    ''' </summary>
    Private Sub btnEinsatzBearb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEinsatzBearb.Click, mniEinsBearbeiten.Click, lvwEListe.DoubleClick
        If lvwEListe.SelectedItems.Count <> 1 Then Exit Sub
        mnuFzgAktiverEinsatz.Tag = lvwEListe.SelectedItems(0).Tag
        mnuFzgAktiverEinsatz_Click(sender, e)
    End Sub

    Private Sub btnEinsatzEntf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEinsatzEntf.Click, mniEinsEntfernen.Click
        If lvwEListe.SelectedItems.Count <> 1 Then Exit Sub
        Dim EID As String = lvwEListe.SelectedItems(0).Tag.ToString
        If MessageBox.Show("Einsatz aus der Liste der Unter-Einsätze entfernen?", "TEL-Einsatz", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        EDAkt.TELeinsaetze = (";" & EDAkt.TELeinsaetze).Replace(";" & EID & ";", ";").Substring(1)
        TelEinsaetzeSenden()
    End Sub

    Private Sub chkTelEinsatz_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTelEinsatz.CheckedChanged
        ' Nur Benutzer-Änderungen; die Updates setzen Checked aus dem Code.
        If Not chkTelEinsatz.Focused Then Exit Sub
        EDAkt.IsTELEinsatz = If(chkTelEinsatz.Checked, eTELEinsatzArt.ExternTelefonistIstEinsatz, eTELEinsatzArt.KeinTELEinsatz)
        TelEinsaetzeSenden()
    End Sub
#End Region

#Region "Einsatzdaten TEL-Einsatz"
    Private Sub cmbOrt_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cmbOrt.Leave
        If cmbOrt.Text.Trim = "" Then cmbOrt.Text = EDAkt.Ort
        If cmbOrt.Text = EDAkt.Ort Then Exit Sub
        EDAkt.Ort = DelimX(cmbOrt.Text.Trim)
        EDUpdatesZuSenden &= "#11#"
        FrmEDoku.SendeUpdate(11)
        For Each O As OrtClass In Orte
            If O IsNot Nothing AndAlso O.OrtLC = LCase(EDAkt.Ort) Then
                cmbOrt.Text = O.Ort
                EinsatzTempZiel = New PointF(O.CoordE, O.CoordN)
                EinsatzTempZielPrecision = 0
                EDAkt.ZielN = O.CoordN : EDAkt.ZielE = O.CoordE : EDAkt.ZielPrecision = 0
                FrmEDoku.SendeUpdate(18)
                Exit For
            End If
        Next
    End Sub

    Private Sub cmbStichwort_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cmbStichwort.Leave
        If cmbStichwort.Text = EDAkt.StichwortText Or cmbStichwort.Text = EDAkt.StichwortText & "*" & EDAkt.StichwortID Then Exit Sub
        EDAkt.StichwortText = cmbStichwort.Text.Trim
        EDUpdatesZuSenden &= "#15#"
        FrmEDoku.SendeUpdate(15, EDAkt.StichwortText)
    End Sub

    Private Sub cmbStrasse_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cmbStrasse.Enter
        ' Straßenliste nur neu füllen, wenn der Ort sich geändert hat.
        If cmbOrt.Text = OrtLast Then Exit Sub
        cmbStrasse.Items.Clear()
        For Each S As OrtStrClass In OrteStr
            If S Is Nothing Then Exit For
            If S.Ort = cmbOrt.Text AndAlso Not cmbStrasse.Items.Contains(S.Strasse) Then cmbStrasse.Items.Add(S.Strasse)
        Next
        OrtLast = cmbOrt.Text
    End Sub
#End Region

#Region "Einsatzliste: Auswahl, Sortierung, Einheit ablegen"
    Private Sub lvwEListe_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwEListe.SelectedIndexChanged, lvwEListe.Click, lvwEListe.MouseUp
        Dim Einer As Boolean = lvwEListe.SelectedItems.Count = 1
        mnuEliste.Tag = If(Einer, lvwEListe.SelectedItems(0).Tag, "-")
        btnEinsatzEntf.Enabled = Einer
        btnEinsatzBearb.Enabled = Einer
    End Sub

    Private Sub lvwEListe_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvwEListe.ColumnClick
        ' Zweiter Klick auf dieselbe Spalte kehrt die Reihenfolge um.
        Static Absteigend As Boolean
        Absteigend = lvwEListe.Columns(e.Column) Is m_SortingColumn AndAlso Not Absteigend
        m_SortingColumn = lvwEListe.Columns(e.Column)
        lvwEListe.ListViewItemSorter = New ListViewComparer(e.Column, If(Absteigend, SortOrder.Descending, SortOrder.Ascending))
    End Sub

    Private Sub lvwEListe_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvwEListe.DragEnter, lvwEListe.DragOver
        If Not e.Data.GetDataPresent(GetType(ListViewItem)) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        e.Effect = DragDropEffects.Copy
        ' Zeile unter der Maus markieren
        Dim p As Point = lvwEListe.PointToClient(New Point(e.X, e.Y))
        Dim li As ListViewItem = lvwEListe.GetItemAt(p.X, p.Y)
        If li IsNot Nothing Then li.Selected = True
    End Sub

    Private Sub lvwEListe_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lvwEListe.DragLeave
        DragDropActive = False
    End Sub

    ''' <summary>
    ''' Einheit (aus lvwEinheiten oder einem Untereinsatz, DragDropID 120-122) auf einen Untereinsatz: disponiert (11).
    ''' </summary>
    Private Sub lvwEListe_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvwEListe.DragDrop
        If e.Data.GetDataPresent(GetType(ListViewItem)) And DragDropID >= 120 And DragDropID <= 122 Then
            Dim Fzg As ListViewItem = CType(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
            Dim p As Point = lvwEListe.PointToClient(New Point(e.X, e.Y))
            Dim Ziel As ListViewItem = lvwEListe.GetItemAt(p.X, p.Y)
            If Ziel IsNot Nothing AndAlso Ziel.Tag IsNot Nothing Then SetzeEinhStatus(Ziel.Tag.ToString, Fzg.Name, 11)
        End If
        DragDropActive = False
        DragDropID = -1
    End Sub
#End Region

#Region "Einheitenliste: Auswahl, Ziehen"
    Private Sub lvwEinheiten_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwEinheiten.SelectedIndexChanged, lvwEinheiten.MouseClick
        Dim m As MouseEventArgs = TryCast(e, MouseEventArgs)
        If m IsNot Nothing AndAlso m.Button = MouseButtons.Left Then MouseKlickPosL = m.Location
        Dim Einer As Boolean = lvwEinheiten.SelectedItems.Count = 1
        DragImageKey = If(Einer, lvwEinheiten.SelectedItems(0).ImageKey, "")
        mnuFzg.Tag = If(Einer, lvwEinheiten.SelectedItems(0).Name, "-")
    End Sub

    Private Sub lvwEinheiten_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvwEinheiten.MouseMove
        If e.Button = MouseButtons.Left AndAlso lvwEinheiten.SelectedItems.Count = 1 AndAlso (Math.Abs(e.X - MouseKlickPosL.X) > 10 Or Math.Abs(e.Y - MouseKlickPosL.Y) > 8) Then
            ' Vor DoDragDrop setzen: die Ziele prüfen die ID schon beim Betreten.
            DragDropActive = True
            DragDropID = 120
            lvwEinheiten.DoDragDrop(lvwEinheiten.SelectedItems(0), DragDropEffects.Copy Or DragDropEffects.Move)
        End If
    End Sub

    Private Sub lvwEinheiten_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles lvwEinheiten.GiveFeedback, lvwEListe.GiveFeedback
        e.UseDefaultCursors = False
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            If DragImageKey <> "" AndAlso iconListEinh.Images.ContainsKey(DragImageKey) Then
                Cursor.Current = New Cursor(New Bitmap(iconListEinh.Images.Item(DragImageKey)).GetHicon)
            Else
                Cursor.Current = New Cursor(My.Resources.FzgFW.GetHicon)
            End If
            DragDropActive = True
        Else
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub lvwEinheiten_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvwEinheiten.MouseDoubleClick
        ' Öffnet den Untereinsatz, in dem die Einheit steht.
        If lvwEinheiten.SelectedItems.Count = 1 Then SelectTELEinsatzlisteNachFzg(lvwEinheiten.SelectedItems(0).Name, True)
    End Sub
#End Region

    ''' <summary>
    ''' Letzter Statuswechsel einer Einheit (ED-String): .EID = Status im Klartext ("" ohne Status), .TS = Zeitpunkt.
    ''' </summary>
    Public Function StatusAktuellTS(ByVal EDstr As String) As EDokuTimestampClass
        Dim St As Integer = StatusAktuell(EDstr)
        ' Zeitfelder 6 bis 13 in dieser Status-Reihenfolge (wie StatusAktuell)
        Dim Feld As Integer = Array.IndexOf(New Integer() {3, 4, 1, 2, 7, 8, 11, 12}, St)
        If Feld < 0 Then Return New EDokuTimestampClass
        Return New EDokuTimestampClass With {.EID = StatusKlartext(St), .TS = XDate(GetElem(EDstr, 6 + Feld, Delimiter2))}
    End Function

End Class
