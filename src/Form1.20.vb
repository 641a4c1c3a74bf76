' Saves the map view as an image file, saves and loads drawn map objects as semicolon-separated
' text, and handles the map's context menu. Drawn objects live in two keyed collections that must
' stay in step: edToDrawColl holds the object data and eObjColl holds one PictureBox per object,
' both keyed by the object id. Loading, rescaling and the show-drawings toggle all recompute each
' icon's size and centre it on its projected coordinate. SetzeKontextMenuKarte recomputes which
' menu entries are enabled, visible or checked from the current map, incident and drawing state,
' so it is called after state changes.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports System.Threading
Imports MITARO.ModGlobals

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Karte als Bild speichern
    Private Sub SaveScreen()

        ' The current centre is taken before the layout changes so the map can be put back on the
        ' same geographic point once the panels collapse and again after they return.
        CenterPos = GetCenterLatLon()

        'Datenbereich
        Dim Tlp1Row0Tmp As Single = tlp1.RowStyles(0).Height
        'Fahrzeugleiste
        Dim Tlp1Row2Tmp As Single = tlp1.RowStyles(2).Height
        'Message Funktionsliste
        Dim Tlp1Col2Tmp As Single = tlp1.ColumnStyles(2).Width

        'Datenbereich ausblenden damit die Karte ganz sichbar ist
        tlp1.RowStyles(0).Height = 0
        'Fahrzeugleiste ausblenden
        tlp1.RowStyles(2).Height = 0
        'Message Funktionsliste
        tlp1.ColumnStyles(2).Width = 0
        ' Refresh forces the layout change, and the waits with DoEvents let pending resize and
        ' paint messages run, so the capture shows the redrawn, enlarged map rather than the old
        ' layout.
        tlp1.Refresh()
        SetCenterLatLon(CenterPos.Y, CenterPos.X)
        Sleep(50)
        My.Application.DoEvents()
        Thread.Sleep(50)
        My.Application.DoEvents()

        ' The capture is taken while the data area, the vehicle bar and the message column are
        ' collapsed, so the saved image shows only the map at full size.
        GetFormImage()

        'Datenbereich wieder einblenden
        tlp1.RowStyles(0).Height = Tlp1Row0Tmp
        'Fahrzeugleiste wieder einblenden
        tlp1.RowStyles(2).Height = Tlp1Row2Tmp
        'Message Funktionsliste wieder einblenden
        tlp1.ColumnStyles(2).Width = Tlp1Col2Tmp

        ' Restoring the panels shrinks the map area again, so it is recentred a second time on the
        ' stored point.
        SetCenterLatLon(CenterPos.Y, CenterPos.X)

        Dim MySaveDialog As New SaveFileDialog
        Dim EinsDate As DateTime = Now
        ' With an active incident whose end time is later than its start, the file name uses the
        ' end time; otherwise it uses the current time. An end time of 14:05 gives a name ending
        ' in _1405.
        If EDAkt.Aktiv > 0 And Date.Compare(EDAkt.ZeitEnde, EDAkt.ZeitBeginn) > 0 Then
            EinsDate = EDAkt.ZeitEnde
        End If
        MySaveDialog.FileName = "Einsatzkarte_" + EinsDate.ToString("yyyyMMdd_HHmm")
        MySaveDialog.Filter = "JPEG Bilder (*.jpg)|*.jpg|PNG Bilder (*.png)|*.png"
        ' FilterIndex is 1-based, so 2 preselects the PNG entry.
        MySaveDialog.FilterIndex = 2
        MySaveDialog.RestoreDirectory = True
        MySaveDialog.OverwritePrompt = True
        If MySaveDialog.ShowDialog() = DialogResult.OK Then

            Dim myformat As ImageFormat = ImageFormat.Png
            ' PNG is the default. The JPEG test runs last, so whenever both a PNG and a JPEG
            ' condition hold, the image is saved as JPEG.
            If (MySaveDialog.FileName.ToLower.Contains(".png") Or MySaveDialog.FilterIndex = 2) Then myformat = ImageFormat.Png
            If (MySaveDialog.FileName.ToLower.Contains(".jpg") Or MySaveDialog.FilterIndex = 1) Then myformat = ImageFormat.Jpeg

            formImage.Save(MySaveDialog.FileName, myformat)
            ' The chosen path is kept in MapLastSaveFile for other parts of the form.
            MapLastSaveFile = MySaveDialog.FileName
        End If
    End Sub

    Private Sub SaveLagekarteObjekte()
        Dim MySaveDialog As New SaveFileDialog
        Dim EinsDate As DateTime = Now
        MySaveDialog.FileName = "Lagekarte_" + EinsDate.ToString("yyyyMMdd_HHmm")
        MySaveDialog.Filter = "MITARO Lagekarte (*.elk)|*.elk"
        MySaveDialog.FilterIndex = 1
        MySaveDialog.RestoreDirectory = True
        MySaveDialog.OverwritePrompt = True
        If MySaveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Try
                ' Encoding.Default is also used by the reader in LoadLagekarteObjekte; both sides
                ' must use the same encoding or umlauts in names and remarks change on a round
                ' trip.
                Dim SW As StreamWriter = New StreamWriter(MySaveDialog.FileName, False, System.Text.Encoding.Default)
                ' Writes one line per object with 15 fields in a fixed order (id, north, east,
                ' icon, scale, rotation, short name, remark, URL, type, section, count, extra,
                ' arrow north, arrow east). The loader reads them by position.
                For Each ZObjekt As edObjektClass In edToDrawColl
                    Dim temp As String = ZObjekt.id & ";"
                    ' Coordinates are written with eight decimals in en-US format so the decimal
                    ' separator is always a period, which is what Val expects when the file is
                    ' read back.
                    temp += ZObjekt.coordN.ToString("0.00000000", New System.Globalization.CultureInfo("en-US")) & ";"
                    temp += ZObjekt.coordE.ToString("0.00000000", New System.Globalization.CultureInfo("en-US")) & ";"
                    ' The icon directory is stripped so the file stores a relative icon name. The
                    ' loader adds IconDir back on.
                    temp += ZObjekt.IconFile.Replace(IconDir, "") & ";"
                    temp += ZObjekt.Skalierung.ToString() & ";"
                    temp += ZObjekt.Drehung.ToString() & ";"
                    ' In the free-text fields, semicolons are turned into colons so Split on load
                    ' still finds each field at its expected index.
                    temp += ZObjekt.NameKurz.Replace(";", ":") & ";"
                    temp += ZObjekt.Bemerkung.Replace(";", ":") & ";"
                    temp += ZObjekt.URL.Replace(";", ":") & ";"
                    temp += ZObjekt.Typ & ";"
                    temp += ZObjekt.Abschnitt.ToString() & ";"
                    temp += ZObjekt.Anzahl.ToString() & ";"
                    temp += ZObjekt.Zusatz.Replace(";", ":") & ";"
                    temp += ZObjekt.PfeilCoordN.ToString("0.00000000", New System.Globalization.CultureInfo("en-US")) & ";"
                    ' The last field has no trailing separator, so Split on a full line gives 15
                    ' parts and UBound returns 14.
                    temp += ZObjekt.PfeilCoordE.ToString("0.00000000", New System.Globalization.CultureInfo("en-US"))
                    SW.WriteLine(temp)
                Next
                SW.Close()
                SW.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LoadLagekarteObjekte()
        ' Loading is only offered while EDAkt.Aktiv is not 1, which matches the enabling of the
        ' load menu item in SetzeKontextMenuKarte.
        If EDAkt.Aktiv <> 1 Then
            Dim MyLoadDialog As New OpenFileDialog
            MyLoadDialog.Filter = "Lagekarte (*.elk)|*.elk"
            MyLoadDialog.FilterIndex = 1
            MyLoadDialog.RestoreDirectory = True
            MyLoadDialog.Multiselect = False
            If MyLoadDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Try
                    ' Before reading, every existing marker box is disposed and both collections
                    ' and the temporary drawing state are reset, so a load replaces the current
                    ' drawing instead of adding to it.
                    For Each pb As PictureBox In eObjColl
                        pb.Visible = False
                        pb.Dispose()
                    Next
                    For Each dc As edObjektClass In edToDrawColl
                    Next
                    edToDrawColl.Clear()
                    eObjColl.Clear()
                    edTempImageFile = ""
                    edTempObj = ""
                    edTempImageRotate = 0
                    edTempImageScale = 100
                    edTELImageRotate = 0
                    edTELImageScale = 100

                    Dim line As String = ""
                    'if Datei da
                    If My.Computer.FileSystem.FileExists(MyLoadDialog.FileName) Then
                        Dim SR As StreamReader = New StreamReader(MyLoadDialog.FileName, System.Text.Encoding.Default)
                        While Not SR.EndOfStream
                            line = SR.ReadLine
                            'für jede Zeile
                            If line.Length > 12 And line.Contains(";") Then
                                Dim Str() As String
                                Str = Split(line, ";")
                                ' A line needs at least nine fields (UBound of 8 or more) and a
                                ' non-empty icon name; other lines are ignored.
                                If UBound(Str) > 7 AndAlso Str(3).Trim <> "" Then 'nur aufnehmen wenn Icon nicht leer
                                    Dim NewObj As edObjektClass
                                    ' Both collections were just cleared, so this branch only runs
                                    ' when the same id appears twice in the file. The later line
                                    ' then overwrites the earlier object, which is taken out and
                                    ' added again below.
                                    If edToDrawColl.Contains(Str(0)) Then
                                        NewObj = CType(edToDrawColl(Str(0)), edObjektClass)
                                        edToDrawColl.Remove(Str(0))
                                    Else
                                        NewObj = New edObjektClass
                                    End If

                                    NewObj.id = Str(0)
                                    ' Val reads the leading number with a period as the decimal
                                    ' point and gives 0 for text that does not start with a
                                    ' number.
                                    NewObj.coordN = Val(Str(1))
                                    NewObj.coordE = Val(Str(2))
                                    NewObj.Skalierung = Val(Str(4))
                                    NewObj.Drehung = Val(Str(5))
                                    NewObj.IconFile = IconDir & Str(3)
                                    ' The icon size is the object's own scale times the
                                    ' zoom-dependent factor times the global factor, all in
                                    ' percent. Scale 100, a zoom factor of 80 and a global factor
                                    ' of 125 give 100*80/100*125/100 = 100.
                                    NewObj.IconImg = ImageScale(NewObj.IconFile,
                                                        CInt(NewObj.Skalierung * IconZoomScale(Zoom) / 100 * IconGlobalScale / 100),
                                                        NewObj.Drehung)
                                    NewObj.NameKurz = Str(6)
                                    NewObj.Bemerkung = Str(7)
                                    If UBound(Str) > 7 Then NewObj.URL = Str(8)
                                    ' Shorter lines carry no type, section, count or extra text,
                                    ' so these fields are only read when at least 13 fields are
                                    ' present. The arrow point needs all 15 fields.
                                    If UBound(Str) > 11 Then
                                        NewObj.Typ = Str(9)
                                        NewObj.Abschnitt = Val(Str(10))
                                        NewObj.Anzahl = Val(Str(11))
                                        NewObj.Zusatz = Str(12)
                                    End If
                                    If UBound(Str) > 13 Then
                                        NewObj.PfeilCoordN = Val(Str(13))
                                        NewObj.PfeilCoordE = Val(Str(14))
                                    End If
                                    edToDrawColl.Add(NewObj, NewObj.id)
                                    ' eObjColl was emptied at the start, so an existing box is
                                    ' only found for an id repeated within the file. It is reused
                                    ' without attaching its handlers again.
                                    If eObjColl.Contains(NewObj.id) Then
                                        Dim pb As PictureBox = CType(eObjColl(NewObj.id), PictureBox)
                                        If NewObj.IconImg IsNot Nothing Then
                                            pb.BackColor = Color.Transparent
                                            pb.Parent = PictureBox1
                                            pb.Width = NewObj.IconImg.Width
                                            pb.Height = NewObj.IconImg.Height
                                            pb.Image = NewObj.IconImg
                                            pb.Visible = True
                                            pb.Tag = NewObj.id
                                            pb.ContextMenuStrip = mnuEdObjekt
                                            ' The arrow-delete menu item is shared by all objects,
                                            ' so after loading, its visibility reflects the last
                                            ' object with an icon.
                                            If NewObj.PfeilCoordN <> 0 Then
                                                mniEdObjektPfeilLoesch.Visible = True
                                            Else
                                                mniEdObjektPfeilLoesch.Visible = False
                                            End If
                                            ' The box is centred on the projected coordinate by
                                            ' subtracting half the icon size. A 40x30 icon at
                                            ' projected point (500,300) gets Left 480 and Top 285.
                                            Dim L As Integer = GetXYfromLatLong(NewObj.coordN, NewObj.coordE).X
                                            L = L - CInt(NewObj.IconImg.Width / 2)
                                            Dim T As Integer = GetXYfromLatLong(NewObj.coordN, NewObj.coordE).Y
                                            T = T - CInt(NewObj.IconImg.Height / 2)
                                            pb.Left = L
                                            pb.Top = T
                                        End If
                                    Else
                                        Dim pb As New PictureBox
                                        ' If the icon could not be produced, no box is created,
                                        ' but the object stays in edToDrawColl and is still
                                        ' written out by a later save.
                                        If NewObj.IconImg IsNot Nothing Then
                                            pb.BackColor = Color.Transparent
                                            pb.Parent = PictureBox1
                                            pb.Width = NewObj.IconImg.Width
                                            pb.Height = NewObj.IconImg.Height
                                            pb.Image = NewObj.IconImg
                                            pb.Visible = True
                                            pb.Tag = NewObj.id
                                            pb.ContextMenuStrip = mnuEdObjekt
                                            If NewObj.PfeilCoordN <> 0 Then
                                                mniEdObjektPfeilLoesch.Visible = True
                                            Else
                                                mniEdObjektPfeilLoesch.Visible = False
                                            End If
                                            Dim L As Integer = GetXYfromLatLong(NewObj.coordN, NewObj.coordE).X
                                            L = L - CInt(NewObj.IconImg.Width / 2)
                                            Dim T As Integer = GetXYfromLatLong(NewObj.coordN, NewObj.coordE).Y
                                            T = T - CInt(NewObj.IconImg.Height / 2)
                                            pb.Left = L
                                            pb.Top = T
                                            ' The mouse handlers use the box's Tag, which holds
                                            ' the object id, to find the object in edToDrawColl.
                                            AddHandler pb.MouseDoubleClick, AddressOf eObjMouseDblClick
                                            AddHandler pb.MouseHover, AddressOf eObjMouseHover
                                            AddHandler pb.MouseDown, AddressOf eObjMouseDown
                                            AddHandler pb.MouseMove, AddressOf eObjMouseMove
                                            AddHandler pb.MouseUp, AddressOf eObjMouseUp
                                            ' The box is stored under the same key as the object
                                            ' so the two collections can be matched by id.
                                            eObjColl.Add(pb, NewObj.id)
                                        End If
                                    End If
                                End If
                            End If
                        End While
                        SR.Close()
                        ' Checking the show-drawings item raises its CheckedChanged handler if it
                        ' was unchecked, which places and shows the boxes within the loaded tile
                        ' area.
                        mniKC_ZeichenZeigen.Checked = True
                        SetzeKontextMenuKarte()
                        PbRefresh()
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes every icon image after Zoom or IconGlobalScale changes, using the same size
    ''' formula as the loader. Each box with a matching id is then resized and recentred on its
    ''' coordinate.
    ''' </summary>
    Public Sub IconZoomScaleAdjust()
        Try
            For Each ind As edObjektClass In edToDrawColl
                ind.IconImg = ImageScale(ind.IconFile,
                                                            CInt(ind.Skalierung * IconZoomScale(Zoom) / 100 * IconGlobalScale / 100),
                                                            ind.Drehung)
                If eObjColl.Contains(ind.ID) Then
                    Dim pb As PictureBox = CType(eObjColl(ind.ID), PictureBox)
                    pb.Width = ind.IconImg.Width
                    pb.Height = ind.IconImg.Height
                    pb.Image = ind.IconImg
                    Dim L As Integer = GetXYfromLatLong(ind.coordN, ind.coordE).X
                    L = L - CInt(ind.IconImg.Width / 2)
                    Dim T As Integer = GetXYfromLatLong(ind.coordN, ind.coordE).Y
                    T = T - CInt(ind.IconImg.Height / 2)
                    pb.Left = L
                    pb.Top = T
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each menu item's Tag holds a number read with Val. Zoom items are shown only within the
    ''' current map source's minimum and maximum zoom and are checked only for the current Zoom, and
    ''' scale items are checked for the current IconGlobalScale.
    ''' </summary>
    Public Sub SetzeKontextMenuKarte()
        For Each tsmi As ToolStripMenuItem In mniKC_Zoomstufe.DropDownItems
            If Val(tsmi.Tag) >= MapSource(MapSourceNum).ZoomMin And Val(tsmi.Tag) <= MapSource(MapSourceNum).ZoomMax Then
                tsmi.Visible = True
            Else
                tsmi.Visible = False
            End If
            If Val(tsmi.Tag) = Zoom Then
                tsmi.Checked = True
            Else
                tsmi.Checked = False
            End If
        Next
        For Each tsmi1 As ToolStripMenuItem In mniKC_ZeichenSkalieren.DropDownItems
            If Val(tsmi1.Tag) = IconGlobalScale Then
                tsmi1.Checked = True
            Else
                tsmi1.Checked = False
            End If
        Next

        ' Incident printing is only enabled for an active incident that has either a text or a
        ' place.
        If EinsatzAkt.Aktiv = 1 AndAlso (EinsatzAkt.Text.Trim <> "" Or EinsatzAkt.Ort <> "") Then
            mniKC_EinsatzDrucken.Enabled = True
        Else
            mniKC_EinsatzDrucken.Enabled = False
        End If


        ' And binds tighter than Or, so routing is possible when both target coordinates are
        ' non-zero, or when both place and street are filled in.
        If EinsatzAkt.ZielE <> 0 And EinsatzAkt.ZielN <> 0 Or (EinsatzAkt.Ort.Trim <> "" And EinsatzAkt.Strasse.Trim <> "") Then
            mniKC_Routenplanung.Enabled = True
            ' The routing button is shown in touch mode or when more than two route points exist.
            ' It is only hidden when there are fewer than two, so with exactly two its visibility
            ' is left unchanged.
            If TouchMode > 0 Or RouteColl.Count > 2 Then
                btnRoutingStart.Visible = True
            End If
        Else
            mniKC_Routenplanung.Enabled = False
            If RouteColl.Count < 2 Then
                btnRoutingStart.Visible = False
            End If
        End If

        ' While EDAkt is active, drawing is enabled and loading is disabled; otherwise the reverse
        ' applies.
        If EDAkt.Aktiv = 1 Then
            mniKC_ZeichenLaden.Enabled = False
            mniKC_Zeichnen.Enabled = True
            mniKC_ZeichnungZeigen.Enabled = True
        Else
            mniKC_ZeichenLaden.Enabled = True
            mniKC_Zeichnen.Enabled = False
            mniKC_ZeichnungZeigen.Enabled = False
        End If

        ' Without objects, save and delete-all are disabled and the show and scale entries are
        ' hidden. Delete-all is only enabled again when EDAkt.Aktiv is 0; otherwise it keeps its
        ' previous state.
        If edToDrawColl.Count = 0 Then
            mniKC_ZeichenSpeichern.Enabled = False
            mniKC_ZeichenLoeschenAlle.Enabled = False
            mniKC_ZeichenZeigen.Visible = False
            mniKC_ZeichenSkalieren.Visible = False
        Else
            mniKC_ZeichenSpeichern.Enabled = True
            If EDAkt.Aktiv = 0 Then
                mniKC_ZeichenLoeschenAlle.Enabled = True
            End If
            mniKC_ZeichenZeigen.Visible = True
            mniKC_ZeichenSkalieren.Visible = True
        End If

    End Sub


    ''' <summary>
    ''' Each OFF/ON pair swaps visibility so that only the opposite action is offered, and collapses
    ''' the data row to height 0.
    ''' </summary>
    Private Sub mniKC_EinsatzdatenAUS_Click(sender As Object, e As EventArgs) Handles mniKC_EinsatzdatenAUS.Click
        mniKC_EinsatzdatenAUS.Visible = False
        mniKC_EinsatzdatenEIN.Visible = True
        tlp1.RowStyles(0).Height = 0
    End Sub

    Private Sub mniKC_EinsatzdatenEIN_Click(sender As Object, e As EventArgs) Handles mniKC_EinsatzdatenEIN.Click
        mniKC_EinsatzdatenAUS.Visible = True
        mniKC_EinsatzdatenEIN.Visible = False
        ' The restored height comes from Tlp1Row0, not from the value SaveScreen saves
        ' temporarily.
        tlp1.RowStyles(0).Height = Tlp1Row0
    End Sub

    Private Sub mniKC_FzgLeisteAUS_Click(sender As Object, e As EventArgs) Handles mniKC_FzgLeisteAUS.Click
        mniKC_FzgLeisteAUS.Visible = False
        mniKC_FzgLeisteEIN.Visible = True
        tlp1.RowStyles(2).Height = 0
    End Sub

    Private Sub mniKC_FzgLeisteEIN_Click(sender As Object, e As EventArgs) Handles mniKC_FzgLeisteEIN.Click
        mniKC_FzgLeisteAUS.Visible = True
        mniKC_FzgLeisteEIN.Visible = False
        ' The vehicle bar gets its height back from Tlp1Row2.
        tlp1.RowStyles(2).Height = Tlp1Row2
    End Sub

    Private Sub mniKC_Heimatposition_Click(sender As Object, e As EventArgs) Handles mniKC_Heimatposition.Click
        CenterMapLatLon(HeimatPosition.Y, HeimatPosition.X, True)
    End Sub

    Private Sub mniKC_KarteSpeichern_Click(sender As Object, e As EventArgs) Handles mniKC_KarteSpeichern.Click
        SaveScreen()
    End Sub

    Private Sub mniKC_Koordinaten_Click(sender As Object, e As EventArgs) Handles mniKC_Koordinaten.Click
        ' Toggles the coordinate window. When it opens, a recorded right-click position is passed
        ' to it, unless its X is exactly 0, which counts as no position.
        If Not FrmGeo.Visible Then
            FrmGeo.Visible = True
            FrmGeo.TopMost = True
            If MouseKlickPosRgrad.X <> 0.0 Then
                SetzeGeoInfoZiel(MouseKlickPosRgrad)
            End If
        Else
            FrmGeo.TopMost = False
            FrmGeo.Visible = False
        End If
    End Sub

    Private Sub mniKC_Zeichnen_Click(sender As Object, e As EventArgs) Handles mniKC_Zeichnen.Click
        If Not FrmZeichen.Visible Then
            ' Checking the show-drawing item raises its CheckedChanged handler, which repaints the
            ' map.
            mniKC_ZeichnungZeigen.Enabled = True
            mniKC_ZeichnungZeigen.Checked = True
            FrmZeichnen.Visible = True
            FrmZeichnen.BringToFront()
        Else
            FrmZeichnen.Close()
        End If
    End Sub

    Private Sub btnRoutingStart_MouseDown(sender As Object, e As MouseEventArgs) Handles btnRoutingStart.MouseDown
        ' A right click on the routing button clears the current route and repaints; any other
        ' button starts routing.
        If (e.Button And MouseButtons.Right) = MouseButtons.Right Then
            RouteColl.Clear()
            PbRefresh()
        Else
            StartRoutenplanung()
        End If
    End Sub

    Private Sub mniKC_Routenplanung_Click(sender As Object, e As EventArgs) Handles mniKC_Routenplanung.Click
        StartRoutenplanung()
    End Sub

    Private Sub StartRoutenplanung()
        ' Uses the same condition as SetzeKontextMenuKarte, so routing only starts with a usable
        ' target.
        If EinsatzAkt.ZielE <> 0 And EinsatzAkt.ZielN <> 0 Or (EinsatzAkt.Ort.Trim <> "" And EinsatzAkt.Strasse.Trim <> "") Then
            Dim AdresseVon As String = AdrWache
            ' The station address is the default start. A GPS fix with positive latitude and
            ' non-zero longitude replaces it with "lat,lon" to five decimals, so 48.1234567
            ' becomes 48.12346.
            If GPSInfo.Fix > 0 And GPSInfo.Lat > 0 And GPSInfo.Lon <> 0 Then
                AdresseVon = GPSInfo.Lat.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) + "," + GPSInfo.Lon.ToString("0.00000", New System.Globalization.CultureInfo("en-US"))
            End If

            Dim AdresseAn As String = EinsatzAkt.Strasse + " " + EinsatzAkt.Hausnummer + ", " + EinsatzAkt.Ort
            ' Target coordinates take precedence over the street address when the north value is
            ' positive and the east value is non-zero.
            If EinsatzAkt.ZielN > 0 And EinsatzAkt.ZielE <> 0 Then
                AdresseAn = EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) + "," + EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US"))
            End If
            GetRouteAsync(AdresseVon, AdresseAn)
        End If
    End Sub

    Private Sub mniKC_Zoom_Click(sender As Object, e As EventArgs) _
        Handles mniKC_Zoom11.Click, mniKC_Zoom12.Click, mniKC_Zoom13.Click, mniKC_Zoom14.Click, mniKC_Zoom15.Click,
            mniKC_Zoom16.Click, mniKC_Zoom17.Click, mniKC_Zoom18.Click, mniKC_Zoom19.Click, mniKC_Zoom20.Click, mniKC_Zoom21.Click
        CenterPos = GetCenterLatLon()
        ' The menu item's Tag holds the zoom level. Levels outside the map source's range are
        ' ignored.
        Dim tmp As Integer = Val(CType(sender, ToolStripMenuItem).Tag)
        If tmp >= MapSource(MapSourceNum).ZoomMin And tmp <= MapSource(MapSourceNum).ZoomMax Then
            ' Zoom is set one below the chosen level and ZoomIn then runs from there. CenterPos
            ' was taken from the current view beforehand.
            Zoom = tmp - 1
            ZoomIn(False)
        End If
    End Sub

    Private Sub mniKC_ZeichenSkalierung_Click(sender As Object, e As EventArgs) _
        Handles mniKC_ZeichenSkalierung200.Click, mniKC_ZeichenSkalierung150.Click, mniKC_ZeichenSkalierung125.Click,
            mniKC_ZeichenSkalierung100.Click, mniKC_ZeichenSkalierung090.Click, mniKC_ZeichenSkalierung080.Click,
            mniKC_ZeichenSkalierung070.Click, mniKC_ZeichenSkalierung060.Click, mniKC_ZeichenSkalierung050.Click
        ' The Tag holds the global icon scale in percent. Only values from 11 to 999 are applied
        ' before icons are rescaled and the map repainted.
        Dim tmp As Integer = Val(CType(sender, ToolStripMenuItem).Tag)
        If tmp > 10 AndAlso tmp < 1000 Then
            IconGlobalScale = tmp
            IconZoomScaleAdjust()
            PbRefresh()
        End If
        ' The menu is refreshed in every case so the check mark follows IconGlobalScale.
        SetzeKontextMenuKarte()
    End Sub

    Private Sub mniKC_Zeichen_Click(sender As Object, e As EventArgs) Handles mniKC_Zeichen.Click
        FrmZeichen.Show()
        FrmZeichen.BringToFront()
    End Sub

    Private Sub mniKC_ZeichenSpeichern_Click(sender As Object, e As EventArgs) Handles mniKC_ZeichenSpeichern.Click
        SaveLagekarteObjekte()
    End Sub

    Private Sub mniKC_ZeichenLaden_Click(sender As Object, e As EventArgs) Handles mniKC_ZeichenLaden.Click
        LoadLagekarteObjekte()
    End Sub

    Private Sub mniKC_ZeichenLoeschenAlle_Click(sender As Object, e As EventArgs) Handles mniKC_ZeichenLoeschenAlle.Click
        Try
            ' Clears drawings the same way the loader does, by disposing every box and emptying
            ' both collections. The edTEL rotation and scale values are not reset here.
            For Each pb As PictureBox In eObjColl
                pb.Visible = False
                pb.Dispose()
            Next
            For Each dc As edObjektClass In edToDrawColl
            Next
            edToDrawColl.Clear()
            eObjColl.Clear()
            edTempImageFile = ""
            edTempObj = ""
            edTempImageRotate = 0
            edTempImageScale = 100
            mniKC_ZeichenZeigen.Visible = False
            PbRefresh()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub mniKC_EinsatzDrucken_Click(sender As Object, e As EventArgs) Handles mniKC_EinsatzDrucken.Click
        ' The copy count is fixed at 1. The dialog is never shown, so its default printer settings
        ' are used, in portrait.
        Dim AnzKopien As Integer = 1
        If EinsatzAkt.Aktiv = 1 AndAlso AnzKopien > 0 AndAlso (EinsatzAkt.Text.Trim <> "" Or EinsatzAkt.Ort <> "") Then
            Dim pd As New PrintDialog
            myPrintDocument = New PrintDocument
            myPrintDocument.PrinterSettings = pd.PrinterSettings
            myPrintDocument.DefaultPageSettings.Landscape = False
            myPrintDocument.PrinterSettings.Copies = AnzKopien
            ' The document name carries only the day, with no time.
            myPrintDocument.DocumentName = "Einsatz" + Now.ToString("yyyyMMdd")
            myPrintDocument.Print()
        End If
    End Sub

    Private Sub mniKC_KarteDrucken_Click(sender As Object, e As EventArgs) Handles mniKC_KarteDrucken.Click
        PrintScreen()
    End Sub

    Private Sub mniKC_MessenLinie_Click(sender As Object, e As EventArgs) Handles mniKC_MessenLinie.Click
        ' Each measuring entry resets the collected points and the start and end points and arms
        ' MessenPreStart with a cross cursor. MessenModus selects the mode: 0 for a line, 2 for a
        ' circle, 3 for an area.
        MessenLineColl.Clear()
        MessenModus = 0
        MessenKreis = False
        MessenFlaecheP = New PointD(0, 0)
        MessenEnde = New Point(0, 0)
        MessenStart = New Point(0, 0)
        MessenPreStart = True
        lblMessen.Visible = True
        Me.Cursor = Cursors.Cross
    End Sub

    Private Sub mniKC_MessenKreis_Click(sender As Object, e As EventArgs) Handles mniKC_MessenKreis.Click
        MessenLineColl.Clear()
        MessenModus = 2
        MessenKreis = True
        ' The circle and area modes also set the fill value to 70; the line mode leaves it
        ' unchanged.
        MessenKreisFill = 70
        MessenFlaecheP = New PointD(0, 0)
        MessenEnde = New Point(0, 0)
        MessenStart = New Point(0, 0)
        MessenPreStart = True
        lblMessen.Visible = True
        Me.Cursor = Cursors.Cross
    End Sub

    Private Sub mniKC_MessenFlaeche_Click(sender As Object, e As EventArgs) Handles mniKC_MessenFlaeche.Click
        MessenLineColl.Clear()
        MessenModus = 3
        MessenKreis = False
        MessenKreisFill = 70
        MessenFlaecheP = New PointD(0, 0)
        MessenEnde = New Point(0, 0)
        MessenStart = New Point(0, 0)
        MessenPreStart = True
        lblMessen.Visible = True
        Me.Cursor = Cursors.Cross
    End Sub

    Private Sub mniKC_ZeichenZeigen_CheckedChanged(sender As Object, e As EventArgs) Handles mniKC_ZeichenZeigen.CheckedChanged
        ' Takes the geographic corners of the loaded tile grid, which spans TileMax+1 tiles in
        ' each direction from Tile(0,0), to serve as the visible bounds.
        Dim LuLat As PointF = LatLonFromTile(Tile(0, 0).X, Tile(0, 0).Y + (TileMax.Y + 1))
        Dim ROLat As PointF = LatLonFromTile(Tile(0, 0).X + (TileMax.X + 1), Tile(0, 0).Y)
        For Each pb As PictureBox In eObjColl
            ' The box's Tag holds the object id, which is the key of the matching entry in
            ' edToDrawColl.
            Dim ind As edObjektClass = CType(edToDrawColl(pb.Tag), edObjektClass)
            Dim L As Integer = GetXYfromLatLong(ind.coordN, ind.coordE).X
            L = L - CInt(ind.IconImg.Width / 2)
            Dim T As Integer = GetXYfromLatLong(ind.coordN, ind.coordE).Y
            T = T - CInt(ind.IconImg.Height / 2)
            pb.Left = L
            pb.Top = T
            ' A box is only shown when its object lies within the tile bounds and the
            ' show-drawings item is checked. Boxes are repositioned either way so they are correct
            ' when shown later.
            If IsWithin(New PointF(ind.coordE, ind.coordN), LuLat.Y, ROLat.Y, LuLat.X, ROLat.X) And mniKC_ZeichenZeigen.Checked = True Then
                pb.Visible = True
            Else
                pb.Visible = False
            End If
        Next
        PbRefresh()
    End Sub

    Private Sub mniKC_ZeichnungZeigen_CheckedChanged(sender As Object, e As EventArgs) Handles mniKC_ZeichnungZeigen.CheckedChanged
        ' Only repaints, so the drawing is shown or hidden according to the new check state.
        PbRefresh()
    End Sub

End Class
