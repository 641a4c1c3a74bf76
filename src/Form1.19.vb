' Drives the map window's printing, coordinate readouts, wheel zoom, tile scrolling, overlay menus
' and the editing or deletion of drawn objects. PrintScreen collapses the side and top table
' cells, captures formImage with GetFormImage and prints through pd, whose PrintPage handler lays
' that image onto a landscape page under a header line. Map position is shared through CenterPos,
' Tile(0, 0) and PictureBox1's offset inside Panel1. Any change to the centre must be followed by
' RedrawTiles or SetTiles so the tile grid catches up. Object handlers act on the key in
' eObjSelected, looked up in edToDrawColl and eObjColl, and report changes with
' FrmEDoku.SendeUpdate.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in millimetres: the header is centred in a 280 mm box, and formImage is scaled to fit
    ''' below it, starting 14 mm from the top.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pd.PrintPage
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Dim Txt As String = ""
        ' With an active incident the header adds keyword, place, street and house number, plus
        ' the free text only when it is not blank.
        If EinsatzAkt.Aktiv = 1 Then
            Txt = "Einsatzkarte, Stand " & Now.ToString("dd.MM.yy HH:mm") & ", Einsatz: " & EinsatzAkt.StichwortText & " / " & EinsatzAkt.Ort & " / " & EinsatzAkt.Strasse & " " & EinsatzAkt.Hausnummer
            If EinsatzAkt.Text.Trim <> "" Then
                Txt = Txt & " / " & EinsatzAkt.Text
            End If
        Else
            Txt = "Einsatzkarte, Stand " & Now.ToString("dd.MM.yy HH:mm")
        End If
        Dim DrawFont As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Regular)
        ' The shared GenericTypographic instance is cloned so that changing the alignment does not
        ' alter it for other callers.
        Dim form As StringFormat = StringFormat.GenericTypographic.Clone
        form.LineAlignment = StringAlignment.Near
        form.Alignment = StringAlignment.Center
        Dim FormRatio As Double = formImage.Width / formImage.Height
        e.Graphics.DrawString(Txt, DrawFont, Brushes.Black, New System.Drawing.RectangleF(10, 8, 280, 50), form)
        ' Above an aspect ratio of 1.4 the image takes the full 280 mm width, so a 2.0 ratio gives
        ' 280 × 140 mm. Otherwise the height is fixed at 186 mm and the width is centred across
        ' 296 mm: a 1.0 ratio gives 186 mm wide at x = (296 − 186) / 2 = 55.
        If FormRatio > 1.4 Then
            e.Graphics.DrawImage(formImage, 10, 14, 280, CInt(280 / FormRatio))
        Else
            e.Graphics.DrawImage(formImage, CInt((296 - CInt(186 * FormRatio)) / 2), 14, CInt(186 * FormRatio), 186)
        End If
    End Sub
    ''' <summary>
    ''' Expects X as longitude and Y as latitude, and fills FrmGeo with decimal degrees, a grid
    ''' reference from utm2mgr, plain UTM, and degrees/minutes/seconds.
    ''' </summary>
    Private Sub SetzeGeoInfo(MposF As PointF, Optional SetzeReverse As Boolean = False)
        Dim WGS As New GPSconv.Coordinate(MposF.Y, GPSconv.CoordinateType.Latitude) ' Breitengrad
        Dim WGSe As New GPSconv.Coordinate(MposF.X, GPSconv.CoordinateType.Longitude) ' Längengrad
        Dim UTM As New GPSconv.UTM(WGS, WGSe)
        ' CInt rounds to whole metres, and the 0000000 format left-pads to seven digits for both
        ' the grid reference and the plain UTM text.
        Dim strN As String = CInt(UTM.Northing).ToString("0000000")
        Dim strE As String = CInt(UTM.Easting).ToString("0000000")

        FrmGeo.lblWGSdeg.Text = MposF.Y.ToString("00.00000") & "°N, " & MposF.X.ToString("00.00000") & "°O"
        FrmGeo.lblUTMref.Text = utm2mgr(UTM.Zone & UTM.GetZoneChar(), strE, strN)
        FrmGeo.lblUTMstd.Text = UTM.Zone & UTM.GetZoneChar() & " " & strE & " " & strN

        ' Fix drops the fraction to get degrees. The fraction times 60 gives minutes, and the
        ' minutes' fraction times 60 gives seconds. For 50.12345: 50°, 7.407' shown as 7', and
        ' 0.407 × 60 = 24.42''.
        Dim WGSgraD As Single = Fix(MposF.Y)
        Dim WGSgmn As Single = (MposF.Y - WGSgraD) * 60
        Dim WGSgms As Single = (WGSgmn - Fix(WGSgmn)) * 60
        Dim WGSeGraD As Single = Fix(MposF.X)
        Dim WGSegmn As Single = (MposF.X - WGSeGraD) * 60
        Dim WGSegms As Single = (WGSegmn - Fix(WGSegmn)) * 60
        FrmGeo.lblWGSgms.Text = WGSgraD.ToString & "° " & Fix(WGSgmn).ToString & "' " & WGSgms.ToString("00.00") & "''N, " & WGSeGraD.ToString & "° " & Fix(WGSegmn).ToString & "' " & WGSegms.ToString("00.00") & "''O"
        ' The reverse-lookup text uses the form R/lat/lon with six decimals. Commas are replaced
        ' because ToString follows the current culture, which may use a decimal comma.
        If SetzeReverse Then
            FrmGeo.txtAdresse.Text = "R/" & MposF.Y.ToString("0.000000").Replace(",", ".") & "/" & MposF.X.ToString("0.000000").Replace(",", ".")
        End If
    End Sub
    ''' <summary>
    ''' Hands latitude (Y) and longitude (X) to FrmGeo.SetzeDEC; this overload exists so PointF
    ''' callers need no conversion.
    ''' </summary>
    Private Sub SetzeGeoInfoZiel(MposF As PointF)
        FrmGeo.SetzeDEC(MposF.Y, MposF.X, True)
    End Sub
    ''' <summary>
    ''' Same as the PointF overload, for PointD positions.
    ''' </summary>
    Private Sub SetzeGeoInfoZiel(MposF As PointD)
        FrmGeo.SetzeDEC(MposF.Y, MposF.X, True)
    End Sub
    ''' <summary>
    ''' Acts as a toggle: a new identifier sets the own icon and vehicle name, while passing the
    ''' current one again resets to 67000000, the default IconFW image and an empty name.
    ''' </summary>
    Sub SetzeEigeneKennung(FMSk As String)
        If EigeneKennung <> FMSk Then
            EigeneKennung = FMSk : ImageEigen = IconGet(IconFileGet(FMSk), FMSk, False) : EigenerName = FzgName(EigeneKennung)
        Else
            EigeneKennung = "67000000" : ImageEigen = My.Resources.IconFW : EigenerName = ""
        End If
    End Sub
    ''' <summary>
    ''' Panel3 must be taller than 520 px to show layer buttons 4–6, and then only those with
    ''' non-empty text. grpEbenen is sized to end 4 px below the lowest visible button, and the
    ''' three buttons below it are then stacked with 6 px gaps.
    ''' </summary>
    Private Sub EbenenGroupResize()
        If Panel3.Height > 520 Then
            If btnEbene4.Text <> "" Then btnEbene4.Visible = True
            If btnEbene5.Text <> "" Then btnEbene5.Visible = True
            If btnEbene6.Text <> "" Then btnEbene6.Visible = True
            If btnEbene4.Text <> "" Then chkLabelEbene4.Visible = True Else chkLabelEbene4.Visible = False
            If btnEbene5.Text <> "" Then chkLabelEbene5.Visible = True Else chkLabelEbene5.Visible = False
            If btnEbene6.Text <> "" Then chkLabelEbene6.Visible = True Else chkLabelEbene6.Visible = False

            ' The height checks assume buttons 4, 5 and 6 sit in that order from top to bottom.
            ' The last matching check sets the final height, so a visible button 6 always wins.
            If btnEbene4.Visible = False And btnEbene5.Visible = False And btnEbene6.Visible = False Then
                grpEbenen.Height = btnEbene3.Top + btnEbene3.Height + 4
            End If
            With btnEbene4
                If .Visible And btnEbene5.Visible = False And btnEbene6.Visible = False Then
                    grpEbenen.Height = .Top + .Height + 4
                End If
            End With
            If btnEbene5.Visible And btnEbene6.Visible = False Then grpEbenen.Height = btnEbene5.Top + btnEbene5.Height + 4
            If btnEbene6.Visible Then grpEbenen.Height = btnEbene6.Top + btnEbene6.Height + 4
        Else
            grpEbenen.Height = btnEbene3.Top + btnEbene3.Height + 4
            ' In the short layout the group ends at button 3 and buttons 4–6 are hidden, though
            ' their label checkboxes keep their previous visibility.
            btnEbene4.Visible = False : btnEbene5.Visible = False : btnEbene6.Visible = False
        End If
        btnEinsatzDoku.Location = New Point(7, grpEbenen.Top + grpEbenen.Height + 6)
        btnFrmGeoShow.Location = New Point(7, btnEinsatzDoku.Location.Y + btnEinsatzDoku.Height + 6)
        ' Places this button one more button-height plus gap below btnFrmGeoShow's slot, using its
        ' own height for that step.
        btnFrmEinsatzLiveShow.Location = New Point(7, btnEinsatzDoku.Location.Y + btnEinsatzDoku.Height + 6 + btnFrmEinsatzLiveShow.Height + 6)
    End Sub
    ''' <summary>
    ''' Only wheel steps beyond ±50 act, and only while the matching zoom button is enabled. Each
    ''' step keeps the point under the cursor fixed by re-centring on the difference between its
    ''' position before and after the zoom.
    ''' </summary>
    Private Sub Form1_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If e.Delta > 50 AndAlso btnZoomP.Enabled Then
            ' Recording the lat/lon under the cursor before zooming is the anchor that the
            ' correction below restores.
            Dim Mpos = PictureBox1.PointToClient(System.Windows.Forms.Control.MousePosition)
            Dim MposVorher As PointF = LatLonFromTile(Tile(0, 0).X, Mpos.X, Tile(0, 0).Y, Mpos.Y)
            ' CenterPos is set to the cursor point before ZoomIn runs.
            CenterPos = LatLonFromTile(Tile(0, 0).X, Mpos.X, Tile(0, 0).Y, Mpos.Y)
            ZoomIn(False)
            ' DoEvents lets the zoom finish its layout, so the second cursor lookup reads the new
            ' tile grid.
            My.Application.DoEvents()
            Dim Mpos2 = PictureBox1.PointToClient(System.Windows.Forms.Control.MousePosition)
            Dim MposNacher As PointF = LatLonFromTile(Tile(0, 0).X, Mpos2.X, Tile(0, 0).Y, Mpos2.Y)
            CenterPos = GetCenterLatLon()

            ' Shifts the centre by the drift: if the cursor point read latitude 50.100 before and
            ' 50.104 after, the centre moves by −0.004 so 50.100 is back under the cursor.
            SetCenterLatLon(CenterPos.Y + MposVorher.Y - MposNacher.Y, CenterPos.X + MposVorher.X - MposNacher.X)

            ' SetTiles reloads the grid from the current top-left tile before RedrawTiles fills
            ' any edge gaps.
            SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True) : RedrawTiles()

            CenterPos = GetCenterLatLon()
        End If
        If e.Delta < -50 AndAlso btnZoomM.Enabled Then
            Dim Mpos = PictureBox1.PointToClient(System.Windows.Forms.Control.MousePosition)
            Dim MposVorher As PointF = LatLonFromTile(Tile(0, 0).X, Mpos.X, Tile(0, 0).Y, Mpos.Y)
            CenterPos = LatLonFromTile(Tile(0, 0).X, Mpos.X, Tile(0, 0).Y, Mpos.Y)
            ZoomOut(True)
            My.Application.DoEvents()
            Dim Mpos2 = PictureBox1.PointToClient(System.Windows.Forms.Control.MousePosition)
            Dim MposNacher As PointF = LatLonFromTile(Tile(0, 0).X, Mpos2.X, Tile(0, 0).Y, Mpos2.Y)
            CenterPos = GetCenterLatLon()

            SetCenterLatLon(CenterPos.Y + MposVorher.Y - MposNacher.Y, CenterPos.X + MposVorher.X - MposNacher.X)
            SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True) : RedrawTiles()

            CenterPos = GetCenterLatLon()
        End If

    End Sub
    ''' <summary>
    ''' Saves the centre so SizeChanged can restore it. SizeChanged also fires without a drag, for
    ''' example on maximise, and then reuses the last saved centre.
    ''' </summary>
    Private Sub Form1_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        CenterPos = GetCenterLatLon()
    End Sub
    ''' <summary>
    ''' Re-lays out the layer group first, then re-applies the saved centre and redraws tiles for
    ''' the new panel size.
    ''' </summary>
    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        EbenenGroupResize()
        SetCenterLatLon(CenterPos.Y, CenterPos.X) : RedrawTiles()

    End Sub
    ''' <summary>
    ''' Builds the same entries in three overlay menus. Each Tag has the form "menu/source", with
    ''' source 0 meaning no overlay, so "2/5" is the third menu choosing source 5. Items are
    ''' appended, not replaced.
    ''' </summary>
    Private Sub ErstelleOverlayMenu()

        Dim mniOverlayKein0 As New ToolStripMenuItem("KEIN OVERLAY", Nothing, AddressOf mniOverlayClick) : mniOverlayKein0.Tag = "0/0" : mniOverlay1.DropDownItems.Add(mniOverlayKein0)
        Dim mniOverlayKein1 As New ToolStripMenuItem("KEIN OVERLAY", Nothing, AddressOf mniOverlayClick) : mniOverlayKein1.Tag = "1/0" : mniOverlay2.DropDownItems.Add(mniOverlayKein1)
        Dim mniOverlayKein2 As New ToolStripMenuItem("KEIN OVERLAY", Nothing, AddressOf mniOverlayClick) : mniOverlayKein2.Tag = "2/0" : mniOverlay3.DropDownItems.Add(mniOverlayKein2)
        ' Sources start at index 1 and skip entries that are Nothing or have blank names.
        ' OvlHydranten ends up holding the last source whose name starts with hyd in any case.
        For iC = 1 To UBound(OverlaySource)
            If OverlaySource(iC) IsNot Nothing Then
                If OverlaySource(iC).Name.Trim <> "" Then
                    Dim mniOverlayItem0 As New ToolStripMenuItem(OverlaySource(iC).Name, Nothing, AddressOf mniOverlayClick) : mniOverlayItem0.Tag = "0/" & iC.ToString : mniOverlay1.DropDownItems.Add(mniOverlayItem0)
                    Dim mniOverlayItem1 As New ToolStripMenuItem(OverlaySource(iC).Name, Nothing, AddressOf mniOverlayClick) : mniOverlayItem1.Tag = "1/" & iC.ToString : mniOverlay2.DropDownItems.Add(mniOverlayItem1)
                    Dim mniOverlayItem2 As New ToolStripMenuItem(OverlaySource(iC).Name, Nothing, AddressOf mniOverlayClick) : mniOverlayItem2.Tag = "2/" & iC.ToString : mniOverlay3.DropDownItems.Add(mniOverlayItem2)
                    If OverlaySource(iC).Name.ToLower.StartsWith("hyd") Then OvlHydranten = iC
                End If
            End If
        Next
        mniOverlayChecks()
    End Sub

    ''' <summary>
    ''' Works as a one-shot delay: the timer switches itself off after a single repaint.
    ''' </summary>
    Private Sub TimerPbRefresh_Tick(sender As Object, e As EventArgs) Handles TimerPbRefresh.Tick
        PbRefresh() : TimerPbRefresh.Enabled = False
    End Sub
    ''' <summary>
    ''' When called from another thread it runs itself again on the UI thread through a synchronous
    ''' Invoke, and skips that if the form is already disposed. On the UI thread it paints the map
    ''' directly.
    ''' </summary>
    Public Sub PbRefresh()
        If Me.InvokeRequired Then
            Dim MyDelegate As New PbRefreshDelegate(AddressOf PbRefresh)
            If Not Me.IsDisposed Then
                Me.Invoke(MyDelegate)
            End If
        Else
            MapPaint()
        End If
    End Sub
    ''' <summary>
    ''' PictureBox1 holds a grid of 256 px tiles and moves inside Panel1. When an edge of the grid
    ''' leaves a gap in the panel, the grid is shifted by whole tiles and reloaded; otherwise it is
    ''' just repainted.
    ''' </summary>
    Public Sub RedrawTiles()
        Dim TileNewX As Point = New Point(Tile(0, 0).X, Tile(0, 0).Y)
        Dim TileShiftX As Integer = 0
        Dim TileShiftY As Integer = 0
        ' A gap on the left shifts by Left \ 256 + 1 tiles. With Left = 300 that is −2 tiles, so
        ' the box moves 512 px left to Left = −212 and covers the panel again.
        If PictureBox1.Left > 0 Then TileShiftX = -(PictureBox1.Left \ 256 + 1) : TileNewX.X += TileShiftX
        If PictureBox1.Top > 0 Then TileShiftY = -(PictureBox1.Top \ 256 + 1) : TileNewX.Y += TileShiftY
        If PictureBox1.Left + PictureBox1.Width < Panel1.Width Then TileShiftX = (Panel1.Width - (PictureBox1.Left + PictureBox1.Width)) \ 256 + 1 : TileNewX.X += TileShiftX
        If PictureBox1.Top + PictureBox1.Height < Panel1.Height Then TileShiftY = (Panel1.Height - (PictureBox1.Top + PictureBox1.Height)) \ 256 + 1 : TileNewX.Y += TileShiftY

        If TileShiftX <> 0 Or TileShiftY <> 0 Then
            ' Layout is suspended during the shift so the move and the tile reload appear as one
            ' update, and TileLoadActive marks that the reload is in progress.
            TileLoadActive = True
            Panel1.SuspendLayout()
            PictureBox1.SuspendLayout()
            PicShift(TileShiftX, TileShiftY)
            PictureBox1.Location = New Point(PictureBox1.Left + TileShiftX * 256, PictureBox1.Top + TileShiftY * 256)

            ' Passes the new top-left tile and the tile range offset by the same shift, so tiles
            ' that are still in view keep their place.
            SetTiles(TileNewX.X, TileNewX.Y, -TileShiftX, -TileShiftY, TileMax.X - TileShiftX, TileMax.Y - TileShiftY, True)
            PictureBox1.ResumeLayout() : Panel1.ResumeLayout() : TileLoadActive = False
            PbRefresh()
        Else
            PbRefresh()
        End If

    End Sub
    Private Sub btnFrmGeoShow_Click(sender As Object, e As EventArgs) Handles btnFrmGeoShow.Click
        ' When shown, the window centres on the incident target if an incident is active and its
        ' target precision is above zero, otherwise on the current map centre.
        If FrmGeo.Visible = False Then
            FrmGeo.Visible = True : FrmGeo.TopMost = True
            If EinsatzAkt.Aktiv = 1 And EinsatzAkt.ZielPrecision > 0 Then
                FrmGeo.SetzeDEC(EinsatzAkt.ZielN, EinsatzAkt.ZielE, True)
            Else
                FrmGeo.SetzeDEC(GetCenterLatLon.Y, GetCenterLatLon.X, True)
            End If
        Else
            FrmGeo.TopMost = False : FrmGeo.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Clears the selected object's arrow by zeroing its arrow coordinates and, while a
    ''' documentation session is active, sends the full object record as update 61.
    ''' </summary>
    Private Sub mniEdObjektPfeilLoesch_Click(sender As Object, e As EventArgs) Handles mniEdObjektPfeilLoesch.Click, mniTELObjektPfeilLoeschen.Click
        If eObjSelected <> "" Then
            Dim objektClick As edObjektClass
            Dim updateSend As String = ""
            If edToDrawColl.Contains(eObjSelected) Then
                objektClick = CType(edToDrawColl(eObjSelected), edObjektClass)
                objektClick.PfeilCoordN = 0 : objektClick.PfeilCoordE = 0
                ' Fields are joined with Delimiter2 in the same order as in the delete handler.
                ' Coordinates are multiplied by 1,000,000 and rounded to integers (50.123456
                ' becomes 50123456), which fits in Integer for any value up to ±180. The icon path
                ' is sent without IconDir.
                updateSend = objektClick.ID & Delimiter2 & CInt(objektClick.CoordN * 1000000).ToString & Delimiter2 & CInt(objektClick.CoordE * 1000000).ToString & Delimiter2 & objektClick.IconFile.Replace(IconDir, "") & Delimiter2 & objektClick.Skalierung.ToString & Delimiter2 & objektClick.Drehung.ToString & Delimiter2 & objektClick.NameKurz & Delimiter2 & objektClick.Bemerkung & Delimiter2 & objektClick.URL & Delimiter2 & objektClick.Typ & Delimiter2 & objektClick.Abschnitt.ToString & Delimiter2 & objektClick.Anzahl.ToString & Delimiter2 & objektClick.Zusatz & Delimiter2 & CInt(objektClick.PfeilCoordN * 1000000).ToString & Delimiter2 & CInt(objektClick.PfeilCoordE * 1000000).ToString
                PbRefresh() : If updateSend <> "" And EDAkt.Aktiv = 1 Then FrmEDoku.SendeUpdate(61, updateSend)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the record before removing the object, because the removal drops the only reference
    ''' used to serialise it. The matching PictureBox is then hidden and disposed, and the update is
    ''' sent with the extra "-" argument.
    ''' </summary>
    Private Sub mniEdObjektLoesch_Click(sender As Object, e As EventArgs) Handles mniEdObjektLoesch.Click, mniTELObjektLoesch.Click
        If eObjSelected <> "" Then

            Dim updateSend As String = ""
            If edToDrawColl.Contains(eObjSelected) Then
                Dim objektClick As edObjektClass = CType(edToDrawColl(eObjSelected), edObjektClass)
                updateSend = objektClick.ID & Delimiter2 & CInt(objektClick.CoordN * 1000000).ToString & Delimiter2 & CInt(objektClick.CoordE * 1000000).ToString & Delimiter2 & objektClick.IconFile.Replace(IconDir, "") & Delimiter2 & objektClick.Skalierung.ToString & Delimiter2 & objektClick.Drehung.ToString & Delimiter2 & objektClick.NameKurz & Delimiter2 & objektClick.Bemerkung & Delimiter2 & objektClick.URL & Delimiter2 & objektClick.Typ & Delimiter2 & objektClick.Abschnitt.ToString & Delimiter2 & objektClick.Anzahl.ToString & Delimiter2 & objektClick.Zusatz & Delimiter2 & CInt(objektClick.PfeilCoordN * 1000000).ToString & Delimiter2 & CInt(objektClick.PfeilCoordE * 1000000).ToString
                edToDrawColl.Remove(eObjSelected) : objektClick = Nothing
            End If
            If eObjColl.Contains(eObjSelected) Then
                Dim edTempObj As PictureBox = CType(eObjColl(eObjSelected), PictureBox)
                eObjColl.Remove(eObjSelected) : edTempObj.Visible = False : edTempObj.Dispose()
            End If
            If updateSend <> "" And EDAkt.Aktiv = 1 Then FrmEDoku.SendeUpdate(61, updateSend, "-")
            ' The context menu is rebuilt so its entries no longer refer to the deleted object.
            SetzeKontextMenuKarte() : PictureBox1.Refresh() : PbRefresh()
        End If
        ' The selection is cleared whether or not anything was found.
        eObjSelected = ""
    End Sub
    ''' <summary>
    ''' Expects eObjSelected to be a key in edToDrawColl. Copies the object's values into FrmZeichen
    ''' and the shared edTemp fields, which that form then edits.
    ''' </summary>
    Private Sub mniEdObjektBearb_Click(sender As Object, e As EventArgs) Handles mniEdObjektBearb.Click
        Dim objektClick As edObjektClass = CType(edToDrawColl(eObjSelected), edObjektClass)
        FrmZeichen.txtName.Text = objektClick.NameKurz : FrmZeichen.txtBemerkung.Text = objektClick.Bemerkung
        FrmZeichen.btnBild.Image = objektClick.IconImg : edTempImage = objektClick.IconImg : edTempImageFile = objektClick.IconFile : edTempObj = objektClick.ID : edTempImageScale = objektClick.Skalierung : edTempImageRotate = objektClick.Drehung
        FrmZeichen.lblScale.Text = edTempImageScale.ToString & "%" : FrmZeichen.trkScale.Value = FrmZeichen.GetSkalierung(edTempImageScale)
        FrmZeichen.Show() : FrmZeichen.grpBearbeiten.Enabled = True : FrmZeichen.grpBearbeiten.Visible = True
        FrmZeichen.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses an open FrmTEL_Einsatz child whose Tag matches the object ID, or else creates one.
    ''' The form's text, rotation, scale and image buttons are filled from the object either way.
    ''' </summary>
    Private Sub mniTELObjektBearb_Click(sender As Object, e As EventArgs) Handles mniTELObjektBearbeiten.Click
        Dim objektAdd As edObjektClass = CType(edToDrawColl(eObjSelected), edObjektClass)

        Dim Schonda As Boolean = False, PosTopMDI As Point = New Point(-1, -1), sizeTELdefault As New System.Drawing.Size(920, 440)
        For Each tChild As Form In FrmTEL_MDI.MdiChildren
            If tChild.Tag IsNot Nothing Then
                If tChild.Tag.ToString = objektAdd.ID Then
                    ' A form's ToString includes its type name, which is how child windows of this
                    ' type are recognised.
                    If tChild.ToString.Contains("FrmTEL_Einsatz") = True Then
                        Schonda = True
                        Dim EinsatzForm As FrmTEL_Einsatz = CType(tChild, FrmTEL_Einsatz)
                        FrmTEL_MDI.Show() : FrmTEL_MDI.BringToFront() : EinsatzForm.Show() : EinsatzForm.BringToFront() : EinsatzForm.Focus()
                        EinsatzForm.txtName.Text = objektAdd.NameKurz : EinsatzForm.txtBemerkung.Text = objektAdd.Bemerkung
                        edTELImageRotate = objektAdd.Drehung : edTELImageScale = objektAdd.Skalierung
                        ' Val reads the leading number after the dollar signs are removed, so
                        ' "$12" gives 12 and a non-numeric name gives 0.
                        EinsatzForm.SetzeLageKarteImageButtons(Val(objektAdd.IconFile.Replace("$", "")))
                        EinsatzForm.lblScale.Text = edTELImageScale.ToString & "%" : EinsatzForm.trkScale.Value = EinsatzForm.GetSkalierung(edTELImageScale)
                        EinsatzForm.GrpLageSlideIn()

                    End If
                End If
            End If
            ' Remembers the position and size of the first incident child found, so a new one can
            ' be placed on top of it.
            If tChild.ToString.Contains("FrmTEL_Einsatz") And PosTopMDI.X = -1 And PosTopMDI.Y = -1 Then
                PosTopMDI = tChild.Location : sizeTELdefault = tChild.Size
            End If
        Next

        If Schonda = False Then
            FrmTEL_MDI.Show() : FrmTEL_MDI.BringToFront()
            Dim UE As New FrmTEL_Einsatz()
            UE.MdiParent = FrmTEL_MDI
            UE.Tag = objektAdd.ID : UE.Name = objektAdd.ID
            UE.Show() : UE.BringToFront() : UE.Focus() : UE.txtName.Text = objektAdd.NameKurz : UE.txtBemerkung.Text = objektAdd.Bemerkung
            edTELImageRotate = objektAdd.Drehung : edTELImageScale = objektAdd.Skalierung
            ' The remembered placement is applied only when the MDI option to keep positions equal
            ' is checked and an earlier incident window exists.
            If FrmTEL_MDI.mniUntereinsPosGleich.Checked And PosTopMDI.X <> -1 And PosTopMDI.Y <> -1 Then
                UE.Location = PosTopMDI : UE.Size = sizeTELdefault
            End If
            UE.SetzeLageKarteImageButtons(Val(objektAdd.IconFile.Replace("$", "")))
            UE.lblScale.Text = edTELImageScale.ToString & "%" : UE.trkScale.Value = UE.GetSkalierung(edTELImageScale)
            UE.GrpLageSlideIn()

        End If

    End Sub
    ''' <summary>
    ''' Prints one portrait copy on the default printer settings, and only when an incident is
    ''' active and has a place or free text.
    ''' </summary>
    Private Sub EinsatzDrucken()
        Dim iPrtAnz As Integer = 1
        If EinsatzAkt.Aktiv = 1 AndAlso iPrtAnz > 0 AndAlso (EinsatzAkt.Text.Trim <> "" Or EinsatzAkt.Ort <> "") Then

            Dim PrintDialog1 As New PrintDialog
            myPrintDocument = New System.Drawing.Printing.PrintDocument
            myPrintDocument.PrinterSettings = PrintDialog1.PrinterSettings
            myPrintDocument.DefaultPageSettings.Landscape = False
            myPrintDocument.PrinterSettings.Copies = iPrtAnz
            myPrintDocument.DocumentName = "Einsatz" & Now.ToString("yyyyMMdd")
            myPrintDocument.Print()

        End If
    End Sub
    ''' <summary>
    ''' Hides table row 0, row 2 and column 2 so the map fills the window, then re-centres and waits
    ''' for the repaint. Only after that can GetFormImage capture the image that pd_PrintPage draws.
    ''' </summary>
    Private Sub PrintScreen()
        CenterPos = GetCenterLatLon()
        Dim H1 As Single = tlp1.RowStyles(0).Height : Dim H3 As Single = tlp1.RowStyles(2).Height : Dim W3 As Single = tlp1.ColumnStyles(2).Width
        tlp1.RowStyles(0).Height = 0 : tlp1.RowStyles(2).Height = 0 : tlp1.ColumnStyles(2).Width = 0 : tlp1.Refresh()
        SetCenterLatLon(CenterPos.Y, CenterPos.X)
        Sleep(50) : My.Application.DoEvents()
        ' pd is the variable the PrintPage handler is bound to through Handles, so assigning a new
        ' PrintDocument also attaches the handler to it.
        pd = New System.Drawing.Printing.PrintDocument
        My.Application.DoEvents() : Sleep(60) : My.Application.DoEvents()
        GetFormImage()

        pd.PrinterSettings.DefaultPageSettings.Landscape = True
        pd.DocumentName = "Einsatzkarte" & Now.ToString("yyyyMMddHHmm")
        pd.DefaultPageSettings.Landscape = True

        pd.Print()
        ' Restores the saved row and column sizes and re-centres on the same point, so the
        ' printout leaves the view unchanged.
        tlp1.RowStyles(0).Height = H1 : tlp1.RowStyles(2).Height = H3 : tlp1.ColumnStyles(2).Width = W3 : SetCenterLatLon(CenterPos.Y, CenterPos.X)

    End Sub
End Class
