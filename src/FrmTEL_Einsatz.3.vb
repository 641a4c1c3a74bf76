' Builds two unit lists for the mission whose key is held in Me.Tag, taking the unit records from
' EinsatzColl and sorting each unit into lvwEinheitenDispo or lvwEinheitenEinsatz by its current
' status. Dragging a unit between the lists changes its status through SetzeEinhStatus and related
' calls. Handlers share drag state through DragDropActive, DragDropID, DragImageKey, DragRufname
' and MouseKlickPosL, and the ID that a source list sets tells the drop handlers where the item
' came from. A timer polls three change collections and reloads mission data, units or messages
' only when CheckTimestamp reports a change against the matching last-update stamp. Edits to
' keyword, priority and place write into the mission record, put it back into EinsatzColl under
' the same key, set edChangedTELeliste and send the change through FrmEDoku.SendeUpdate.
Partial Public Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

#Region "Private Variablen"

#End Region

#Region "Einsatzdaten-Übersicht Funktionen (Einheiten, Rückmeldungen)"
    ''' <summary>
    ''' Aktualisieren der Einheitenliste, alle Info wird rundgesetzt
    ''' </summary>
    ''' <param name="EID">Einsatz SEID</param>
    ''' <remarks></remarks>
    Public Sub UpdateEinheiten(ByVal EID As String)

        'auswahl des Einsatzes
        If EinsatzColl.Contains(EID) Then

            'load eintrag
            Dim Einsatz As EDokuClass
            ' The record comes from EinsatzColl, and each of its Einheiten entries is one unit as
            ' a delimited string. An unknown EID leaves both lists exactly as they were.
            Einsatz = EinsatzColl(EID)

            Dim Fzg As FahrzeugClass

            'ListView leeren
            lvwEinheitenDispo.View = My.Settings.FrmTELEinhListstyle
            ' Both lists take the view style from the settings and are cleared first, so every
            ' call rebuilds their contents completely and never merges with earlier items.
            lvwEinheitenEinsatz.View = My.Settings.FrmTELEinhListstyle
            lvwEinheitenDispo.Items.Clear()
            lvwEinheitenEinsatz.Items.Clear()

            ' Slots in the unit array may be Nothing or blank, and those are skipped.
            For i As Integer = LBound(Einsatz.Einheiten) To UBound(Einsatz.Einheiten)
                If Einsatz.Einheiten(i) IsNot Nothing Then
                    If Einsatz.Einheiten(i).Trim <> "" Then

                        ' The fields of a unit record are addressed by position: 0 is the call
                        ' name and key, 1 the crew, 3 the type code and 4 the value shown in
                        ' subitem 4.
                        Dim FahrzeugStr() As String = Einsatz.Einheiten(i).Split(Delimiter2)

                        ' A record needs at least six fields (upper bound above 4) to be shown,
                        ' and shorter records are dropped without notice.
                        If UBound(FahrzeugStr) > 4 Then ' Kein Array bilden wie bei Missionen, daher mit anzahl Element abgrenzen.  
                            ' Type codes shorter than three characters are skipped as well.
                            If FahrzeugStr(3).Length >= 3 Then
                                Dim ListViewItem As New ListViewItem(FahrzeugStr(0)) ' Rufname

                                'Symbol mit KFZ Typ in Bezeichnung lua FZG-Liste suchen.
                                If FMScoll.Contains(FahrzeugStr(3)) Then ' Kfz-Klasse anhand des Kfz-Typ FMS bestimmen
                                    ' If FMScoll knows the type code, its vehicle class supplies
                                    ' the icon file name. That bitmap is added once to both the
                                    ' large and the small image list under the same key, so the
                                    ' ImageKey works in every view style.
                                    Fzg = CType(FMScoll(FahrzeugStr(3)), FahrzeugClass)
                                    'SymbolFile in IconList prüfen, erzeugen Listenitem aufnehmen
                                    If Fzg.IconTZfile.Trim <> "" Then
                                        ListViewItem.ImageKey = Fzg.IconTZfile
                                        If Not iconListEinh.Images.ContainsKey(Fzg.IconTZfile) Then iconListEinh.Images.Add(Fzg.IconTZfile, FzgTZBitmap(Fzg.IconTZfile))
                                        If Not iconListEinhSmall.Images.ContainsKey(Fzg.IconTZfile) Then iconListEinhSmall.Images.Add(Fzg.IconTZfile, FzgTZBitmap(Fzg.IconTZfile))
                                    Else
                                        'Bestimmen nach Kennung und Karzenz
                                        ListViewItem.ImageKey = GetImageKey(FahrzeugStr(0), FahrzeugStr(3))
                                    End If
                                Else
                                    ' Type codes that FMScoll does not know fall back to the
                                    ' FW/SAN key, chosen from the call name and the type prefix.
                                    ListViewItem.ImageKey = GetImageKey(FahrzeugStr(0), FahrzeugStr(3))
                                End If

                                ' Touch mode 1 enlarges item text to 18 px and mode 2 or higher to
                                ' 24 px. Mode 0 keeps the list's default font.
                                If TouchMode = 1 Then ListViewItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
                                If TouchMode >= 2 Then ListViewItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)

                                ' Tag and Name both hold the call name. Name is what the drop
                                ' handlers pass on as the unit identifier.
                                ListViewItem.Tag = FahrzeugStr(0)
                                ListViewItem.Name = FahrzeugStr(0)
                                ' The order of the subitems matters: the drop handlers read
                                ' SubItems(6) as the mission ID, because index 0 is the item text
                                ' itself.
                                ListViewItem.SubItems.Add(ListViewItem.ImageKey) '1
                                ListViewItem.SubItems.Add(FahrzeugStr(0))   'Rufname  '2
                                ListViewItem.SubItems.Add(FahrzeugStr(3))   'Typ        '3
                                ListViewItem.SubItems.Add(FahrzeugStr(4)) 'RIC  '4
                                ListViewItem.SubItems.Add(FahrzeugStr(1))   'Besatzung  '5
                                ListViewItem.SubItems.Add(Einsatz.EID)         'E-Nr   '6

                                ' StatusAktuell takes the whole record string. The status it
                                ' returns decides both the background color and which list gets
                                ' the item.
                                Dim [iS] As Integer = StatusAktuell(Einsatz.Einheiten(i))
                                ' Text turns white when R+G+B is below 200. For example, a
                                ' background of (0,0,128) sums to 128 and gets white text, while
                                ' (255,255,0) keeps the default color. CInt on R makes the sum
                                ' Integer arithmetic, so adding three Byte values cannot overflow.
                                ListViewItem.BackColor = Statusfarbe([iS])
                                'Schriftfarbe RGB (dunkle Hintergründe ergeben weißen Text)
                                If (CInt(Statusfarbe([iS]).R) + Statusfarbe([iS]).G + Statusfarbe([iS]).B) < 200 Then ' Dunkle Hintergründe ergeben hel appen
                                    ListViewItem.ForeColor = Color.White
                                End If

                                ' Status numbers above 8 go to lvwEinheitenDispo. Every other
                                ' status, 8 included, goes to lvwEinheitenEinsatz.
                                If [iS] > 8 Then 'Wenn Fzg im Status Disponibel "verstecken"
                                    lvwEinheitenDispo.Items.Add(ListViewItem)
                                Else 'andern Status in ListView übertragen
                                    lvwEinheitenEinsatz.Items.Add(ListViewItem)
                                End If

                            End If
                        End If

                    End If
                End If
            Next i
            ' tmrUpdate_Tick passes this stamp to CheckTimestamp together with edChangedEinhColl
            ' when it decides whether to call this method again.
            tsUpdateEinheiten = Now
        End If

    End Sub

#End Region

#Region "Sub-Funktonen allgemein"
    Private Sub splEinheiten_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles splEinheiten.SizeChanged
        If splEinheiten.Height > 50 Then
            ' Keeps the splitter in the middle: a height of 300 gives a distance of 148. Heights
            ' of 50 or less leave the distance as it is.
            splEinheiten.SplitterDistance = CType(splEinheiten.Height / 2 - 2, Integer)
        End If
    End Sub

    ''' <summary>
    ''' ermittel des Imagekey für die "alte" Resourcenverwaltung, prüft auch auf SAN
    ''' </summary>
    ''' <param name="Rufname"></param>
    ''' <param name="FMS"></param>
    ''' <returns>Rückgabe FW oder SAN</returns>
    ''' <remarks>Falls noch keine neue Zuweisung vorliegt, die über die Fahrzeugklasse.ImageKey festgelegt wird.</remarks>
    Public Function GetImageKey(ByVal Rufname As String, ByVal FMS As String) As String
        ' The result defaults to FW. A call name starting with one of the listed prefixes, or a
        ' type code starting with D or 9, switches it to SAN, and either test alone is enough.
        Dim Ret As String = "FW"
        If Rufname.StartsWith("DRK") Or Rufname.StartsWith("RD") Or Rufname.StartsWith("MHD") Or Rufname.StartsWith("ASB") Or Rufname.StartsWith("JUH") Then
            Ret = "SAN"
        End If
        If FMS.StartsWith("D") Or FMS.StartsWith("9") Then
            Ret = "SAN"
        End If
        Return Ret
    End Function

    Public Sub GrpLageSlideIn()
        If grpLage.Top < 0 Then
            grpLage.Visible = True
            ' Top rises from minus the height in steps of 10. For a height of 95 the loop runs
            ' -95, -85 … 5 and stops before 15, so Top is then pinned at 6. A group that is
            ' already visible skips the animation and only gets placed.
            For y As Integer = grpLage.Height * -1 To 6 Step 10
                grpLage.Top = y
                Sleep(1)
            Next y
        End If
        grpLage.Top = 6
        grpLage.Visible = True
    End Sub

    Public Sub GrpLageSlideOut()
        If grpLage.Top > 1 Then
            Dim tmpTop As Integer = grpLage.Top
            ' Only a group placed below Top 1 is animated. It moves up 10 per step until it passes
            ' minus (height+30); from Top 6 with height 95 it ends at -124. That negative Top is
            ' what GrpLageSlideIn tests before sliding back in.
            For y As Integer = tmpTop To (grpLage.Height + 30) * -1 Step -10
                grpLage.Top = y
                Sleep(1)
            Next
        End If
        grpLage.Visible = False
    End Sub

