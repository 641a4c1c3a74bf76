' Keeps a master view of the current incident EDAkt in sync with shared data and lets the user
' jump to incident windows. On Load it fills the image lists, keyword and place combos, status and
' message-type menu captions, and then pulls the incident, its units and the list of other
' incidents into the controls. A timer compares change stamps (edChanged…) against the refresh
' times in the tsUpdate… fields, so each section is rebuilt only when its data changed. Units
' appear in lvwEinheiten, coloured by status, with icons from vehicle data or GetImageKey.
' SelectTELEinsatzlisteNachFzg finds a unit's row in lvwEListe and can show or create the matching
' FrmTEL_Einsatz MDI child.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Windows.Forms.ListView

Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

#Region "Dll"
    ''' <summary>
    ''' Standard Win32 message ids: LVM_GETHEADER returns the header control handle of a list view,
    ''' and HDM_SETIMAGELIST assigns an image list to a header control.
    ''' </summary>
    Friend Const LVM_GETHEADER As UInt32 = &H101F
    Friend Const HDM_SETIMAGELIST As UInt32 = &H1208

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal msg As Int32, ByVal wParam As IntPtr, ByRef lParam As LVITEM) As Int32
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As UInt32, ByVal lParam As UInt32) As IntPtr
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As UInt32, ByVal lParam As IntPtr) As IntPtr
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Friend Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInt32,
            ByVal wParam As UInt32, ByRef lParam As LVCOLUMN) As IntPtr
    End Function
#End Region

