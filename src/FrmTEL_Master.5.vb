' Handles edits and context menus on the master telephone-dispatch form. The street, house-number
' and info leave handlers copy a changed value into the current incident record EDAkt. They append
' a field code to EDUpdatesZuSenden and call FrmEDoku.SendeUpdate with the same number, and a
' street change also looks up coordinates in OrteStr. The unit menu mnuFzg and the incident-list
' menu mnuEliste rebuild their submenus in their Opening handlers from EDAkt, EinsatzColl, Fzg and
' edToDrawColl, tagging each dynamic item with an incident EID. The click handlers pair that EID
' with the unit name in mnuFzg.Tag and pass both to SetzeEinhStatus, so mnuFzg.Tag must be set
' before the menu opens.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.ComponentModel.ByteConverter
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.ComponentModel

Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An emptied street box is reverted to the stored street, so clearing the field never clears
    ''' EDAkt.Strasse. Only a real change goes on to the update and lookup below.
    ''' </summary>
    Private Sub cmbStrasse_Leave(sender As Object, e As System.EventArgs) Handles cmbStrasse.Leave
        If cmbStrasse.Text.Trim = "" Then cmbStrasse.Text = EDAkt.Strasse
        If Not cmbStrasse.Text = EDAkt.Strasse Then
            ' The text goes through DelimX before it is stored and before it is compared in the
            ' OrteStr lookup.
            cmbStrasse.Text = DelimX(cmbStrasse.Text)
            Cursor.Current = Cursors.WaitCursor
            'letzte Straßen-Eingabe aktualisieren
            EDAkt.Strasse = cmbStrasse.Text.Trim
            ' Field code 12 is the street: it goes into the pending-update list and is sent at
            ' once. The house number uses 13, the info text 14 and the coordinates 18.
            EDUpdatesZuSenden &= "#12#"
            FrmEDoku.SendeUpdate(12)
            '-------------------------------------- Straße in Liste suchen, falls gefunden, zugehöriges Objekt verknüpfen
            Try
                ' Set to 1 by any match in the loop; it decides below whether EDAkt receives new
                ' coordinates.
                Dim Gefunden As Integer = 0
                ' The scan stops at the first Nothing entry, so OrteStr is treated as filled from
                ' the start with unused slots only at the end.
                For i1 As Integer = LBound(OrteStr) To UBound(OrteStr)
                    If OrteStr(i1) Is Nothing Then
                        Exit For
                    End If
                    ' The place must match cmbOrt exactly, while the street is compared
                    ' case-insensitively. On a match the box takes the list's spelling, so
                    ' "hauptstrasse" becomes "Hauptstrasse" if that is how the entry is stored.
                    If cmbOrt.Text = OrteStr(i1).Ort And LCase(cmbStrasse.Text) = LCase(OrteStr(i1).Strasse) Then
                        cmbStrasse.Text = OrteStr(i1).Strasse
                        EinsatzTempZiel.X = OrteStr(i1).CoordE
                        EinsatzTempZiel.Y = OrteStr(i1).CoordN
                        ' Precision 1 marks coordinates taken from a street-list match.
                        EinsatzTempZielPrecision = 1
                        Gefunden = 1
                        ' The loop ends at the first match whose Info is empty. A match with
                        ' non-empty Info keeps scanning, so a later matching entry overwrites the
                        ' coordinates, and the last match reached wins.
                        If OrteStr(i1).Info = "" Then
                            Exit For
                        End If
                    End If
                Next
                ' Only a found street changes the target; otherwise EDAkt keeps its previous
                ' coordinates. Y is north and X is east, and code 18 sends them.
                If Gefunden = 1 Then
                    EDAkt.ZielN = EinsatzTempZiel.Y
                    EDAkt.ZielE = EinsatzTempZiel.X
                    EDAkt.ZielPrecision = EinsatzTempZielPrecision
                    FrmEDoku.SendeUpdate(18)
                End If
            Catch ex As Exception
            End Try
            Cursor.Current = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Unlike the street, an empty house number is accepted and stored. The comparison uses the raw
    ''' text, so a value that differs only by spaces still triggers an update.
    ''' </summary>
    Private Sub txtHausnr_Leave(sender As Object, e As System.EventArgs) Handles txtHausnr.Leave
        If txtHausnr.Text <> EDAkt.Hausnummer Then
            txtHausnr.Text = DelimX(txtHausnr.Text)
            'letzte Hausnummer-Eingabe aktualisieren
            EDAkt.Hausnummer = txtHausnr.Text.Trim
            EDUpdatesZuSenden &= "#13#"
            FrmEDoku.SendeUpdate(13)
        End If
    End Sub

    ''' <summary>
    ''' The info text is only trimmed; it does not go through DelimX like the street and house
    ''' number.
    ''' </summary>
    Private Sub cmbInfo_Leave(sender As Object, e As System.EventArgs) Handles cmbInfo.Leave
        If cmbInfo.Text <> EDAkt.Text Then
            'letzte Text-Eingabe aktualisieren
            EDAkt.Text = cmbInfo.Text.Trim
            EDUpdatesZuSenden &= "#14#"
            FrmEDoku.SendeUpdate(14)
        End If
    End Sub

    ''' <summary>
    ''' With exactly one unit selected, its item Name is used as the unit key and its record is
    ''' opened for editing. With none or several selected, the units form opens with its side panel
    ''' expanded instead.
    ''' </summary>
    Private Sub btnEinheiten_Click(sender As Object, e As System.EventArgs) Handles btnEinheiten.Click

        If lvwEinheiten.SelectedItems.Count = 1 Then
            EinheitenBearbeitenShow(lvwEinheiten.SelectedItems.Item(0).Name)

        Else
            FrmEDokuEinheiten.Show()
            ' Row 1 is set to 70 and Panel2 expanded, with the collapse button showing ">>" to
            ' match the open panel.
            FrmEDokuEinheiten.tlpEinheiten.RowStyles(1).Height = 70
            FrmEDokuEinheiten.SplEinheiten.Panel2Collapsed = False
            FrmEDokuEinheiten.btnPanelCollapse.Text = ">>"
            FrmEDokuEinheiten.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' Finds the unit record in EDAkt.Einheiten whose first field equals FzgSelected and fills
    ''' FrmEDokuEinheiten from it. Fields split on Delimiter2 are: 0 name, 1 strength, 2 section, 3
    ''' FMS, 4 info, 5 km, 6-9 times S3, S4, S1, S2, and 10-13 times S7, S8, Zu, Ue.
    ''' </summary>
    Private Sub EinheitenBearbeitenShow(ByVal FzgSelected As String)
        Dim Summe As String = "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2).Trim

        ' An empty unit name opens nothing.
        If FzgSelected = "" Then
            Exit Sub
        End If

        'In ED akt suchen
        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(i) Is Nothing Then
                Continue For
            End If

            If Not EDAkt.Einheiten(i).Trim = "" Then
                'Zeile auftrennen und untereinander addieren
                Dim aP() As String = EDAkt.Einheiten(i).Split(Delimiter2)
                ' UBound above 4 guarantees index 5, which is the highest read before the time
                ' checks. UBound above 8 covers indices 6-9 and above 12 covers 10-13. A 10-field
                ' record (UBound 9) therefore fills the first four time boxes and leaves the last
                ' four untouched.
                If UBound(aP) > 4 Then
                    ' The loop does not stop at a match, so if several records share the name,
                    ' each refills the form and the last one wins.
                    If aP(0) = FzgSelected Then
                        Dim Abschn As String = aP(2)
                        '----------------------gefunden-oder leer-------------------------------------
                        FrmEDokuEinheiten.Show()
                        FrmEDokuEinheiten.cmbRufname.Text = aP(0)
                        FrmEDokuEinheiten.cmbAbschnitt.Text = aP(2)
                        FrmEDokuEinheiten.txtStaerke.Text = aP(1)
                        FrmEDokuEinheiten.txtFMS.Text = aP(3)
                        FrmEDokuEinheiten.txtInfo.Text = aP(4)
                        FrmEDokuEinheiten.txtKm.Text = aP(5)
                        If UBound(aP) > 8 Then
                            FrmEDokuEinheiten.mtxtS3Zeit.Text = XDateStr(aP(6), "HH:mm")
                            FrmEDokuEinheiten.mtxtS4Zeit.Text = XDateStr(aP(7), "HH:mm")
                            FrmEDokuEinheiten.mtxtS1Zeit.Text = XDateStr(aP(8), "HH:mm")
                            FrmEDokuEinheiten.mtxtS2Zeit.Text = XDateStr(aP(9), "HH:mm")
                        End If
                        If UBound(aP) > 12 Then
                            FrmEDokuEinheiten.mtxtS7Zeit.Text = XDateStr(aP(10), "HH:mm")
                            FrmEDokuEinheiten.mtxtS8Zeit.Text = XDateStr(aP(11), "HH:mm")
                            FrmEDokuEinheiten.mtxtZuZeit.Text = XDateStr(aP(12), "HH:mm")
                            FrmEDokuEinheiten.mtxtUeZeit.Text = XDateStr(aP(13), "HH:mm")

                        End If
                        FrmEDokuEinheiten.tlpEinheiten.RowStyles(1).Height = 70
                        FrmEDokuEinheiten.BringToFront()
                        ' The form opens in an unchanged state: OK is greyed and disabled, and
                        ' focus starts in the strength box.
                        FrmEDokuEinheiten.btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
                        FrmEDokuEinheiten.btnOK.Enabled = False
                        FrmEDokuEinheiten.txtStaerke.Focus()

                    End If
                End If

            End If
        Next
    End Sub

    Private Sub btnEinsatzAnlegen_Click(sender As Object, e As System.EventArgs) Handles btnEinsatzAnlegen.Click

        ' The instance name is a 14-digit timestamp followed by EigeneID. Two clicks within the
        ' same second therefore produce the same Name and Tag.
        Dim NameInstanz As String = Now.ToString("yyyyMMddHHmmss") & EigeneID
        Dim TelEinsatzInst As FrmTEL_Einsatz
        ' (-1,-1) means no existing incident window was found yet; 920x440 is the size used when
        ' none is copied.
        Dim PosGleich As New Point(-1, -1)
        Dim GroesseGleich As New Size(920, 440)

        If FrmTEL_MDI.mniUntereinsPosGleich.Checked Then
            For Each child As Form In FrmTEL_MDI.MdiChildren
                ' Children are recognised by their ToString containing the class name. The first
                ' one found supplies both position and size.
                If child.ToString.Contains("FrmTEL_Einsatz") Then
                    If PosGleich.X = -1 And PosGleich.Y = -1 Then
                        PosGleich = child.Location
                        GroesseGleich = child.Size
                    End If
                End If
            Next
        End If
        TelEinsatzInst = New FrmTEL_Einsatz
        TelEinsatzInst.MdiParent = FrmTEL_MDI
        TelEinsatzInst.Tag = NameInstanz
        TelEinsatzInst.Name = NameInstanz
        TelEinsatzInst.btnAbbrechen.Enabled = True
        TelEinsatzInst.btnAbbrechen.Visible = True
        TelEinsatzInst.btnAnlegen.Enabled = True
        TelEinsatzInst.btnAnlegen.Visible = True
        TelEinsatzInst.btnDruck.Visible = False
        TelEinsatzInst.tabEinsatzbericht.Enabled = True
        ' The report tab control is tagged "A" and opens on its fourth tab (index 3).
        TelEinsatzInst.tabEinsatzbericht.Tag = "A"
        TelEinsatzInst.tabEinsatzbericht.SelectedIndex = 3
        ' The unit groups stay disabled and the situation group is hidden and moved off-screen to
        ' -500 while the incident is being created.
        TelEinsatzInst.grpEinhDispo.Enabled = False
        TelEinsatzInst.grpEinhEins.Enabled = False
        TelEinsatzInst.grpLage.Visible = False
        TelEinsatzInst.grpLage.Top = -500
        TelEinsatzInst.btnLageZeigen.Enabled = False
        TelEinsatzInst.txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
        TelEinsatzInst.Show()
        ' The copied position and size are applied only after Show, and only when an existing
        ' window was found with the option still checked.
        If FrmTEL_MDI.mniUntereinsPosGleich.Checked And Not PosGleich.X = -1 And Not PosGleich.Y = -1 Then
            TelEinsatzInst.Location = PosGleich
            TelEinsatzInst.Size = GroesseGleich
        End If
        TelEinsatzInst.btnAbbrechen.Text = "Abbrechen"
        TelEinsatzInst.BringToFront()
    End Sub

    ''' <summary>
    ''' Opening is cancelled when no unit is selected or when mnuFzg.Tag, which carries the unit
    ''' name, is missing or "-".
    ''' </summary>
    Private Sub mnuFzg_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuFzg.Opening
        If lvwEinheiten.SelectedItems.Count = 0 Then
            mnuFzg.Close()
            e.Cancel = True
            Exit Sub
        End If
        If mnuFzg.Tag Is Nothing Then
            mnuFzg.Close()
            e.Cancel = True
            Exit Sub
        ElseIf mnuFzg.Tag.ToString = "-" Then
            mnuFzg.Close()
            e.Cancel = True
            Exit Sub
        End If

        Dim FzgName As String = mnuFzg.Tag.ToString
        ' StatusAktuell gives the unit's current status number in EDAkt. The matching top-level
        ' status item among 1, 2, 3, 4, 11, 12, 7, 8 and 6 is checked, and every other one is
        ' enabled and unchecked.
        Dim StatusAkt As Integer = StatusAktuell(EDAkt, FzgName)

        mnuFzgBearbeiten.Text = FzgName & " bearbeiten"
        mnuFzgBearbeiten.Tag = FzgName

        '--------------------------vorauswahl setzen------------
        If StatusAkt = 1 Then
            mniFzgStatus1.Checked = True
        Else
            mniFzgStatus1.Enabled = True
            mniFzgStatus1.Checked = False
        End If
        If StatusAkt = 2 Then
            mniFzgStatus2.Checked = True
        Else
            mniFzgStatus2.Enabled = True
            mniFzgStatus2.Checked = False
        End If
        If StatusAkt = 3 Then
            mniFzgStatus3.Checked = True
        Else
            mniFzgStatus3.Enabled = True
            mniFzgStatus3.Checked = False
        End If
        If StatusAkt = 4 Then
            mniFzgStatus4.Checked = True
        Else
            mniFzgStatus4.Enabled = True
            mniFzgStatus4.Checked = False
        End If
        If StatusAkt = 11 Then
            mniFzgStatus11.Checked = True
        Else
            mniFzgStatus11.Enabled = True
            mniFzgStatus11.Checked = False
        End If
        If StatusAkt = 12 Then
            mniFzgStatus12.Checked = True
        Else
            mniFzgStatus12.Enabled = True
            mniFzgStatus12.Checked = False
        End If
        If StatusAkt = 7 Then
            mniFzgStatus7.Checked = True
        Else
            mniFzgStatus7.Enabled = True
            mniFzgStatus7.Checked = False
        End If
        If StatusAkt = 8 Then
            mniFzgStatus8.Checked = True
        Else
            mniFzgStatus8.Enabled = True
            mniFzgStatus8.Checked = False
        End If
        If StatusAkt = 6 Then
            mniFzgStatus6.Checked = True
        Else
            mniFzgStatus6.Enabled = True
            mniFzgStatus6.Checked = False
        End If

        '-------------------zu-disponierende elemente auflisten
        If EDAkt.Aktiv > 0 Then
            If EDAkt.IsTELEinsatz >= 5 Then
                With mnuFzgDisponiert
                    .DropDownItems.Clear()
                End With
                With mnuFzgUebermittelt
                    .DropDownItems.Clear()
                End With
                With mnuFzgStatus1
                    .DropDownItems.Clear()
                End With
                With mnuFzgStatus2
                    .DropDownItems.Clear()
                End With
                With mnuFzgStatus3
                    .DropDownItems.Clear()
                End With
                With mnuFzgStatus4
                    .DropDownItems.Clear()
                End With
                With mnuFzgMeldungen
                    .DropDownItems.Clear()
                End With
                With mnuFzgAktiverEinsatz
                    .DropDownItems.Clear()
                    .Visible = False
                End With
                ' TELeinsaetze is a ";"-separated list of incident keys. The loop stops one before
                ' the last piece, so "A;B;" lists A and B and drops the empty tail. A list without
                ' any ";" shows nothing.
                Dim Summe As String = EDAkt.TELeinsaetze
                If Summe.Contains(";") Then
                    Dim Auflisten As String() = Split(Summe, ";")
                    For i As Integer = LBound(Auflisten) To UBound(Auflisten) - 1
                        'Name und Stichwort ermitteln    
                        If EinsatzColl.Contains(Auflisten(i)) Then
                            Dim ED_One As EDokuClass = EinsatzColl.Item(Auflisten(i))
                            ' The label reads "Nr-Keyword: Place, Street HouseNo"; an empty
                            ' incident number drops the dash.
                            Dim idText As String = ED_One.EinsatzNr.Trim
                            If Not idText = "" Then idText &= "-"
                            Dim ListText As String = idText & ED_One.StichwortText & ": " & ED_One.Ort & ", " & ED_One.Strasse & " " & ED_One.Hausnummer
                            ' Six items share the same label, one per target status, and each is
                            ' tagged with the incident EID. Their click handlers combine that tag
                            ' with the unit name in mnuFzg.Tag.
                            Dim tsmiDisponiert As New ToolStripMenuItem(ListText, Nothing, AddressOf mniFzgDisponiert_Click)
                            Dim tsmiUebermittelt As New ToolStripMenuItem(ListText, Nothing, AddressOf mniFzgUebermittelt_Click)
                            Dim tsmiStatus3 As New ToolStripMenuItem(ListText, Nothing, AddressOf mniFzgStatus3_Click)
                            Dim tsmiStatus4 As New ToolStripMenuItem(ListText, Nothing, AddressOf mniFzgStatus4_Click)
                            Dim tsmiStatus1 As New ToolStripMenuItem(ListText, Nothing, AddressOf mniFzgStatus1_Click)
                            Dim tsmiStatus2 As New ToolStripMenuItem(ListText, Nothing, AddressOf mniFzgStatus2_Click)
                            tsmiDisponiert.Tag = ED_One.EID
                            tsmiUebermittelt.Tag = ED_One.EID
                            tsmiStatus3.Tag = ED_One.EID
                            tsmiStatus4.Tag = ED_One.EID
                            tsmiStatus1.Tag = ED_One.EID
                            tsmiStatus2.Tag = ED_One.EID

                            ' StatusAkt is reused here for the unit's status in this incident. The
                            ' item for that status is checked and disabled so it cannot be chosen
                            ' again.
                            StatusAkt = StatusAktuell(ED_One, FzgName)
                            If StatusAkt = 11 Then
                                tsmiDisponiert.Checked = True
                                tsmiDisponiert.Enabled = False
                            End If
                            If StatusAkt = 12 Then
                                tsmiUebermittelt.Checked = True
                                tsmiUebermittelt.Enabled = False
                            End If
                            If StatusAkt = 1 Then
                                tsmiStatus1.Checked = True
                                tsmiStatus1.Enabled = False
                            End If
                            If StatusAkt = 2 Then
                                tsmiStatus2.Checked = True
                                tsmiStatus2.Enabled = False
                            End If


                            If StatusAkt = 3 Then
                                tsmiStatus3.Checked = True
                                tsmiStatus3.Enabled = False
                            End If
                            If StatusAkt = 4 Then
                                tsmiStatus4.Checked = True
                                tsmiStatus4.Enabled = False
                            End If

                            ' When the unit is at status 3 or 4 in an incident, the
                            ' active-incident menu appears in yellow. If several incidents
                            ' qualify, its Tag and tooltip come from the last one, and the entries
                            ' of each are appended.
                            If StatusAkt = 3 Or StatusAkt = 4 Then
                                With mnuFzgAktiverEinsatz
                                    '------------------untermenü auch disponiert als übermittelt- undobachtet-stauts
                                    .Tag = ED_One.EID
                                    .BackColor = Color.Yellow
                                    .Visible = True
                                    .ToolTipText = ListText
                                End With ' mnuFzgAktiverEinsatz
                                Dim tsmiAktiv As New ToolStripMenuItem(ListText, Nothing, AddressOf mnuFzgAktiverEinsatz_Click)
                                ' The entries show the recorded status-3 and status-4 times as
                                ' "HH:mm dd.MM. - text". At status 3 the status-4 entry is turned
                                ' into the yellow next-step arrow. At status 4 that entry is
                                ' disabled and the status-1 arrow is highlighted instead, while
                                ' the status-3 entry is always disabled.
                                Dim TSStatus As Date = StatusEinheitTS(ED_One.EID, FzgName, 3)
                                Dim tsmiBesetzt As New ToolStripMenuItem(TSStatus.ToString("HH:mm dd.MM.") & " - " & StatusKlartext(3), Nothing, AddressOf mniFzgStatus3_Click)
                                TSStatus = StatusEinheitTS(ED_One.EID, FzgName, 4)
                                Dim tsmiAnfahrt As New ToolStripMenuItem(TSStatus.ToString("HH:mm dd.MM.") & " - " & StatusKlartext(4), Nothing, AddressOf mniFzgStatus4_Click)
                                If StatusAkt = 3 Then
                                    tsmiAnfahrt.Text = ">>>>>>>>  " & StatusKlartext(4)
                                    tsmiAnfahrt.BackColor = Color.Yellow
                                End If
                                Dim tsmiWeiter1 As New ToolStripMenuItem(">>>>>>>>  " & StatusKlartext(1), Nothing, AddressOf mniFzgStatus1_Click)
                                Dim tsmiWeiter2 As New ToolStripMenuItem(">>>>>>>>  " & StatusKlartext(2), Nothing, AddressOf mniFzgStatus2_Click)
                                tsmiAktiv.Tag = ED_One.EID
                                tsmiBesetzt.Tag = ED_One.EID
                                tsmiAnfahrt.Tag = ED_One.EID
                                tsmiWeiter1.Tag = ED_One.EID
                                tsmiWeiter2.Tag = ED_One.EID
                                tsmiBesetzt.Enabled = False
                                If StatusAkt = 4 Then
                                    tsmiAnfahrt.Enabled = False
                                    tsmiWeiter1.BackColor = Color.Yellow
                                End If
                                With mnuFzgAktiverEinsatz
                                    .DropDownItems.Add(tsmiAktiv)
                                    .DropDownItems.Add(tsmiBesetzt)
                                    .DropDownItems.Add(tsmiAnfahrt)
                                    .DropDownItems.Add(tsmiWeiter1)
                                    .DropDownItems.Add(tsmiWeiter2)
                                End With 'mnuFzgAktiverEinsatz
                            End If

                            ' An incident counts as closed once ZeitEnde is later than ZeitBeginn,
                            ' so an end time equal to the start still counts as open. Closed
                            ' incidents are left out of the six submenus only while
                            ' edTELAbgeschlossseneAusblenden is set.
                            If edTELAbgeschlossseneAusblenden = False Or ED_One.ZeitEnde <= ED_One.ZeitBeginn Then
                                mnuFzgDisponiert.DropDownItems.Add(tsmiDisponiert)
                                mnuFzgUebermittelt.DropDownItems.Add(tsmiUebermittelt)
                                mnuFzgStatus1.DropDownItems.Add(tsmiStatus1)
                                mnuFzgStatus2.DropDownItems.Add(tsmiStatus2)
                                mnuFzgStatus3.DropDownItems.Add(tsmiStatus3)
                                mnuFzgStatus4.DropDownItems.Add(tsmiStatus4)
                            End If
                        End If
                    Next
                End If
                '----------------------------------------------------------------------
                ' Zeilen-Array aufbauen
                '----------------------------------------------------------------------
                Dim Meldung1 As String = ""
                Dim CntM As Integer = 0
                ' Messages are walked from the highest index down to the lowest.
                For J As Integer = UBound(EDAkt.Meldungen) To LBound(EDAkt.Meldungen) Step -1
                    If EDAkt.Meldungen(J) Is Nothing Then
                        Continue For
                    End If

                    If Not EDAkt.Meldungen(J).Trim = "" Then
                        'Zeile auftrennen und untereinander addieren
                        Dim aP() As String = EDAkt.Meldungen(J).Split(Delimiter2)
                        ' A usable line needs at least 7 fields and a first field that does not
                        ' start with "-". Field 0 is the time, 2 is shown next, 4 and 5 are the
                        ' from and to parties, and 6 is the text.
                        If UBound(aP) > 5 AndAlso aP(0).StartsWith("-") = False Then
                            Try
                                ' Only lines naming the unit as field 4 or 5 are counted, and
                                ' counting stops at 17. Items are added while the count is below
                                ' 16, so 20 matching lines give 15 items followed by "(...)". A
                                ' field 0 that CDate cannot parse throws before counting, so that
                                ' line is simply skipped.
                                If (CntM < 17 And (FzgName = aP(4) Or FzgName = aP(5))) Then
                                    Dim MDate As Date = CDate(aP(0))
                                    Meldung1 = MDate.ToString("HH:mm dd.MM.") & "  " & aP(2) & " " & aP(4) & ">>" & aP(5) & ": " & aP(6)
                                    CntM += 1
                                    If CntM < 16 Then
                                        With mnuFzgMeldungen
                                            Dim tsmi As New ToolStripMenuItem(Meldung1)
                                            tsmi.Enabled = False
                                            .DropDownItems.Add(tsmi)
                                        End With
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
                If CntM > 15 Then
                    Dim tsmi As New ToolStripMenuItem("(...)")
                    tsmi.Enabled = False
                    mnuFzgMeldungen.DropDownItems.Add(tsmi)
                End If

                mniFzgKarteGPS.Enabled = False
                ' The GPS map entry is enabled when a vehicle whose Name or Funkrufname equals the
                ' unit has a non-zero X and a positive Y.
                For i As Integer = LBound(Fzg) To UBound(Fzg)
                    If Not Fzg(i) Is Nothing Then
                        If ((Fzg(i).Name = FzgName Or Fzg(i).Funkrufname = FzgName) AndAlso Not Fzg(i).Position.X = 0.0) And Fzg(i).Position.Y > 0.0 Then
                            mniFzgKarteGPS.Enabled = True
                            mniFzgKarteGPS.Tag = FzgName
                        End If
                    End If
                Next

                mniFzgKarteLage.Enabled = False
                ' The drawing match uses a substring on Bemerkung, so a note mentioning "HLF10"
                ' also enables the entry for unit "HLF1".
                For Each Obj As edObjektClass In edToDrawColl
                    If Obj.NameKurz = FzgName Or Obj.Bemerkung.Contains(FzgName) Then
                        mniFzgKarteLage.Enabled = True
                        mniFzgKarteLage.Tag = FzgName
                    End If
                Next
                ' The map parent menu is enabled when either map entry is usable.
                If mniFzgKarteGPS.Enabled Or mniFzgKarteLage.Enabled Then
                    mnuFzgKarte.Enabled = True
                Else
                    mnuFzgKarte.Enabled = False
                End If

            End If 'IsTELEinsatz
        End If 'KeineAktiverEinsatz

    End Sub

    ''' <summary>
    ''' Cancelled under the same conditions as the unit menu; here mnuEliste.Tag holds an
    ''' EinsatzColl key.
    ''' </summary>
    Private Sub mnuEliste_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuEliste.Opening
        If lvwEListe.SelectedItems.Count = 0 Then
            mnuEliste.Close()
            e.Cancel = True
            Exit Sub
        End If
        If mnuEliste.Tag Is Nothing Then
            mnuEliste.Close()
            e.Cancel = True
            Exit Sub
        ElseIf mnuEliste.Tag.ToString = "-" Then
            mnuEliste.Close()
            e.Cancel = True
            Exit Sub
        End If
        Dim einsatz As String = mnuEliste.Tag.ToString

        If EDAkt.Aktiv > 0 Then
            If EDAkt.IsTELEinsatz >= 5 Then

                With mnuEinsMeldungen
                    .DropDownItems.Clear()
                End With
                If EinsatzColl.Contains(einsatz) Then
                    Dim ED_One As EDokuClass = EinsatzColl.Item(einsatz)
                    ' The map entry needs both coordinates to be non-zero; otherwise it is
                    ' disabled and its tag cleared.
                    If Not ED_One.ZielN = 0 And Not ED_One.ZielE = 0 Then
                        mniEinsKarte.Enabled = True
                        mniEinsKarte.Tag = einsatz
                    Else
                        mniEinsKarte.Enabled = False
                        mniEinsKarte.Tag = ""
                    End If

                    Dim Meldung As String = ""
                    Dim CntM As Integer = 0
                    For J As Integer = UBound(ED_One.Meldungen) To LBound(ED_One.Meldungen) Step -1
                        If ED_One.Meldungen(J) Is Nothing Then
                            Continue For
                        End If

                        If Not ED_One.Meldungen(J).Trim = "" Then
                            'Zeile auftrennen und untereinander addieren
                            Dim aP() As String = ED_One.Meldungen(J).Split(Delimiter2)
                            If UBound(aP) > 5 AndAlso aP(0).StartsWith("-") = False Then
                                Try
                                    ' This uses the same 15-item limit and "(...)" marker as the
                                    ' unit menu, but lists every message without a unit filter.
                                    ' The fonts are sized in pixels.
                                    If (CntM < 17) Then
                                        Dim MDate As Date = CDate(aP(0))
                                        Meldung = MDate.ToString("HH:mm dd.MM.") & "  " & aP(2) & " " & aP(4) & ">>" & aP(5) & ": " & aP(6)
                                        CntM += 1
                                        If CntM < 16 Then
                                            With mnuEinsMeldungen
                                                Dim tsmi As New ToolStripMenuItem(Meldung)
                                                tsmi.Enabled = False
                                                tsmi.Font = New System.Drawing.Font("Segoe UI", 11.25!, FontStyle.Regular, GraphicsUnit.Pixel)
                                                .DropDownItems.Add(tsmi)
                                            End With
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                        End If

                    Next
                    ' The messages submenu is disabled when no line could be listed.
                    If CntM = 0 Then
                        mnuEinsMeldungen.Enabled = False
                    Else
                        mnuEinsMeldungen.Enabled = True
                    End If
                    If CntM > 15 Then
                        Dim tsmi As New ToolStripMenuItem("(...)")
                        tsmi.Enabled = False
                        tsmi.Font = New System.Drawing.Font("Segoe UI", 9.75!, FontStyle.Regular, GraphicsUnit.Pixel)
                        mnuEinsMeldungen.DropDownItems.Add(tsmi)
                    End If
                End If
            End If
        End If 'IsTel...

    End Sub


    ''' <summary>
    ''' mni.Tag holds the incident EID and mnuFzg.Tag the unit name. A name shorter than two
    ''' characters, such as "-", is ignored. Status 11 and 12 are set only through SetzeEinhStatus.
    ''' </summary>
    Private Sub mniFzgDisponiert_Click(sender As Object, e As EventArgs)
        Dim mni As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If mni.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag.ToString.Length > 1 Then
            SetzeEinhStatus(mni.Tag.ToString, mnuFzg.Tag.ToString, 11)
        End If
    End Sub
    Private Sub mniFzgUebermittelt_Click(sender As Object, e As EventArgs)
        Dim mni As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If mni.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag.ToString.Length > 1 Then
            SetzeEinhStatus(mni.Tag.ToString, mnuFzg.Tag.ToString, 12)
        End If
    End Sub
    ''' <summary>
    ''' Statuses 1, 2 and 3 are passed to SetzeEinhStatus for the tagged incident and also to
    ''' SetzeEinhStatusEDakt for the unit.
    ''' </summary>
    Private Sub mniFzgStatus1_Click(sender As Object, e As EventArgs)
        Dim mni As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If mni.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag.ToString.Length > 1 Then
            SetzeEinhStatus(mni.Tag.ToString, mnuFzg.Tag.ToString, 1)
            SetzeEinhStatusEDakt(mnuFzg.Tag.ToString, 1)
        End If
    End Sub
    Private Sub mniFzgStatus2_Click(sender As Object, e As EventArgs)
        Dim mni As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If mni.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag.ToString.Length > 1 Then
            SetzeEinhStatus(mni.Tag.ToString, mnuFzg.Tag.ToString, 2)
            SetzeEinhStatusEDakt(mnuFzg.Tag.ToString, 2)
        End If
    End Sub
    ''' <summary>
    ''' This handler also serves the status-3 entries of the active-incident submenu, which carry
    ''' the same EID tag.
    ''' </summary>
    Private Sub mniFzgStatus3_Click(sender As Object, e As EventArgs)
        Dim mni As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If mni.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag Is Nothing Then Exit Sub
        If mnuFzg.Tag.ToString.Length > 1 Then
            SetzeEinhStatus(mni.Tag.ToString, mnuFzg.Tag.ToString, 3)
            SetzeEinhStatusEDakt(mnuFzg.Tag.ToString, 3)
        End If
    End Sub

End Class