#End Region

#Region "Drag & Drop"
    Private Sub lvwEinheitenDispo_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwEinheitenDispo.DragDrop
        ' Only ListViewItem payloads are accepted, and only while DragDropID is one of the three
        ' values set by the unit lists. Any other drop is ignored.
        If e.Data.GetDataPresent(GetType(System.Windows.Forms.ListViewItem)) And (DragDropID = 120 Or DragDropID = 121 Or DragDropID = 122) Then
            Dim ListViewItem As ListViewItem

            'Kopieren wir mimal die Daten
            ListViewItem = CType(e.Data.GetData(GetType(System.Windows.Forms.ListViewItem)), ListViewItem)
            ' The drop ends the drag whether or not a status change follows.
            DragDropActive = False

            'Wenn aud der Selben Liste wieder ablegen Programmabbruch
            If DragDropID = 121 And ListViewItem.SubItems.Item(6).Text = Me.Tag.ToString Then
                ' A drag that started in this Dispo list (121) with a mission subitem equal to
                ' this form's mission lands where it began, so it only resets the ID and returns.
                DragDropID = -1
                Exit Sub
            End If

            'kopieren auf dieses Form
            DragDropID = -1

            ' Dropping into the Dispo list sets the unit to status 11 for this form's mission.
            SetzeEinhStatus(Me.Tag.ToString, ListViewItem.Name, 11)
        End If
    End Sub

    Private Sub lvwEinheitenDispo_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwEinheitenDispo.DragEnter, Me.DragEnter
        ' Any effect is allowed on entry. While a drag from a unit list is active, the form is
        ' also brought to front, and this handler also serves the form's own DragEnter.
        e.Effect = DragDropEffects.All
        If DragDropActive And (DragDropID >= 120 And DragDropID <= 122) Then
            Me.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the source list during a drag. When the effect includes Copy, the cursor shows the
    ''' dragged unit's icon, falling back to the FzgFW resource; otherwise the default cursor
    ''' returns and the drag is marked inactive.
    ''' </summary>
    Private Sub lvwEinheitenDispo_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles lvwEinheitenDispo.GiveFeedback
        'Den Cursor müssen wir schon selbst ändern, da wir keinen erwünschten von Windows bekommen
        e.UseDefaultCursors = False
        'Erst mal Check ob wir einen Cursor für das Quelllistfelduschrott haben
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            'zuerst prüfen ob DragImageKey mit Inhalt befühlt
            If DragImageKey <> "" AndAlso iconListEinh.Images.ContainsKey(DragImageKey) Then
                Dim BM As New Bitmap(iconListEinh.Images.Item(DragImageKey))
                System.Windows.Forms.Cursor.Current = New Cursor(BM.GetHicon)
            Else
                System.Windows.Forms.Cursor.Current = New Cursor(My.Resources.FzgFW.GetHicon)
            End If
            DragDropActive = True
            ' 121 marks the Dispo list as the source, which the drop handlers compare against.
            DragDropID = 121

        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            DragDropActive = False

        End If
    End Sub

    Private Sub lvwEinheitenDispo_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwEinheitenDispo.MouseClick
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' The click position is the start point for the movement threshold in MouseMove, and
            ' the icon key and call name feed the drag cursor.
            MouseKlickPosL = e.Location
            If lvwEinheitenDispo.SelectedItems.Count = 1 Then
                DragImageKey = lvwEinheitenDispo.SelectedItems(0).ImageKey
                DragRufname = lvwEinheitenDispo.SelectedItems(0).Text
            Else
                DragImageKey = ""
                DragRufname = ""
            End If

        End If
        ' mnuFzg.Tag gets the unit name when exactly one item is selected, otherwise "-". This
        ' happens for any mouse button.
        If lvwEinheitenDispo.SelectedItems.Count = 1 Then
            mnuFzg.Tag = lvwEinheitenDispo.SelectedItems(0).Name
        Else
            mnuFzg.Tag = "-"
        End If

    End Sub

    Private Sub lvwEinheitenDispo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwEinheitenDispo.MouseMove
        ' A drag starts only with the left button held and a move of more than 10 px sideways or
        ' more than 8 px vertically from the last click. A click at (50,20) followed by a move to
        ' (55,30) starts one through the vertical test.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left And (Math.Abs(e.X - MouseKlickPosL.X) > 10 Or Math.Abs(e.Y - MouseKlickPosL.Y) > 8) Then
            If lvwEinheitenDispo.SelectedItems.Count = 1 Then
                ' DoDragDrop returns only when the drag operation has finished, so the two
                ' assignments below take effect after the drop. During the drag, GiveFeedback sets
                ' the same values.
                lvwEinheitenDispo.DoDragDrop(lvwEinheitenDispo.SelectedItems(0), DragDropEffects.Copy Or DragDropEffects.Move)
                DragDropActive = True
                DragDropID = 121
            End If
        End If
    End Sub

    Private Sub lvwEinheitenDispo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwEinheitenDispo.SelectedIndexChanged
        'Wenn keine Item vorhanden klappt das auch mit der Änderung der Selection nicht :-(
        If lvwEinheitenDispo.SelectedItems.Count = 1 Then
            ' Clearing the other list's selection keeps only one unit across both lists current
            ' for dragging and for mnuFzg.
            lvwEinheitenEinsatz.SelectedItems.Clear()
            DragImageKey = lvwEinheitenDispo.SelectedItems(0).ImageKey
            DragRufname = lvwEinheitenDispo.SelectedItems(0).Text
            mnuFzg.Tag = lvwEinheitenDispo.SelectedItems(0).Name
        Else
            DragImageKey = ""
            DragRufname = ""
            mnuFzg.Tag = "-"
        End If

    End Sub

    Private Sub lvwEinheitenEinsatz_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwEinheitenEinsatz.DragDrop
        ' The same payload and ID check as the Dispo drop applies here.
        If e.Data.GetDataPresent(GetType(System.Windows.Forms.ListViewItem)) And (DragDropID = 120 Or DragDropID = 121 Or DragDropID = 122) Then
            Dim ListViewItem As ListViewItem

            'Kopieren wir mimal die Daten
            ListViewItem = CType(e.Data.GetData(GetType(System.Windows.Forms.ListViewItem)), ListViewItem)
            DragDropActive = False

            'Wenn aud der Selben Liste wieder ablegen Programmabbruch
            If DragDropID = 122 And ListViewItem.SubItems.Item(6).Text = Me.Tag.ToString Then
                ' A drag that started in this Einsatz list (122) for the same mission is a no-op.
                DragDropID = -1
                Exit Sub
            End If

            ' The dropped unit gets status 3 for this form's mission.
            SetzeEinhStatus(Me.Tag.ToString, ListViewItem.Name, 3)
            ' If the item came from an Einsatz list (122) with a different mission ID, that other
            ' mission gets status 1 for the unit, stamped 61 seconds earlier, with the string
            ' passed unchanged.
            If DragDropID = 122 And ListViewItem.SubItems.Item(6).Text <> Me.Tag.ToString Then
                SetzeEinhStatusAndere(ListViewItem.SubItems.Item(6).Text, ListViewItem.Name, 1, Now.AddSeconds(-61), "$3$4$7$8$")
            End If
            ' SetzeEinhStatusEDakt is called with status 3 on every accepted drop, and after that
            ' the ID is reset.
            SetzeEinhStatusEDakt(ListViewItem.Name, 3)
            DragDropID = -1
        End If

    End Sub

    Private Sub lvwEinheitenEinsatz_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwEinheitenEinsatz.DragEnter
        ' Same as the Dispo DragEnter but only for this list.
        e.Effect = DragDropEffects.All
        If DragDropActive And (DragDropID >= 120 And DragDropID <= 122) Then
            Me.BringToFront()
        End If
    End Sub

    Private Sub lvwEinheitenEinsatz_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles lvwEinheitenEinsatz.GiveFeedback
        'Den Cursor müssen wir schon selbst ändern, da wir keinen erwünschten von Windows bekommen
        e.UseDefaultCursors = False
        'Erst mal Check ob wir einen Cursor für das Quelllistfelduschrott haben
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            'zuerst prüfen ob DragImageKey mit Inhalt befühlt
            If DragImageKey <> "" AndAlso iconListEinh.Images.ContainsKey(DragImageKey) Then
                Dim BM As New Bitmap(iconListEinh.Images.Item(DragImageKey))
                System.Windows.Forms.Cursor.Current = New Cursor(BM.GetHicon)
            Else
                System.Windows.Forms.Cursor.Current = New Cursor(My.Resources.FzgFW.GetHicon)
            End If
            DragDropActive = True
            ' 122 marks the Einsatz list as the drag source.
            DragDropID = 122
        Else

            System.Windows.Forms.Cursor.Current = Cursors.Default
            DragDropActive = False

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the Dispo click handler: it stores the drag start point, icon and call name, and
    ''' sets mnuFzg.Tag.
    ''' </summary>
    Private Sub lvwEinheitenEinsatz_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwEinheitenEinsatz.MouseClick
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            MouseKlickPosL = e.Location
            If lvwEinheitenEinsatz.SelectedItems.Count = 1 Then
                DragImageKey = lvwEinheitenEinsatz.SelectedItems(0).ImageKey
                DragRufname = lvwEinheitenEinsatz.SelectedItems(0).Text
            Else
                DragImageKey = ""
                DragRufname = ""
            End If

        End If
        If lvwEinheitenEinsatz.SelectedItems.Count = 1 Then
            mnuFzg.Tag = lvwEinheitenEinsatz.SelectedItems(0).Name
        Else
            mnuFzg.Tag = "-"
        End If
    End Sub

    Private Sub lvwEinheitenEinsatz_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwEinheitenEinsatz.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left And (Math.Abs(e.X - MouseKlickPosL.X) > 10 Or Math.Abs(e.Y - MouseKlickPosL.Y) > 8) Then
            If lvwEinheitenEinsatz.SelectedItems.Count = 1 Then
                ' Same threshold as the Dispo list. The ID set afterwards is 122.
                lvwEinheitenEinsatz.DoDragDrop(lvwEinheitenEinsatz.SelectedItems(0), DragDropEffects.Copy Or DragDropEffects.Move)
                DragDropActive = True
                DragDropID = 122
            End If
        End If
    End Sub

    Private Sub lvwEinheitenEinsatz_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwEinheitenEinsatz.SelectedIndexChanged
        'Wenn keine Item vorhanden klappt das auch mit der Änderung der Selection nicht :-(
        If lvwEinheitenEinsatz.SelectedItems.Count = 1 Then
            ' Selecting here clears the Dispo selection.
            lvwEinheitenDispo.SelectedItems.Clear()
            DragImageKey = lvwEinheitenEinsatz.SelectedItems(0).ImageKey
            DragRufname = lvwEinheitenEinsatz.SelectedItems(0).Text
            mnuFzg.Tag = lvwEinheitenEinsatz.SelectedItems(0).Name
        Else
            DragImageKey = ""
            DragRufname = ""
            mnuFzg.Tag = "-"
        End If

    End Sub

#End Region

#Region "Subs für die Update(Rückmeldung)angeln"
    Private Sub btnMeldungEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeldungEdit.Click
        ' A maximized window is restored before the message form opens.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal
        If EinsatzColl.Contains(Me.Tag.ToString) Then
            Dim ED As EDokuClass = EinsatzColl.Item(Me.Tag.ToString)
            ' The display string is built in the same shape as the message form's mission entries
            ' (keyword: place, street number (dd.MM. HH:mm)) so the matching item can be selected
            ' by text. If nothing matches, only the text is set.
            Dim EinsString As String = ED.StichwortText & ": " & ED.Ort & ", " & ED.Strasse & " " & ED.Hausnummer & " (" & ED.ZeitBeginn.ToString("dd.MM. HH:mm") & ")"
            FrmTEL_Meldung.cmbEinsatz.Text = EinsString
            Dim Item As Object
            For Each Item In FrmTEL_Meldung.cmbEinsatz.Items
                If Item.ToString = EinsString Then FrmTEL_Meldung.cmbEinsatz.SelectedItem = Item
            Next
            FrmTEL_Meldung.Tag = Me.Tag
        End If
        ' Current time and date are filled in even when the mission is not in EinsatzColl.
        FrmTEL_Meldung.txtZeit.Text = Now.ToString("HH:mm:ss")
        FrmTEL_Meldung.txtDatum.Text = Now.ToString("dd.MM.yy")
        FrmTEL_Meldung.chkZeitAktuell.Checked = False
        FrmTEL_Meldung.Show()
        FrmTEL_Meldung.BringToFront()
    End Sub

    Private Sub tmrUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
        ''''''''''''''''''''''''''''''''''''
        '' UPDATE-Polling ''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''
        If Me.Tag IsNot Nothing Then
            ' Polling starts only once Me.Tag holds a mission ID. Mission data, units and messages
            ' are each checked separately, so one change reloads only its own part.
            Dim EID As String = Me.Tag.ToString

            'Einsatz
            If CheckTimestamp(EID, edChangedEinsColl, tsUpdateEinsatz) Then
                SetzeEinsatzDaten(EID)
            End If

            'Einheiten
            If CheckTimestamp(EID, edChangedEinhColl, tsUpdateEinheiten) Then
                UpdateEinheiten(EID)
            End If

            'Meldungen
            If CheckTimestamp(EID, edChangedMeldColl, tsUpdateMeldungen) Then
                MeldungenRefresh(EID)
            End If

        End If

    End Sub

#End Region

#Region "Subs für objekte"
    Private Sub tabEinsatzbericht_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabEinsatzbericht.Deselecting
        ' With no Tag on the tab control, switching is always allowed.
        If tabEinsatzbericht.Tag Is Nothing Then
            e.Cancel = False
            Exit Sub
        End If
        ' Switching away is blocked only while Tag is "A".
        If tabEinsatzbericht.Tag.ToString = "A" Then
            ' Nicht weiterschalten wenn kein Ausstichwort eingetragen
            e.Cancel = True
        End If

    End Sub

    Private Sub cmbtxtEnterAsTab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tabEinsatzbericht.KeyDown, cmbOrt.KeyDown, cmbInfo.KeyDown, cmbStichwort.KeyDown, cmbStrasse.KeyDown, chkKostenpfl.KeyDown, txtAlarmschleifen.KeyDown, txtEigentümer.KeyDown, txtEinsatzNr.KeyDown, txtGeschädigter.KeyDown, txtHausnr.KeyDown, txtKennzeichen.KeyDown, txtKostenträger.KeyDown, txtLage.KeyDown, txtMaßnahmen.KeyDown, txtZeitBeginn.KeyDown, txtZeitEnde.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves to the next control in tab order, counting tab stops only, looking into
            ' nested controls and wrapping from the last one to the first.
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    Private Sub cmbStichwort_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStichwort.Leave
        If EinsatzColl.Contains(Me.Tag.ToString) Then
            Dim ED As EDokuClass = EinsatzColl.Item(Me.Tag.ToString)
            ' Nothing happens when the text equals the stored keyword, either alone or in the
            ' combined "text*ID" form.
            If cmbStichwort.Text <> ED.StichwortText And cmbStichwort.Text <> ED.StichwortText & "*" & ED.StichwortID Then
                If cmbStichwort.Text.Contains("*") Then
                    ' The part before the first "*" becomes the text and the part after it the ID,
                    ' so "ABC*12" gives text "ABC" and ID "12". Any further "*" parts are dropped.
                    Dim Stichw() As String = Split(cmbStichwort.Text.Trim, "*")
                    ED.StichwortID = Stichw(1)
                    ED.StichwortText = Stichw(0)
                    ' The record is removed and re-added under the same key. edChangedTELeliste
                    ' flags the change, and update code 15 sends the keyword back in the combined
                    ' form.
                    EinsatzColl.Remove(ED.EID)
                    EinsatzColl.Add(ED, ED.EID)
                    edChangedTELeliste = 1

                    FrmEDoku.SendeUpdate(ED.EID, 15, ED.StichwortText & "*" & ED.StichwortID, "", "")
                Else
                    ' Text without "*" clears the ID and sends only the text.
                    ED.StichwortID = ""
                    ED.StichwortText = cmbStichwort.Text.Trim
                    EinsatzColl.Remove(ED.EID)
                    EinsatzColl.Add(ED, ED.EID)
                    edChangedTELeliste = 1
                    FrmEDoku.SendeUpdate(ED.EID, 15, ED.StichwortText, "", "")
                End If
            End If
        End If
    End Sub

    Private Sub cmbPrio_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPrio.SelectionChangeCommitted
        If EinsatzColl.Contains(Me.Tag.ToString) Then
            Dim ED As EDokuClass = EinsatzColl.Item(Me.Tag.ToString)
            ' Only a priority that differs from the stored one is written and sent.
            If cmbPrio.Text <> ED.TELSubPrio Then
                ED.TELSubPrio = cmbPrio.Text.Trim
                ' Choosing a priority also sets IsTELSubEinsatz to 1. Update code 29 carries "1"
                ' and the priority joined by Delimiter2.
                ED.IsTELSubEinsatz = 1
                EinsatzColl.Remove(ED.EID)
                EinsatzColl.Add(ED, ED.EID)
                edChangedTELeliste = 1
                FrmEDoku.SendeUpdate(ED.EID, 29, "1" & Delimiter2 & ED.TELSubPrio, "", "")
            End If
        End If
    End Sub

    Private Sub cmbOrt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrt.Leave
        If EinsatzColl.Contains(Me.Tag.ToString) Then
            ' An empty place field is refilled from the record, which makes the comparison below
            ' equal and skips the update.
            Dim ED As EDokuClass = EinsatzColl.Item(Me.Tag.ToString)
            ' Ort Strassen aktualisieren. da cmbStrasse auf Leave cmbOrt.text auswertet muss cmbOrt und Strasse angepasst werden
            If cmbOrt.Text.Trim = "" Then cmbOrt.Text = ED.Ort
            If cmbOrt.Text <> ED.Ort Then
                Cursor.Current = Cursors.WaitCursor
                cmbStrasse.Items.Clear()
                ' For a new place the street list is rebuilt from OrteStr, scanning until the
                ' first Nothing and adding each street once.
                For i = LBound(OrteStr) To UBound(OrteStr)
                    If OrteStr(i) Is Nothing Then
                        Exit For
                    End If

                    If OrteStr(i).Ort = cmbOrt.Text Then
                        'Strassen des selektierten Ortes
                        If Not cmbStrasse.Items.Contains(OrteStr(i).Strasse) Then
                            cmbStrasse.Items.Add(OrteStr(i).Strasse)
                        End If
                    End If
                Next
                'ED Ort aktualisieren
                ED.Ort = cmbOrt.Text.Trim
                EinsatzColl.Remove(ED.EID)
                EinsatzColl.Add(ED, ED.EID)
                edChangedTELeliste = 1
                ' Update code 11 sends the new place.
                FrmEDoku.SendeUpdate(ED.EID, 11, ED.Ort, "", "")

                For i = LBound(Orte) To UBound(Orte)
                    If Orte(i) Is Nothing Then
                        Exit For
                    End If

                    ' The match against Orte ignores case through the lowercase OrtLC. The first
                    ' hit corrects the field's spelling and sets the target coordinates with
                    ' precision 0; if no entry matches, the target stays unchanged.
                    If LCase(cmbOrt.Text) = Orte(i).OrtLC Then
                        cmbOrt.Text = Orte(i).Ort
                        EinsatzTempZiel.X = Orte(i).CoordE
                        EinsatzTempZiel.Y = Orte(i).CoordN
                        EinsatzTempZielPrecision = 0
                        ED.ZielN = EinsatzTempZiel.Y
                        ED.ZielE = EinsatzTempZiel.X
                        ED.ZielPrecision = EinsatzTempZielPrecision
                        ' Code 18 sends each coordinate times 1,000,000, rounded to an integer, so
                        ' 49.123456 becomes 49123456, followed by the precision.
                        FrmEDoku.SendeUpdate(ED.EID, 18, CInt(ED.ZielN * 1000000).ToString & Delimiter2 & CInt(ED.ZielE * 1000000) & Delimiter2 & ED.ZielPrecision.ToString, "", "")
                        Exit For
                    End If
                Next
                ' The wait cursor is shown only while a new place is processed.
                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub

    Private Sub cmbStrasse_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStrasse.Enter
        ' The street list is rebuilt on entry only when the place text differs from OrtLast, so
        ' entering again with the same place reuses the list. The scan stops at the first Nothing
        ' in OrteStr.
        If cmbOrt.Text <> OrtLast Then
            cmbStrasse.SuspendLayout()
            cmbStrasse.Items.Clear()
            For i = LBound(OrteStr) To UBound(OrteStr)
                If OrteStr(i) Is Nothing Then
                    Exit For
                End If

                If OrteStr(i).Ort = cmbOrt.Text Then
                    'Strassen des selektierten Ortes
                    If Not cmbStrasse.Items.Contains(OrteStr(i).Strasse) Then
                        cmbStrasse.Items.Add(OrteStr(i).Strasse)
                    End If
                End If
            Next
            cmbStrasse.ResumeLayout()
            OrtLast = cmbOrt.Text
        End If

    End Sub
#End Region

End Class