#Region "Initialisierung"

    ''' <summary>
    ''' Everything runs inside one Try with an empty Catch, so an exception at any step silently
    ''' skips all later steps, including the menu captions, the data refresh and the list-view
    ''' messages at the end.
    ''' </summary>
    Private Sub FrmTEL_Master_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            iconListEinh.ColorDepth = ColorDepth.Depth24Bit
            iconListEinhSmall.ImageSize = New Size(20, 20)
            ' "FW" and "SAN" are the fallback keys that GetImageKey returns, so both image lists
            ' must hold them before any unit is added.
            iconListEinhSmall.Images.Add("FW", My.Resources.FzgFW)
            iconListEinhSmall.Images.Add("SAN", My.Resources.FzgSAN)

            lvwEinheiten.SmallImageList = iconListEinhSmall			'Icon-Liste füllen

            iconListEinhSmall.ColorDepth = ColorDepth.Depth24Bit
            iconListEinh.ImageSize = New Size(60, 50)
            iconListEinh.Images.Add("FW", My.Resources.FzgFW)
            iconListEinh.Images.Add("SAN", My.Resources.FzgSAN)

            lvwEinheiten.LargeImageList = iconListEinh
            ' The list view's display mode comes from the user setting FrmTELEinhListstyle, which
            ' UpdateMasterEinheiten later checks to choose fonts, text and tile sizes.
            lvwEinheiten.View = My.Settings.FrmTELEinhListstyle

            imglstPrio.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
            imglstPrio.ImageSize = New Size(18, 18)
            ' TouchMode 1 and 2 enlarge the priority icons and the small unit icons; any other
            ' value keeps 18x18 and 20x20.
            If TouchMode = 1 Then imglstPrio.ImageSize = New Size(25, 25)
            If TouchMode = 2 Then imglstPrio.ImageSize = New Size(35, 35)
            If TouchMode = 1 Then iconListEinhSmall.ImageSize = New Size(25, 25)
            If TouchMode = 2 Then iconListEinhSmall.ImageSize = New Size(35, 35)
            ' The images are appended in the array order of TELTZimg, so their positions in
            ' imglstPrio follow that array.
            For i As Integer = LBound(TELTZimg) To UBound(TELTZimg)
                imglstPrio.Images.Add(TELTZimg(i))
            Next
            lvwEListe.SmallImageList = imglstPrio

            EinsatzStichworteLaden()
            OrteLaden()

            'Status in Menues eintragen
            mniFzgStatus1.Text = StatusKlartext(1)
            mniFzgStatus2.Text = StatusKlartext(2)
            mniFzgStatus3.Text = StatusKlartext(3)
            mniFzgStatus4.Text = StatusKlartext(4)
            mniFzgStatus6.Text = StatusKlartext(6)
            mniFzgStatus7.Text = StatusKlartext(7)
            mniFzgStatus8.Text = StatusKlartext(8)
            mniFzgStatus11.Text = StatusKlartext(11)
            mniFzgStatus12.Text = StatusKlartext(12)

            mnuFzgStatus1.Text = StatusKlartext(1)
            mnuFzgStatus2.Text = StatusKlartext(2)
            mnuFzgStatus3.Text = StatusKlartext(3)
            mnuFzgStatus4.Text = StatusKlartext(4)
            mnuFzgDisponiert.Text = StatusKlartext(11)
            mnuFzgUebermittelt.Text = StatusKlartext(12)

            ' Message types are configured as a semicolon list, and up to five entries fill the
            ' An/Von menu pairs 0 to 4. For example "Lage;Info;Befehl" has UBound 2, so pairs 0 to
            ' 2 are shown and 3 and 4 are hidden. Entries after the fifth are ignored. A value
            ' without ";", even a single name, falls back to the three defaults below.
            If edVorgabenMeldungsTyp.Contains(";") Then
                Dim str() As String = Split(edVorgabenMeldungsTyp, ";")
                mniFzgMeldungAn0.Text = str(0)
                mniFzgMeldungAn0.Visible = True
                mniFzgMeldungVon0.Text = str(0)
                mniFzgMeldungVon0.Visible = True
                If UBound(str) > 0 Then
                    mniFzgMeldungAn1.Text = str(1)
                    mniFzgMeldungAn1.Visible = True
                    mniFzgMeldungVon1.Text = str(1)
                    mniFzgMeldungVon1.Visible = True
                Else
                    mniFzgMeldungAn1.Visible = False
                    mniFzgMeldungVon1.Visible = False
                End If
                If UBound(str) > 1 Then
                    mniFzgMeldungAn2.Text = str(2)
                    mniFzgMeldungAn2.Visible = True
                    mniFzgMeldungVon2.Text = str(2)
                    mniFzgMeldungVon2.Visible = True
                Else
                    mniFzgMeldungAn2.Visible = False
                    mniFzgMeldungVon2.Visible = False
                End If
                If UBound(str) > 2 Then
                    mniFzgMeldungAn3.Text = str(3)
                    mniFzgMeldungAn3.Visible = True
                    mniFzgMeldungVon3.Text = str(3)
                    mniFzgMeldungVon3.Visible = True
                Else
                    mniFzgMeldungAn3.Visible = False
                    mniFzgMeldungVon3.Visible = False
                End If
                If UBound(str) > 3 Then
                    mniFzgMeldungAn4.Text = str(4)
                    mniFzgMeldungAn4.Visible = True
                    mniFzgMeldungVon4.Text = str(4)
                    mniFzgMeldungVon4.Visible = True
                Else
                    mniFzgMeldungAn4.Visible = False
                    mniFzgMeldungVon4.Visible = False
                End If
            Else
                mniFzgMeldungAn0.Text = "Lage"
                mniFzgMeldungAn0.Visible = True
                mniFzgMeldungAn1.Text = "Info"
                mniFzgMeldungAn1.Visible = True
                mniFzgMeldungAn2.Text = "Auftrag"
                mniFzgMeldungAn2.Visible = True
                mniFzgMeldungAn3.Visible = False
                mniFzgMeldungAn4.Visible = False
                mniFzgMeldungVon0.Text = "Lage"
                mniFzgMeldungVon0.Visible = True
                mniFzgMeldungVon1.Text = "Info"
                mniFzgMeldungVon1.Visible = True
                mniFzgMeldungVon2.Text = "Auftrag"
                mniFzgMeldungVon2.Visible = True
                mniFzgMeldungVon3.Visible = False
                mniFzgMeldungVon4.Visible = False
            End If
            'EDAkt initialisieren
            UpdateMasterEinsatz()
            UpdateMasterEinheiten()
            UpdateEinsatzliste()

            'Einsatzliste initial rendern
            edChangedTELeliste = 1
            UpdateTELEinsatzliste()
            edChangedTELeliste += 1

            ' Last, as these Windows list-view messages fail where user32 is missing.
            'Vollselektion erlauben
            SendMessage(lvwEListe.Handle, &H1036UI, 2UI, 2UI)
            ' The inner call fetches the header handle of lvwEListe, and the outer call hands
            ' imglstPrio to that header so column headers can draw the same icons as the rows.
            SendMessage(SendMessage(lvwEListe.Handle, LVM_GETHEADER, 0UI, 0UI), HDM_SETIMAGELIST, 0UI, imglstPrio.Handle)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads keywords from EinsatzStichworte.txt in the working directory using the system's
    ''' default ANSI encoding. The combo is cleared only when the file exists, so without it the
    ''' existing items stay. A read error ends loading silently after the lines read so far.
    ''' </summary>
    Private Sub EinsatzStichworteLaden()
        Dim r As IO.StreamReader
        Dim rLine As String = ""
        Try
            If My.Computer.FileSystem.FileExists("EinsatzStichworte.txt") Then
                cmbStichwort.Items.Clear()
                r = New IO.StreamReader("EinsatzStichworte.txt", System.Text.Encoding.Default)
                While r.EndOfStream = False
                    rLine = r.ReadLine
                    ' A line is skipped only when it is longer than 8 characters and also contains
                    ' Delimiter; short lines, empty lines and lines without Delimiter are all
                    ' added. Both conditions are evaluated because And does not short-circuit.
                    If Not (rLine.Length > 8 And rLine.Contains(Delimiter.ToString)) Then
                        cmbStichwort.Items.Add(rLine)
                    End If
                End While
                r.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds each distinct place name from Orte once and skips null entries. The combo is never
    ''' cleared, so a repeated call only adds names not yet present.
    ''' </summary>
    Private Sub OrteLaden()
        Dim Ort As OrtClass
        Try
            For Each Ort In Orte
                If Ort IsNot Nothing Then
                    If cmbOrt.Items.Contains(Ort.Ort) = False Then
                        cmbOrt.Items.Add(Ort.Ort)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Nothing refreshes unless an incident is active. Each section is rebuilt when its change
    ''' marker is newer than its last refresh stamp, and each Update method writes a new stamp. A
    ''' unit change also re-renders the TEL list, which may render again in the same tick if
    ''' edChangedTELeliste is positive.
    ''' </summary>
    Private Sub tmrUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick

        If EDAkt.Aktiv > 0 Then
            If edChangedEliste > tsUpdateEliste Then
                UpdateEinsatzliste()
            End If
            If CheckTimestamp(EDAkt.EID, edChangedEinsColl, tsUpdateEinsatz) Then
                UpdateMasterEinsatz()
            End If
            If CheckTimestamp(EDAkt.EID, edChangedEinhColl, tsUpdateEinheiten) Then
                UpdateMasterEinheiten()
                UpdateTELEinsatzliste()
            End If
            If edChangedTELeliste > 0 Then
                UpdateTELEinsatzliste()
            End If
            If CheckTimestamp(EDAkt.EID, edChangedMeldColl, tsUpdateMeldungen) Then
                UpdateMeldungen()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each field is written only when its text differs from the incident value, and the window
    ''' title is composed from keyword, place and an optional street. For example "B2", "Nord",
    ''' "Hauptstr" gives "TEL-Einsatz B2 Nord, Hauptstr", and a blank street gives "TEL-Einsatz B2
    ''' Nord".
    ''' </summary>
    Public Sub UpdateMasterEinsatz()
        If EDAkt.Aktiv > 0 Then
            If cmbStichwort.Text <> EDAkt.StichwortText Then cmbStichwort.Text = EDAkt.StichwortText
            If cmbOrt.Text <> EDAkt.Ort Then cmbOrt.Text = EDAkt.Ort
            If cmbStrasse.Text <> EDAkt.Strasse Then cmbStrasse.Text = EDAkt.Strasse
            If txtHausnr.Text <> EDAkt.Hausnummer Then txtHausnr.Text = EDAkt.Hausnummer
            If cmbInfo.Text <> EDAkt.Text Then cmbInfo.Text = EDAkt.Text
            Me.Text = "TEL-Einsatz " & EDAkt.StichwortText & " " & EDAkt.Ort
            If EDAkt.Strasse.Trim <> "" Then Me.Text &= ", " & EDAkt.Strasse
            ' IsTELEinsatz 0 unchecks the box and 5 or more checks it; values from 1 to 4 and
            ' negative values leave its current state unchanged.
            If EDAkt.IsTELEinsatz = 0 Then
                chkTelEinsatz.Checked = False
            End If
            If EDAkt.IsTELEinsatz >= 5 Then
                chkTelEinsatz.Checked = True
            End If
            tsUpdateEinsatz = Now
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the unit list from scratch on every call. Each entry in EDAkt.Einheiten is a
    ''' Delimiter2 record: field 0 is the call name, 1 the strength, 3 the key into FMScoll and 4 an
    ''' extra text. Records with fewer than six fields, or with a field 3 shorter than three
    ''' characters, are not shown.
    ''' </summary>
    Public Sub UpdateMasterEinheiten()
        Dim i As Integer
        Dim str() As String
        Dim li As ListViewItem
        Dim EQ As FahrzeugClass
        Dim tooltext As String
        Dim TS As EDokuTimestampClass
        Dim Status As Integer
        Dim stattext As String

        ' The size is reset first because the per-item branch below may shrink it to 30x25 for
        ' tile view.
        iconListEinh.ImageSize = New Size(60, 50)
        If EDAkt.IsTELEinsatz > -10 And EDAkt.Aktiv > 0 Then
            lvwEinheiten.Items.Clear()
            For i = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(i) IsNot Nothing Then
                    If EDAkt.Einheiten(i).Trim <> "" Then
                        str = EDAkt.Einheiten(i).Split(Delimiter2)
                        If UBound(str) > 4 Then 'Nicht addieren, wenn die Einheit keinen Rufnamen hat
                            If str(3).Length >= 3 Then
                                li = New ListViewItem(str(0))
                                If FMScoll.Contains(str(3)) Then
                                    EQ = FMScoll(str(3))
                                    ' A vehicle-specific icon is loaded through FzgTZBitmap only
                                    ' the first time its key appears, and into both lists, so
                                    ' either view mode finds it. Without a vehicle entry or icon
                                    ' name, the FW/SAN fallback is used.
                                    If EQ.IconTZfile.Trim <> "" Then
                                        li.ImageKey = EQ.IconTZfile
                                        If iconListEinh.Images.ContainsKey(EQ.IconTZfile) = False Then
                                            iconListEinh.Images.Add(EQ.IconTZfile, FzgTZBitmap(EQ.IconTZfile))
                                        End If
                                        If iconListEinhSmall.Images.ContainsKey(EQ.IconTZfile) = False Then
                                            iconListEinhSmall.Images.Add(EQ.IconTZfile, FzgTZBitmap(EQ.IconTZfile))
                                        End If
                                    Else
                                        li.ImageKey = GetImageKey(str(0), str(3))
                                    End If
                                Else
                                    li.ImageKey = GetImageKey(str(0), str(3))
                                End If
                                li.Tag = str(0)
                                li.Name = str(0)
                                ' Other code that reads these subitems by index depends on this
                                ' order: image key, call name, field 3, field 4, strength,
                                ' incident id.
                                li.SubItems.Add(li.ImageKey)    'Subitems reagieren nicht ideal
                                li.SubItems.Add(str(0))
                                li.SubItems.Add(str(3))
                                li.SubItems.Add(str(4))
                                li.SubItems.Add(str(1))
                                li.SubItems.Add(EDAkt.EID)

                                'Tooltip mit Stärke und letztem Status
                                tooltext = ""
                                If str(1).Trim <> "" Then tooltext &= "Stärke " & str(1).Trim & vbCrLf
                                If str(4).Trim <> "" Then tooltext &= str(4).Trim & vbCrLf
                                TS = Me.StatusAktuellTS(EDAkt.Einheiten(i))
                                ' The last status is appended only when StatusAktuellTS returns a
                                ' non-empty EID, formatted as hour, minute and date.
                                If TS.EID <> "" Then tooltext &= TS.EID & " (" & TS.TS.ToString("HH:mm dd.MM.yy") & ")" & vbCrLf
                                li.ToolTipText = tooltext

                                'Hintergrund einfärben
                                Status = StatusAktuell(EDAkt.Einheiten(i))
                                li.BackColor = Statusfarbe(Status)
                                ' CInt widens the first term so the sum is an Integer; adding
                                ' three Byte values of up to 255 could otherwise overflow. Dark
                                ' colours switch to white text, e.g. (0,0,128) sums to 128, while
                                ' (255,255,0) keeps the default colour.
                                If (CInt(Statusfarbe(Status).R) + Statusfarbe(Status).G + Statusfarbe(Status).B) < 200 Then
                                    li.ForeColor = Color.White
                                End If
                                ' Only the small icon, list and tile views get touch fonts and a
                                ' status suffix: 1 to 9 become " [n]", 11 " [D]", 12 " [Ü]", and
                                ' 10 or above 12 get none. Status 3 gives "name / vehicle [3]",
                                ' and a status of 0 or less keeps the bare call name.
                                If lvwEinheiten.View = View.SmallIcon Or lvwEinheiten.View = View.List Or lvwEinheiten.View = View.Tile Then
                                    If TouchMode = 1 Then li.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
                                    If TouchMode >= 2 Then li.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)

                                    stattext = ""
                                    If Status > 0 And Status < 10 Then
                                        stattext = " [" & Status.ToString & "]"
                                    End If
                                    If Status = 11 Then stattext = " [D]"
                                    If Status = 12 Then stattext = " [Ü]"
                                    If Status > 0 Then
                                        li.Text = str(0) & " / " & FzgName(str(3)) & stattext
                                    End If
                                    ' Compact tiles are used only in tile view without touch mode;
                                    ' every other case uses the 60x50 icons with 440x54 tiles.
                                    If lvwEinheiten.View = View.Tile And TouchMode = 0 Then
                                        iconListEinh.ImageSize = New Size(30, 25)
                                        lvwEinheiten.TileSize = New Size(380, 29)
                                    Else
                                        iconListEinh.ImageSize = New Size(60, 50)
                                        lvwEinheiten.TileSize = New Size(440, 54)
                                    End If
                                End If
                                lvwEinheiten.Items.Add(li)
                            End If
                        End If
                    End If
                End If
            Next
            tsUpdateEinheiten = Now
        End If
    End Sub

    ''' <summary>
    ''' Returns "SAN" when the call name starts with one of the listed prefixes or the key starts
    ''' with "D" or "9", and otherwise "FW". For example ("RD 1", "4711") gives "SAN" and ("Florian
    ''' 1", "1234") gives "FW". The prefix tests are case-sensitive.
    ''' </summary>
    Public Function GetImageKey(Rufname As String, FMS As String) As String
        Dim strings As String = "FW"

        If Rufname.StartsWith("DRK") Or Rufname.StartsWith("RD") Or Rufname.StartsWith("MHD") Or Rufname.StartsWith("ASB") Or Rufname.StartsWith("JUH") Then
            strings = "SAN"
        End If
        If FMS.StartsWith("D") Or FMS.StartsWith("9") Then
            strings = "SAN"
        End If

        Return strings
    End Function

    ''' <summary>
    ''' Rebuilds the menu for linking other incidents to the current one. It lists incidents other
    ''' than EDAkt that began less than 7 days ago and are not yet in EDAkt.TELeinsaetze, so one
    ''' begun 6.9 days ago still appears. Each item carries its EID in Tag for mniEinsatzAdd_Click.
    ''' </summary>
    Public Sub UpdateEinsatzliste()
        Dim i As Integer
        Dim mni As ToolStripMenuItem

        'Einsätze der letzten 7 Tage anzeigen
        mnuEinsatzAdd.Items.Clear()
        For i = LBound(EListe) To UBound(EListe)
            If EListe(i) IsNot Nothing Then
                If EDAkt.EID <> EListe(i).EID Then
                    If Now.Subtract(EListe(i).ZeitBeginn).TotalDays < 7 AndAlso EDAkt.TELeinsaetze.Contains(EListe(i).EID) = False Then
                        mni = New ToolStripMenuItem
                        mni.Text = EListe(i).StichwortText & ": " & EListe(i).Ort & ", " & EListe(i).Strasse & " " & EListe(i).Hausnummer & "(" & EListe(i).ZeitBeginn.ToString("dd.MM.yy HH:mm") & ")"
                        mni.Tag = EListe(i).EID
                        AddHandler mni.Click, AddressOf mniEinsatzAdd_Click
                        mnuEinsatzAdd.Items.Add(mni)
                    End If
                End If
            End If
        Next
        tsUpdateEliste = Now
    End Sub

