' Handles menu and button events of the master TEL form. It opens the order editor for a selected
' operation, brings up or creates an operation window, and prefills the message form for messages
' between TEL and a vehicle. The handlers mostly write into the default instances of other forms
' (FrmEDokuAuftraege, FrmTEL_Meldung, FrmTEL_MDI). They read shared state such as EinsatzColl,
' AuftrColl, EDAkt and mnuFzg.Tag. The file also declares two sequential-layout structures that
' mirror the Win32 ListView column and item records.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the order editor for the single selected list row, whose Tag holds the operation key.
    ''' An existing order from AuftrColl is loaded as it is. Otherwise a new order is prefilled from
    ''' the operation's units, address and text, and the OK button is highlighted.
    ''' </summary>
    Private Sub mniEinsAuftrag_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mniEinsAuftrag.Click
        ' No selection or several selected rows do nothing.
        If lvwEListe.SelectedItems.Count <> 1 Then
            Exit Sub
        End If

        Dim einsID As String = lvwEListe.SelectedItems(0).Tag.ToString
        ' Only keys present in EinsatzColl go on; an unknown key leaves the editor untouched.
        If EinsatzColl.Contains(einsID) Then
            Dim myE As EDokuClass
            myE = EinsatzColl.Item(einsID)

            FrmEDokuAuftraege.Show()
            ' Fields are cleared right after Show so that values from a previously edited order do
            ' not mix with the ones set below.
            FrmEDokuAuftraege.AuftragFelderLoeschen()
            If AuftrColl.Contains(einsID) Then
                FrmEDokuAuftraege.AuftragInBearb = AuftrColl.Item(einsID)
                FrmEDokuAuftraege.AktiviereAuftrag(einsID)
            Else
                FrmEDokuAuftraege.AuftragInBearb = New EDokuAuftragClass
                FrmEDokuAuftraege.AuftragInBearb.AuftrID = einsID
                FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErfasst = DateAndTime.Now
                ' A year of 2006 or earlier is shown as an empty field; the issued time below uses
                ' the same test.
                If FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErfasst.Year > 2006 Then
                    FrmEDokuAuftraege.txtZeitErfasst.Text = FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm")
                Else
                    FrmEDokuAuftraege.txtZeitErfasst.Text = ""
                End If
                'wenn der Auftrag neu ist, dann Einheiten aus dem Einsatz übernehmen
                Dim einheiten As String = ""
                ' The list starts with a comma and each unit adds a trailing one, so every number
                ' is enclosed: units F1 and F2 give ",F1,F2,". The recipient check below can then
                ' match whole numbers only, so F1 does not hit F12.
                Dim einheitenMitDeli As String = ","
                Dim einheitenCnt As Integer = 0
                For i As Integer = LBound(myE.Einheiten) To UBound(myE.Einheiten)
                    If Not myE.Einheiten(i) Is Nothing Then
                        If myE.Einheiten(i) <> "" Then
                            ' Element 0 of each unit record is the number used both for display
                            ' and for matching recipients.
                            Dim fzgNr As String = GetElem(myE.Einheiten(i), 0, Delimiter2)
                            einheitenMitDeli &= fzgNr & ","
                            einheiten &= fzgNr & ", "
                            einheitenCnt += 1
                            'Zeit der Erteilung des Auftrags zur Einmeldzeit des ersten Fahrzeugs auf den Einsatz
                            Dim einmelden As String = GetElem(myE.Einheiten(i), 13, Delimiter2)
                            ' Each unit with a usable time overwrites the issued time, so the last
                            ' such unit in array order decides the value that remains.
                            If einmelden <> "" Then
                                If XDate(einmelden).Year > 2006 Then
                                    FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErteilt = XDate(einmelden)
                                    If FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErteilt.Year > 2006 Then
                                        FrmEDokuAuftraege.txtZeitErteilt.Text = FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm")
                                    Else
                                        FrmEDokuAuftraege.txtZeitErteilt.Text = ""
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' Holds the index of the first checked recipient so the list can scroll to it; -1
                ' means none matched.
                Dim sichtbar As Integer = -1
                For i As Integer = 0 To FrmEDokuAuftraege.clbAuftragEmpf.Items.Count - 1
                    ' Recipient entries are trimmed and wrapped in commas to compare against the
                    ' enclosed list built above.
                    If einheitenMitDeli.Contains("," & FrmEDokuAuftraege.clbAuftragEmpf.Items(i).ToString.Trim & ",") Then
                        FrmEDokuAuftraege.clbAuftragEmpf.SetItemChecked(i, True)
                        If sichtbar < 0 Then sichtbar = i
                    End If
                Next
                If sichtbar >= 0 Then FrmEDokuAuftraege.clbAuftragEmpf.TopIndex = sichtbar
                FrmEDokuAuftraege.AuftragInBearb.AuftragGeber = "TEL"
                FrmEDokuAuftraege.cmbAuftragSender.Text = "TEL"
                ' "F1, F2, " trims to "F1, F2," and then loses the final comma, giving "F1, F2";
                ' with no units the result stays empty.
                einheiten = einheiten.Trim
                If einheiten.EndsWith(",") Then einheiten = Strings.Left(einheiten, einheiten.Length - 1)
                FrmEDokuAuftraege.AuftragInBearb.AuftrEinheiten = einheiten.Trim
                ' The caption counts checked entries, which can be lower than einheitenCnt when a
                ' unit has no matching recipient entry.
                FrmEDokuAuftraege.grpBeauftrEinheiten.Text = "Beauftragte Einheiten (" & FrmEDokuAuftraege.clbAuftragEmpf.CheckedItems.Count.ToString & ")"
                Dim einheitenText As String = ""
                ' Unit numbers appear in the text only with two or more units, e.g.
                ' "Einsatzauftrag (F1, F2): ..." versus "Einsatzauftrag: ..." for one unit.
                If einheitenCnt > 1 Then einheitenText = " (" & einheiten & ")"
                FrmEDokuAuftraege.AuftragInBearb.AuftrText = "Einsatzauftrag" & einheitenText & ": " & myE.StichwortText & " - " & Trim(myE.Ort & ", " & myE.Strasse & " " & myE.Hausnummer)
                ' The operation's free text is appended after a slash only when it is not blank.
                If myE.Text.Trim <> "" Then FrmEDokuAuftraege.AuftragInBearb.AuftrText &= " / " & myE.Text.Trim
                FrmEDokuAuftraege.txtAuftrag.Text = FrmEDokuAuftraege.AuftragInBearb.AuftrText
                FrmEDokuAuftraege.btnOkay.Enabled = True
                FrmEDokuAuftraege.btnOkay.BackColor = Color.Yellow
            End If
            ' Runs for both new and existing orders, enabling editing and recording which key the
            ' editor is bound to.
            FrmEDokuAuftraege.AuftragFelderAktiv(True)
            FrmEDokuAuftraege.AuftragSelected = einsID
            FrmEDokuAuftraege.BringToFront()
            FrmEDokuAuftraege.txtAuftrag.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The menu item's Tag carries the operation key; a missing or blank tag does nothing.
    ''' </summary>
    Private Sub mnuFzgAktiverEinsatz_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuFzgAktiverEinsatz.Click
        If mnuFzgAktiverEinsatz.Tag Is Nothing Then Exit Sub
        If mnuFzgAktiverEinsatz.Tag.ToString.Trim = "" Then Exit Sub
        Dim einsId As String = mnuFzgAktiverEinsatz.Tag.ToString
        Dim found As Boolean = False
        ' -1,-1 marks that no operation window has been seen yet. The first FrmTEL_Einsatz child
        ' found supplies the position and size for a newly opened window.
        Dim location As New Point(-1, -1)
        Dim größe As New Size(920, 440)
        'Prüfe, ob Fenster des Einsatzes schon angezeigt
        For Each FF As Form In FrmTEL_MDI.MdiChildren
            If Not FF.Tag Is Nothing Then
                If FF.Tag.ToString = einsId Then
                    ' A form's ToString includes its type name, which tells operation windows
                    ' apart from other children carrying the same tag.
                    If FF.ToString.Contains("FrmTEL_Einsatz") Then
                        FF.Show()
                        FF.BringToFront()
                        found = True
                    End If
                End If
            End If
            ' This runs for every operation child regardless of key, so the template comes from
            ' whichever one the MDI list yields first.
            If FF.ToString.Contains("FrmTEL_Einsatz") Then
                If location.X = -1 And location.Y = -1 Then
                    location = FF.Location
                    größe = FF.Size
                End If
            End If
        Next
        'wenn Fenster nicht vorhanden, dann prüfen, ob es soweit geöffnet (wenn nicht innerhalb MDI)
        If Not found Then
            ' A window opened outside the MDI is not among its children. This second pass matches
            ' any open form by tag, without the type check.
            For Each F As Form In My.Application.OpenForms
                If Not F.Tag Is Nothing Then
                    If F.Tag.ToString = einsId Then
                        F.Show()
                        F.BringToFront()
                        found = True
                    End If
                End If
            Next
        End If
        'sonst Fenster öffnen
        If Not found Then
            Dim frm As New FrmTEL_Einsatz
            'Falls Control-Taste gedrückt, so wird das Formular nicht ins MDI eingebunden
            If Not My.Computer.Keyboard.CtrlKeyDown Then frm.MdiParent = FrmTEL_MDI
            ' Tag and Name both get the key, which is what the two searches above use to find this
            ' window again.
            frm.Tag = einsId
            frm.Name = einsId
            frm.Show()
            'Neu Einsatzfenster positionieren
            If FrmTEL_MDI.mniUntereinsPosGleich.Checked And Not location.X = -1 And Not location.Y = -1 Then
                frm.Location = location
                frm.Size = größe
            End If
            frm.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Shared by a double-click on the menu and by the edit button; prepares the message form with
    ''' the current time, the current date and the TEL operation selected.
    ''' </summary>
    Private Sub mnuFzgMeldungen_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuFzgMeldungen.DoubleClick, btnMeldungEdit.Click
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal
        FrmTEL_Meldung.cmbEinsatz.SelectedItem = "TEL-Einsatz"
        FrmTEL_Meldung.txtZeit.Text = DateAndTime.Now.ToString("HH:mm:ss")
        FrmTEL_Meldung.txtDatum.Text = DateAndTime.Now.ToString("dd.MM.yy")
        FrmTEL_Meldung.chkZeitAktuell.CheckState = System.Windows.Forms.CheckState.Unchecked
        FrmTEL_Meldung.Show()
        FrmTEL_Meldung.BringToFront()
    End Sub

    ''' <summary>
    ''' Sets the tip text on each hover, on the control that raised the event.
    ''' </summary>
    Private Sub btnEinsatzAnlegen_MouseHover(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnEinsatzAnlegen.MouseHover
        Dim Tip As String = "Einen neuen Untereinsatz anlegen"
        ToolTip1.SetToolTip(CType(eventSender, Control), Tip)
    End Sub

    Private Sub btnEinsatzHinzuf_MouseHover(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnEinsatzHinzuf.MouseHover
        Dim Tip As String = "Einen bestehenden Einsatz zum TEL-Einsatz hinzufügen"
        ToolTip1.SetToolTip(CType(eventSender, Control), Tip)
    End Sub


    ''' <summary>
    ''' Prefills a message from TEL to the vehicle whose identifier is in mnuFzg.Tag; the clicked
    ''' item's text becomes the message type. Five menu items share this handler.
    ''' </summary>
    Private Sub mniFzgMeldungAn_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mniFzgMeldungAn0.Click, mniFzgMeldungAn1.Click, mniFzgMeldungAn2.Click, mniFzgMeldungAn3.Click, mniFzgMeldungAn4.Click
        Try
            If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal
            Dim myItem As ToolStripItem = CType(eventSender, ToolStripMenuItem)
            Dim Meldungstyp As String = myItem.Text
            ' The section field is "0: " followed by the trimmed first element of section 0 of the
            ' current operation.
            Dim Abschnitt As String = "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2).Trim
            Dim Sender As String = "TEL"
            If Not myItem.Text Is Nothing Then
                ' Tags of two characters or fewer are ignored, and no message form opens.
                If mnuFzg.Tag.ToString.Length > 2 Then
                    ' The TEL entry is added if missing so the selection on the next line can find
                    ' it.
                    If Not FrmTEL_Meldung.cmbEinsatz.Items.Contains("TEL-Einsatz") Then FrmTEL_Meldung.cmbEinsatz.Items.Add("TEL-Einsatz")
                    FrmTEL_Meldung.cmbEinsatz.SelectedItem = "TEL-Einsatz"
                    ' The form is shown first, and the fields after this are written on the
                    ' visible form.
                    FrmTEL_Meldung.Show()
                    FrmTEL_Meldung.cmbMeldungSender.Text = Sender
                    FrmTEL_Meldung.cmbMeldungEmpf.Text = mnuFzg.Tag.ToString
                    FrmTEL_Meldung.cmbMeldungAbschnitt.Text = Abschnitt
                    FrmTEL_Meldung.cmbMeldungTyp.Text = myItem.Text.Trim
                    FrmTEL_Meldung.cmbMeldungText.Text = ""
                    FrmTEL_Meldung.txtZeit.Text = DateAndTime.Now.ToString("HH:mm:ss")
                    FrmTEL_Meldung.txtDatum.Text = DateAndTime.Now.ToString("dd.MM.yy")
                    FrmTEL_Meldung.chkZeitAktuell.CheckState = System.Windows.Forms.CheckState.Unchecked
                    FrmTEL_Meldung.BringToFront()
                    FrmTEL_Meldung.cmbMeldungText.Focus()
                    FrmTEL_Meldung.cmbMeldungText.SelectionStart = FrmEDokuMeldungEdit.txtMeldungText.Text.Length
                    FrmTEL_Meldung.cmbMeldungText.SelectionLength = 0
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the handler above with sender and receiver swapped: the vehicle from mnuFzg.Tag
    ''' sends and TEL receives.
    ''' </summary>
    Private Sub mniFzgMeldungVon_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mniFzgMeldungVon0.Click, mniFzgMeldungVon1.Click, mniFzgMeldungVon2.Click, mniFzgMeldungVon3.Click, mniFzgMeldungVon4.Click
        Try
            Dim myItem As ToolStripItem = CType(eventSender, ToolStripMenuItem)
            If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal
            Dim Meldungstyp As String = myItem.Text
            Dim Abschnitt As String = "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2).Trim
            Dim Empf As String = "TEL"
            If Not myItem.Text Is Nothing Then
                If mnuFzg.Tag.ToString.Length > 2 Then
                    If Not FrmTEL_Meldung.cmbEinsatz.Items.Contains("TEL-Einsatz") Then FrmTEL_Meldung.cmbEinsatz.Items.Add("TEL-Einsatz")
                    FrmTEL_Meldung.cmbEinsatz.SelectedItem = "TEL-Einsatz"
                    FrmTEL_Meldung.Show()
                    FrmTEL_Meldung.cmbMeldungEmpf.Text = Empf
                    FrmTEL_Meldung.cmbMeldungSender.Text = mnuFzg.Tag.ToString
                    FrmTEL_Meldung.cmbMeldungAbschnitt.Text = Abschnitt
                    FrmTEL_Meldung.cmbMeldungTyp.Text = myItem.Text.Trim
                    FrmTEL_Meldung.cmbMeldungText.Text = ""
                    FrmTEL_Meldung.txtZeit.Text = DateAndTime.Now.ToString("HH:mm:ss")
                    FrmTEL_Meldung.txtDatum.Text = DateAndTime.Now.ToString("dd.MM.yy")
                    FrmTEL_Meldung.chkZeitAktuell.CheckState = System.Windows.Forms.CheckState.Unchecked
                    FrmTEL_Meldung.BringToFront()
                    FrmTEL_Meldung.cmbMeldungText.Focus()
                    FrmTEL_Meldung.cmbMeldungText.SelectionStart = FrmEDokuMeldungEdit.txtMeldungText.Text.Length
                    FrmTEL_Meldung.cmbMeldungText.SelectionLength = 0
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles hiding of completed operations and keeps the MDI menu check in step with the flag.
    ''' </summary>
    Private Sub btnAbgeschlosseneAusblenden_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnAbgeschlosseneAusblenden.Click
        edTELAbgeschlossseneAusblenden = Not edTELAbgeschlossseneAusblenden
        If edTELAbgeschlossseneAusblenden Then
            FrmTEL_MDI.mniAbgeschlosseneAusblenden.Checked = True
        Else
            FrmTEL_MDI.mniAbgeschlosseneAusblenden.Checked = False
        End If

        ' Flags the list as changed before UpdateTELEinsatzliste is called to rebuild it.
        edChangedTELeliste = 1
        UpdateTELEinsatzliste()

    End Sub

    ''' <summary>
    ''' Managed copy of the Win32 ListView column record. Sequential layout keeps the field order
    ''' identical to the native structure, and mask says which members are valid.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Friend Structure LVCOLUMN
        Friend mask As Integer
        Friend fmt As Integer
        Friend cx As Integer
        ''' <summary>
        ''' Pointer to a native text buffer whose size in characters is given by cchTextMax.
        ''' </summary>
        Friend pszText As IntPtr
        Friend cchTextMax As Integer
        Friend iSubitem As Integer
        Friend iImage As Integer
        Friend iOrder As Integer
    End Structure

    ''' <summary>
    ''' Managed copy of the Win32 ListView item record, under the same layout rule as LVCOLUMN.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Friend Structure LVITEM
        Friend mask As Integer
        Friend iItem As Integer
        Friend subItem As Integer
        Friend state As Integer
        Friend stateMask As Integer
        ''' <summary>
        ''' Marshaled as a platform-dependent character string, matching CharSet.Auto on the
        ''' structure.
        ''' </summary>
        <MarshalAs(UnmanagedType.LPTStr)> _
        Friend lpszText As String
        Friend cchTextMax As Integer
        Friend iImage As Integer
        ''' <summary>
        ''' Application-defined value stored with the item.
        ''' </summary>
        Friend lParam As IntPtr
        Friend iIndent As Integer
    End Structure


End Class