#End Region

    ''' <summary>
    ''' Selects the first row of lvwEListe whose eighth subitem contains the call name, then stops.
    ''' Matching is by substring, so a name that is part of a longer one matches that row too. With
    ''' ZeigeEinsatz and a row Tag it brings the incident window with that Tag to the front, or
    ''' opens a new one.
    ''' </summary>
    Public Sub SelectTELEinsatzlisteNachFzg(ByVal Rufname As String, Optional ByVal ZeigeEinsatz As Boolean = False)
        Dim i As Integer
        Dim AL As Form
        Dim test As Boolean
        Dim TagString As String
        Dim X As Form

        If lvwEListe.Items.Count > 0 Then
            Dim OrigLocation As New Point(-1, -1)
            Dim OrigSize As New Size(920, 440)
            For i = 0 To lvwEListe.Items.Count - 1
                ' Each row must have at least eight subitems for this index to exist.
                If lvwEListe.Items(i).SubItems(7).Text.Contains(Rufname) Then
                    lvwEListe.SelectedItems.Clear()
                    lvwEListe.Items(i).Selected = True
                    lvwEListe.Focus()
                    If ZeigeEinsatz = True And lvwEListe.Items(i).Tag IsNot Nothing Then
                        test = False
                        TagString = lvwEListe.Items(i).Tag.ToString
                        For Each X In FrmTEL_MDI.MdiChildren
                            If X.Tag IsNot Nothing Then
                                If X.Tag.ToString = TagString Then
                                    If X.ToString.Contains("FrmTEL_Einsatz") Then
                                        X.Show()
                                        X.BringToFront()
                                        test = True
                                    End If
                                End If
                            End If
                            ' The first FrmTEL_Einsatz child found, whatever its Tag, supplies the
                            ' location and size that a new window can copy.
                            If X.ToString.Contains("FrmTEL_Einsatz") Then
                                'Position bestimmen
                                If OrigLocation.X = -1 And OrigLocation.Y = -1 Then
                                    OrigLocation = X.Location
                                    OrigSize = X.Size
                                End If
                            End If
                        Next
                        ' If no MDI child matched, any open form with the same Tag is accepted,
                        ' whatever its type.
                        If test = False Then
                            For Each AL In My.Application.OpenForms
                                If AL.Tag IsNot Nothing Then
                                    If AL.Tag.ToString = TagString Then
                                        AL.Show()
                                        AL.BringToFront()
                                        test = True
                                    End If
                                End If
                            Next
                        End If
                        ' The new window gets the row Tag as both Tag and Name so later searches
                        ' find it. It copies the recorded position only when mniUntereinsPosGleich
                        ' is checked and an incident child existed, otherwise it keeps its own
                        ' placement.
                        If test = False Then
                            Dim NeuAlarm As New FrmTEL_Einsatz()
                            NeuAlarm.MdiParent = FrmTEL_MDI
                            NeuAlarm.Tag = TagString
                            NeuAlarm.Name = TagString
                            NeuAlarm.Show()
                            If FrmTEL_MDI.mniUntereinsPosGleich.Checked = True And OrigLocation.X <> -1 And OrigLocation.Y <> -1 Then
                                NeuAlarm.Location = OrigLocation
                                NeuAlarm.Size = OrigSize
                            End If
                            NeuAlarm.BringToFront()
                        End If
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
