Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The incident shown at the last Aktualisieren, so the map menu is rebuilt only when it
    ''' changes.
    ''' </summary>
    Private AktualisierenEinsatz As String = ""

    'Zoom

    ''' <summary>One level in, at most to the source's ZoomMax (see ZoomWechseln).</summary>
    Private Sub ZoomIn(Optional ByVal DoNotCenter As Boolean = False)
        If Me.InvokeRequired Then
            Me.Invoke(New ZoomInDelegate(AddressOf ZoomIn), New Object() {DoNotCenter})
            Exit Sub
        End If
        ZoomWechseln(1, DoNotCenter)
        ' At the source's maximum the plus button goes off; ZoomButtonsEnable switches it on again.
        If Zoom >= MapSource(MapSourceNum).ZoomMax Then btnZoomP.Enabled = False
    End Sub

    Private Sub btnZoomP_Click(sender As Object, e As EventArgs) Handles btnZoomP.Click
        CenterPos = GetCenterLatLon()
        ZoomIn()
    End Sub

    Private Sub btnZoomM_Click(sender As Object, e As EventArgs) Handles btnZoomM.Click
        CenterPos = GetCenterLatLon()
        ZoomOut()
    End Sub

    'Karten

    ''' <summary>
    ''' Sources 3 to 9; sources 1 and 2 are btnMapTypeH_Click and btnMapTypeR_Click. N is the
    ''' number at the end of the item name.
    ''' </summary>
    Private Sub mniMapSource_Click(sender As Object, e As EventArgs) Handles mniMapSource3.Click, mniMapSource4.Click, mniMapSource5.Click, mniMapSource6.Click, mniMapSource7.Click, mniMapSource8.Click, mniMapSource9.Click
        Dim N As Integer = CInt(Val(CType(sender, ToolStripMenuItem).Name.Replace("mniMapSource", "")))
        If MapSource(N) Is Nothing Then Exit Sub
        MapSourceNum = N
        ZoomMin = MapSource(MapSourceNum).ZoomMin
        ZoomMax = MapSource(MapSourceNum).ZoomMax

        CenterPos = GetCenterLatLon()

        ' One step lands inside the source's range, however far outside the zoom was.
        If Zoom > ZoomMax Then Zoom = ZoomMax + 1 : ZoomOut()
        If Zoom < ZoomMin Then Zoom = ZoomMin - 1 : ZoomIn()

        For Each mni As ToolStripMenuItem In {mniMapSource1, mniMapSource2, mniMapSource3, mniMapSource4, mniMapSource5, mniMapSource6, mniMapSource7, mniMapSource8, mniMapSource9}
            mni.Checked = mni Is sender
        Next

        SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True)
        SetzeKontextMenuKarte()
        PbRefresh()
    End Sub

    ''' <summary>
    ''' Items built by ErstelleOverlayMenu carry the Tag "slot/source"; source 0 switches the slot
    ''' off.
    ''' </summary>
    Private Sub mniOverlayClick(sender As Object, e As EventArgs)
        Dim s() As String = CType(sender, ToolStripMenuItem).Tag.ToString.Split("/"c)
        OvlId(CInt(s(0))) = CInt(s(1))
        mniOverlayChecks()
        SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True)
        PbRefresh()
    End Sub

    ''' <summary>
    ''' Ticks, in each of the three overlay menus, the item of the source in that slot.
    ''' </summary>
    Private Sub mniOverlayChecks()
        Dim Menues() As ToolStripMenuItem = {mniOverlay1, mniOverlay2, mniOverlay3}
        For Slot As Integer = 0 To 2
            For Each mni As ToolStripItem In Menues(Slot).DropDownItems
                If TypeOf mni Is ToolStripMenuItem Then
                    CType(mni, ToolStripMenuItem).Checked = (mni.Tag IsNot Nothing AndAlso mni.Tag.ToString = Slot.ToString & "/" & OvlId(Slot).ToString)
                End If
            Next
        Next
        ' Without custom images btnMapType3 switches overlays, so its check image shows whether one
        ' is on.
        If CustImageMax < 0 Then
            If OvlId(0) > 0 Or OvlId(1) > 0 Or OvlId(2) > 0 Then btnMapType3.Image = My.Resources.Complete_OK Else btnMapType3.Image = Nothing
        End If
    End Sub

    'Fahrzeugleiste

    ''' <summary>
    ''' Refreshes the window once a second: the vehicle strip from Fzg(FzgOffset..+11), the
    ''' incident row from EinsatzAkt, clock, time since alarm, distance to the target and the
    ''' server link.
    ''' </summary>
    Public Sub Aktualisieren()
        If Me.InvokeRequired Then
            If Not Me.IsDisposed Then Me.Invoke(New AktualisierenDelegate(AddressOf Aktualisieren))
            Exit Sub
        End If
        Try
            Dim Labels() As Label = {lblFzg0, lblFzg1, lblFzg2, lblFzg3, lblFzg4, lblFzg5, lblFzg6, lblFzg7, lblFzg8, lblFzg9, lblFzg10, lblFzg11}
            For i As Integer = 0 To 11
                Dim f As FahrzeugClass = Nothing
                If i + FzgOffset <= UBound(Fzg) Then f = Fzg(i + FzgOffset)
                If f Is Nothing OrElse f.FMS = "" Then
                    Labels(i).Text = ""
                    Labels(i).BackColor = Color.FromKnownColor(KnownColor.Control)
                Else
                    Labels(i).Text = If(f.Funkrufname <> "", f.Funkrufname, f.Name)
                    ' Like the tooltip, a status counts only when it is under two days old.
                    If f.Status > 0 And f.Status <= UBound(Statusfarbe) And Now.Subtract(f.ZeitStatus).TotalDays < 2 Then
                        Labels(i).BackColor = Statusfarbe(f.Status)
                    Else
                        Labels(i).BackColor = Color.FromKnownColor(KnownColor.Control)
                    End If
                    ' The own vehicle is written in blue.
                    Labels(i).ForeColor = If(f.FMS = EigeneKennung, Color.Blue, Color.Black)
                End If
            Next

            ' Without an incident the keyword is left empty, so TimerUpdate_Tick can show the
            ' licence warning there.
            If EinsatzAkt.Aktiv = 1 Then
                lblStichwort.Text = EinsatzAkt.StichwortText
                lblStichwort.BackColor = Color.Red
                lblOrtStrasse.Text = Trim(EinsatzAkt.Ort & ", " & Trim(EinsatzAkt.Strasse & " " & EinsatzAkt.Hausnummer)).Trim(","c, " "c)
                lblText.Text = EinsatzAkt.Text
                Dim ts As TimeSpan = Now.Subtract(EinsatzAkt.Zeit)
                If ts.TotalSeconds < 0 Then ts = TimeSpan.Zero
                lblZeit.Text = Int(ts.TotalHours).ToString & ":" & ts.Minutes.ToString("00") & ":" & ts.Seconds.ToString("00")
            Else
                lblStichwort.Text = ""
                lblStichwort.BackColor = SystemColors.ControlLightLight
                lblOrtStrasse.Text = ""
                lblText.Text = ""
                lblZeit.Text = "0:00:00"
            End If

            lblUhrzeit.Text = Now.ToString("HH:mm:ss")
            lblDatum.Text = Now.ToString("ddd dd.MM.yyyy")

            ' Own position: the GPS fix, else the position of the own vehicle.
            Dim Lat As Double = 0, Lon As Double = 0
            If GPSInfo IsNot Nothing AndAlso GPSInfo.Fix > 1 Then
                Lat = GPSInfo.Lat : Lon = GPSInfo.Lon
            Else
                Dim f As FahrzeugClass = Fzg.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.FMS <> "" AndAlso x.FMS = EigeneKennung)
                If f IsNot Nothing Then Lat = f.Position.Y : Lon = f.Position.X
            End If
            If EinsatzAkt.Aktiv = 1 And EinsatzAkt.ZielN <> 0 And EinsatzAkt.ZielE <> 0 And Lat <> 0 And Lon <> 0 Then
                lblEntfernung.Text = GISClass.EntfernungFormatted(Lat, Lon, EinsatzAkt.ZielN, EinsatzAkt.ZielE)
            Else
                lblEntfernung.Text = ""
            End If

            If cl.IsConnected Or cl2.IsConnected Then
                lblClientStatus.Text = If(cl.IsConnected, "Online", "Online (2)")
                lblClientStatus.BackColor = Color.FromArgb(63, 255, 63)
            Else
                lblClientStatus.Text = "Offline"
                lblClientStatus.BackColor = Color.Red
            End If

            Dim Einsatz As String = EinsatzAkt.Aktiv.ToString & EinsatzAkt.Zeit.ToString & EinsatzAkt.StichwortText & EinsatzAkt.Ort & EinsatzAkt.ZielN.ToString
            If Einsatz <> AktualisierenEinsatz Then
                AktualisierenEinsatz = Einsatz
                SetzeKontextMenuKarte()
            End If
        Catch ex As Exception
            ErrLogWrite("Aktualisieren:" & ex.ToString)
        End Try
    End Sub

    Public Sub StatusInfo(ByVal T As String)
        If Me.InvokeRequired Then
            Dim d As New StatusInfoDelegate(AddressOf StatusInfo)
            Me.Invoke(d, New Object() {T})
        Else
            lblStatus3.Text = T
        End If
    End Sub

    ''' <summary>
    ''' Status 1-4 and 6-8 for the right-clicked vehicle; the number is the end of the item name.
    ''' The status goes to the server and, when StatusZuEDoku is 3 or 4, to the documentation.
    ''' </summary>
    Private Sub mniFzgStatus_Click(sender As Object, e As EventArgs) Handles mniFzgStatus1.Click, mniFzgStatus2.Click, mniFzgStatus3.Click, mniFzgStatus4.Click, mniFzgStatus6.Click, mniFzgStatus7.Click, mniFzgStatus8.Click
        If Val(lblFzgSelected) >= 200 And Val(lblFzgSelected) < 320 Then
            Dim k As Integer = CInt(lblFzgSelected) - 200
            If Fzg(k) IsNot Nothing AndAlso Fzg(k).FMS <> "" Then
                Dim St As Integer = CInt(Val(CType(sender, ToolStripMenuItem).Name.Replace("mniFzgStatus", "")))
                Dim Zeit As Date = Now
                SetStatus(Fzg(k).FMS, St, Zeit)
                SendeAAF(Fzg(k).FahrzeugClass2String(Fzg(k), Delimiter))
                If EDAkt.Aktiv > 0 And (StatusZuEDoku = 3 Or StatusZuEDoku = 4) Then
                    FrmEDoku.EinheitenSetzeStatus(Fzg(k).FMS, St, Zeit, StatusZuEDoku = 4, False)
                End If
                Aktualisieren()
            End If
        End If
    End Sub

    Private Sub mniFzgPositionLoeschen_Click(sender As Object, e As EventArgs) Handles mniFzgPositionLoeschen.Click
        If Val(lblFzgSelected) >= 200 And Val(lblFzgSelected) < 320 Then
            Dim k As Integer = CInt(lblFzgSelected) - 200
            If Fzg(k) IsNot Nothing AndAlso Fzg(k).FMS <> "" Then
                SetPosition(Fzg(k).FMS, New PointF(0, 0), Now)
                SendeAAF(Fzg(k).FahrzeugPos2String(Fzg(k), Delimiter))
                PbRefresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pages the strip: overviews 1-5 show the vehicle file's slots from 0, 12, 24, 36 and 48,
    ''' incidents 1-4 the documentation's units from 72, 84, 96 and 108.
    ''' </summary>
    Private Sub mniFzgSeite_Click(sender As Object, e As EventArgs) Handles mniFzgUebersicht1.Click, mniFzgUebersicht2.Click, mniFzgUebersicht3.Click, mniFzgUebersicht4.Click, mniFzgUebersicht5.Click, mniFzgEinsatz1.Click, mniFzgEinsatz2.Click, mniFzgEinsatz3.Click, mniFzgEinsatz4.Click
        Dim Items() As ToolStripMenuItem = {mniFzgUebersicht1, mniFzgUebersicht2, mniFzgUebersicht3, mniFzgUebersicht4, mniFzgUebersicht5, mniFzgEinsatz1, mniFzgEinsatz2, mniFzgEinsatz3, mniFzgEinsatz4}
        Dim Offsets() As Integer = {0, 12, 24, 36, 48, 72, 84, 96, 108}
        Dim i As Integer = Array.IndexOf(Items, sender)
        FzgOffset = Offsets(i)
        For j As Integer = 0 To UBound(Items)
            Items(j).Checked = (j = i)
        Next
        FzgTagUpdate()
        Aktualisieren()
    End Sub

    Private Sub lblGPS_Click(sender As Object, e As EventArgs) Handles lblGPS.Click
        If GPSInfo IsNot Nothing AndAlso GPSInfo.Fix > 1 Then
            CenterMapLatLon(GPSInfo.Lat, GPSInfo.Lon, True)
        Else
            Dim f As FahrzeugClass = Fzg.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.FMS <> "" AndAlso x.FMS = EigeneKennung)
            If f IsNot Nothing AndAlso f.Position.X <> 0 And f.Position.Y <> 0 Then CenterMapLatLon(f.Position.Y, f.Position.X, True)
        End If
    End Sub

    'Drucken und Speichern

    ''' <summary>
    ''' Copies the visible map (Panel1 with the map and its symbols) into formImage for printing
    ''' and saving.
    ''' </summary>
    Private Sub GetFormImage()
        formImage = New Bitmap(Math.Max(1, Panel1.ClientSize.Width), Math.Max(1, Panel1.ClientSize.Height))
        Panel1.DrawToBitmap(formImage, New Rectangle(0, 0, formImage.Width, formImage.Height))
    End Sub

    ''' <summary>
    ''' Incident order of EinsatzAkt on one A4 portrait page in millimetres, laid out like
    ''' FrmTEL_Einsatz.pdEinsatz_PrintPage: left margin 10, width 187.
    ''' </summary>
    Private Sub myPrintDocument_PrintPage(sender As Object, e As PrintPageEventArgs) Handles myPrintDocument.PrintPage
        Dim gr As Graphics = e.Graphics
        gr.PageUnit = GraphicsUnit.Millimeter
        Dim l As Single = 10, t As Single = 10, w As Single = 187
        Dim pFrm As New Pen(Color.Black, 0.25F)
        Dim fntB12 As New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold)
        Dim fntN10 As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular)
        Dim fmtDef As StringFormat = CType(StringFormat.GenericTypographic.Clone, StringFormat)
        fmtDef.Alignment = StringAlignment.Center
        Dim fmtL As StringFormat = CType(StringFormat.GenericTypographic.Clone, StringFormat)
        Dim Satz As String

        gr.DrawString("Einsatzauftrag" & If(EDDruckName <> "", " - " & EDDruckName, ""), fntN10, Brushes.Black, New RectangleF(l, t, w, 6), fmtL)
        Satz = EinsatzAkt.StichwortText
        gr.DrawString(Satz, FontFit(gr, Satz, New SizeF(w, 12), 20, FontStyle.Bold), Brushes.Black, New RectangleF(l, t + 6, w, 12), fmtDef)
        Satz = Trim(EinsatzAkt.Ort & ", " & Trim(EinsatzAkt.Strasse & " " & EinsatzAkt.Hausnummer)).Trim(","c, " "c)
        gr.DrawString(Satz, FontFit(gr, Satz, New SizeF(w, 12), 20, FontStyle.Bold), Brushes.Black, New RectangleF(l, t + 18, w, 12), fmtDef)
        Satz = EinsatzAkt.Text
        gr.DrawString(Satz, FontFit(gr, Satz, New SizeF(w, 12), 18, FontStyle.Regular), Brushes.Black, New RectangleF(l, t + 30, w, 12), fmtDef)
        Satz = ""
        If EinsatzAkt.MeldenderName.Trim <> "" Or EinsatzAkt.MeldenderTel.Trim <> "" Then Satz = "Meldender: " & EinsatzAkt.MeldenderName.Trim & " " & EinsatzAkt.MeldenderTel.Trim
        gr.DrawString(Satz, fntN10, Brushes.Black, New RectangleF(l, t + 42, w, 6), fmtDef)

        gr.DrawLine(pFrm, l, t + 49, l + w, t + 49)
        Satz = "Alarm: " & EinsatzAkt.Zeit.ToString("dd.MM.yy HH:mm")
        If EinsatzAkt.ZielN <> 0 And EinsatzAkt.ZielE <> 0 Then Satz &= "     Ziel: " & EinsatzAkt.ZielN.ToString("0.00000", CultureInfo.InvariantCulture) & "° N  " & EinsatzAkt.ZielE.ToString("0.00000", CultureInfo.InvariantCulture) & "° O"
        gr.DrawString(Satz, fntB12, Brushes.Black, New RectangleF(l, t + 51, w, 8), fmtL)
        Satz = Trim(EinsatzAkt.ObjektInfo1 & "  " & EinsatzAkt.ObjektInfo2)
        gr.DrawString(Satz, fntN10, Brushes.Black, New RectangleF(l, t + 59, w, 10), fmtL)

        gr.DrawString("Lage:", fntB12, Brushes.Black, New RectangleF(l + 1.5F, t + 72, w * 0.5F, 8), fmtL)
        gr.DrawRectangle(pFrm, l, t + 70, w * 0.74F, 30)
        gr.DrawString("Maßnahmen:", fntB12, Brushes.Black, New RectangleF(l + 1.5F, t + 103, w * 0.5F, 8), fmtL)
        gr.DrawRectangle(pFrm, l, t + 101, w * 0.74F, 30)

        ' Alarmed units AF1..AF9: their text, else their FMS.
        Satz = ""
        Dim AF() As String = {EinsatzAkt.AF1Text & "|" & EinsatzAkt.AF1FMS, EinsatzAkt.AF2Text & "|" & EinsatzAkt.AF2FMS, EinsatzAkt.AF3Text & "|" & EinsatzAkt.AF3FMS,
                              EinsatzAkt.AF4Text & "|" & EinsatzAkt.AF4FMS, EinsatzAkt.AF5Text & "|" & EinsatzAkt.AF5FMS, EinsatzAkt.AF6Text & "|" & EinsatzAkt.AF6FMS,
                              EinsatzAkt.AF7Text & "|" & EinsatzAkt.AF7FMS, EinsatzAkt.AF8Text & "|" & EinsatzAkt.AF8FMS, EinsatzAkt.AF9Text & "|" & EinsatzAkt.AF9FMS}
        For Each s As String In AF
            Dim p() As String = s.Split("|"c)
            Dim Einheit As String = If(p(0).Trim <> "", p(0).Trim, p(1).Trim)
            If Einheit <> "" Then Satz &= Strings.Left(Einheit, 18) & vbCrLf
        Next
        gr.DrawString("Einheiten", fntB12, Brushes.Black, New RectangleF(l + (w * 0.76F) + 1, t + 72, w * 0.235F, 8), fmtL)
        gr.DrawString(Satz.Trim, fntN10, Brushes.Black, New RectangleF(l + (w * 0.76F) + 1, t + 80, w * 0.235F, 50), fmtL)
        gr.DrawRectangle(pFrm, l + (w * 0.76F), t + 70, w * 0.24F, 61)

        gr.DrawString("Beginn: ____________     Ende: ____________     Kilometer: ________", fntB12, Brushes.Black, New RectangleF(l, t + 136, w, 8), fmtL)
        gr.DrawString("Zeit", fntN10, Brushes.Black, New RectangleF(l + 7.5F, t + 147, w * 0.3F, 6), fmtL)
        gr.DrawString("Meldung", fntN10, Brushes.Black, New RectangleF(l + (w * 0.4F), t + 147, w * 0.5F, 6), fmtL)
        Satz = vbCrLf & "_____    _____________________________________"
        gr.DrawString(Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz, New Font(FontFamily.GenericSansSerif, 20, FontStyle.Regular), Brushes.LightGray, New RectangleF(l + 1.5F, t + 147, w * 0.96F, 115), fmtL)
        gr.DrawRectangle(pFrm, l, t + 145, w, 120)

        Satz = "Gedruckt am " & Now.ToString("dd.MM.yyyy HH:mm") & " mit " & AppName & " v" & My.Application.Info.Version.ToString(3)
        If DemoMode > 0 Then Satz &= vbCrLf & "DEMO-VERSION"
        gr.DrawString(Satz, fntN10, Brushes.Black, New RectangleF(l, t + 267, w, 12), fmtL)
    End Sub

    'Taktische Zeichen

    ''' <summary>
    ''' Ends a right-drag of a tactical symbol: a move (eObjMove 1) takes the new centre as its
    ''' position, an arrow (eObjMove 2) takes the mouse point as the arrow tip. A change goes out
    ''' as update 61 with the field order of mniEdObjektPfeilLoesch_Click.
    ''' </summary>
    Sub eObjMouseUp(sender As Object, e As MouseEventArgs)
        Dim Img As PictureBox = CType(sender, PictureBox)
        If Not edToDrawColl.Contains(Img.Tag.ToString) Then eObjMove = 0 : Exit Sub
        Dim eObj As edObjektClass = CType(edToDrawColl(Img.Tag.ToString), edObjektClass)
        Dim Geaendert As Boolean = False
        If eObjMove = 1 And Img.Location <> eLocOrig Then
            Dim p As PointD = LatLonFromTileD(Tile(0, 0).X, Img.Left + Img.Width \ 2, Tile(0, 0).Y, Img.Top + Img.Height \ 2)
            eObj.CoordN = p.Y : eObj.CoordE = p.X
            Geaendert = True
        End If
        If eObjMove = 2 Then
            ' Without a drag the move handler has already reset the arrow to 0.
            If Img.ContextMenuStrip Is Nothing Then
                Dim m As Point = PictureBox1.PointToClient(MousePosition)
                Dim p As PointD = LatLonFromTileD(Tile(0, 0).X, m.X, Tile(0, 0).Y, m.Y)
                eObj.PfeilCoordN = p.Y : eObj.PfeilCoordE = p.X
            End If
            Geaendert = True
        End If
        eObj.Sichtbar = True
        eObjMove = 0
        Me.Cursor = Cursors.Default
        ' The menus come back after this release has been handled, so the release that ends a
        ' drag does not open them.
        Dim Menue As ContextMenuStrip = If(eObj.IconFile.StartsWith("$"), mnuTELObjekt, mnuEdObjekt)
        Me.BeginInvoke(New MethodInvoker(Sub()
                                             Img.ContextMenuStrip = Menue
                                             PictureBox1.ContextMenuStrip = mnuKarteContext
                                         End Sub))
        If Geaendert And EDAkt.Aktiv = 1 Then
            Dim updateSend As String = eObj.ID & Delimiter2 & CInt(eObj.CoordN * 1000000).ToString & Delimiter2 & CInt(eObj.CoordE * 1000000).ToString & Delimiter2 & eObj.IconFile.Replace(IconDir, "") & Delimiter2 & eObj.Skalierung.ToString & Delimiter2 & eObj.Drehung.ToString & Delimiter2 & eObj.NameKurz & Delimiter2 & eObj.Bemerkung & Delimiter2 & eObj.URL & Delimiter2 & eObj.Typ & Delimiter2 & eObj.Abschnitt.ToString & Delimiter2 & eObj.Anzahl.ToString & Delimiter2 & eObj.Zusatz & Delimiter2 & CInt(eObj.PfeilCoordN * 1000000).ToString & Delimiter2 & CInt(eObj.PfeilCoordE * 1000000).ToString
            FrmEDoku.SendeUpdate(61, updateSend)
        End If
        PbRefresh()
    End Sub

    ''' <summary>
    ''' Opens the symbol's editor: the incident window for TEL symbols ("$" icons), FrmZeichen for
    ''' the others.
    ''' </summary>
    Sub eObjMouseDblClick(sender As Object, e As MouseEventArgs)
        eObjSelected = CType(sender, PictureBox).Tag.ToString
        If Not edToDrawColl.Contains(eObjSelected) Then Exit Sub
        If CType(edToDrawColl(eObjSelected), edObjektClass).IconFile.StartsWith("$") Then
            mniTELObjektBearb_Click(sender, e)
        Else
            mniEdObjektBearb_Click(sender, e)
        End If
    End Sub

    'Objekte (Objekte.txt)

    ''' <summary>
    ''' Writes LColl, one object a line: TextKurz;TextLang;URL;Layer;CoordE;CoordN;IconID, numbers
    ''' in en-US, ";" in texts as ":" and line breaks as "\n", ANSI like the .elk files.
    ''' </summary>
    Private Sub SaveObjekte(ByVal Dateiname As String, ByVal Anhaengen As Boolean)
        Try
            Dim ci As New CultureInfo("en-US")
            Using SW As New StreamWriter(Dateiname, Anhaengen, System.Text.Encoding.Default)
                For Each o As ObjektClass In LColl
                    SW.WriteLine(ObjektText(o.TextKurz) & ";" & ObjektText(o.TextLang) & ";" & ObjektText(o.URL) & ";" & o.Layer.ToString & ";" &
                                 o.CoordE.ToString("0.00000000", ci) & ";" & o.CoordN.ToString("0.00000000", ci) & ";" & o.IconID.ToString)
                Next
            End Using
        Catch ex As Exception
            ErrLogWrite("SaveObjekte:" & ex.ToString)
        End Try
    End Sub

    Private Function ObjektText(ByVal T As String) As String
        Return (T & "").Replace(";", ":").Replace(vbCrLf, "\n").Replace(vbLf, "\n")
    End Function

    ''' <summary>
    ''' Reads Objekte.txt (format of SaveObjekte) into LColl, keyed "0", "1", ..., and gives each
    ''' object with an image its hidden PictureBox in ObjColl; ShowObjekte places and shows them.
    ''' </summary>
    Public Sub LoadObjekte()
        If Me.InvokeRequired Then
            Me.Invoke(New LoadObjekteDelegate(AddressOf LoadObjekte))
            Exit Sub
        End If
        Try
            For Each p As PictureBox In ObjColl
                p.Dispose()
            Next
            ObjColl.Clear()
            LColl.Clear()
            If Not File.Exists("Objekte.txt") Then Exit Sub
            Dim ci As New CultureInfo("en-US")
            For Each Zeile As String In File.ReadAllLines("Objekte.txt", System.Text.Encoding.Default)
                Dim s() As String = Zeile.Split(";"c)
                If s.Length < 7 Then Continue For
                Dim o As New ObjektClass
                o.TextKurz = s(0).Replace("\n", vbCrLf)
                o.TextLang = s(1).Replace("\n", vbCrLf)
                o.URL = s(2)
                o.Layer = CInt(Val(s(3)))
                o.CoordE = Double.Parse(s(4), ci)
                o.CoordN = Double.Parse(s(5), ci)
                o.IconID = CInt(Val(s(6)))
                Dim Index As Integer = LColl.Count
                LColl.Add(o, Index.ToString)
                If o.IconID >= 0 And o.IconID <= UBound(ImageObj) AndAlso ImageObj(o.IconID) IsNot Nothing Then
                    Dim ObjPic As New PictureBox
                    With ObjPic
                        .BackColor = Color.Transparent
                        .Parent = PictureBox1
                        .Width = ImageObj(o.IconID).Width
                        .Height = ImageObj(o.IconID).Height
                        .Image = ImageObj(o.IconID)
                        .Visible = False
                        .Tag = Index.ToString
                    End With
                    AddHandler ObjPic.MouseDoubleClick, AddressOf ObjDblClick
                    AddHandler ObjPic.MouseHover, AddressOf ObjMouseHover
                    AddHandler ObjPic.MouseDown, AddressOf ObjMouseDown
                    AddHandler ObjPic.MouseMove, AddressOf ObjMouseMove
                    AddHandler ObjPic.MouseUp, AddressOf ObjMouseUp
                    ObjColl.Add(ObjPic)
                End If
            Next
            ShowObjekte()
            PbRefresh()
        Catch ex As Exception
            ErrLogWrite("LoadObjekte:" & ex.ToString)
        End Try
    End Sub

    Sub ObjMouseHover(sender As Object, e As EventArgs)
        Dim o As ObjektClass = CType(LColl(CType(sender, PictureBox).Tag.ToString), ObjektClass)
        ToolTip1.ToolTipTitle = o.TextKurz
        ToolTip1.SetToolTip(CType(sender, Control), o.TextLang & If(o.URL <> "", vbNewLine & o.URL, ""))
    End Sub

    ''' <summary>
    ''' In admin mode the object is edited in FrmObjektInfo (and saved); otherwise a URL of the
    ''' object opens in the browser.
    ''' </summary>
    Sub ObjDblClick(sender As Object, e As MouseEventArgs)
        Dim p As PictureBox = CType(sender, PictureBox)
        Dim o As ObjektClass = CType(LColl(p.Tag.ToString), ObjektClass)
        If AdminModus > 0 Then
            FrmObjektInfo.cmbEbene.SelectedIndex = o.Layer
            FrmObjektInfo.txtTextKurz.Text = o.TextKurz
            FrmObjektInfo.txtTextLang.Text = o.TextLang
            FrmObjektInfo.txtUrl.Text = o.URL
            FrmObjektInfo.CoordE = o.CoordE
            FrmObjektInfo.CoordN = o.CoordN
            FrmObjektInfo.ImageID = o.IconID
            If FrmObjektInfo.ShowDialog() = DialogResult.OK Then
                o.TextKurz = FrmObjektInfo.txtTextKurz.Text
                o.TextLang = FrmObjektInfo.txtTextLang.Text
                o.URL = FrmObjektInfo.txtUrl.Text
                o.Layer = FrmObjektInfo.cmbEbene.SelectedIndex
                o.CoordE = FrmObjektInfo.CoordE
                o.CoordN = FrmObjektInfo.CoordN
                o.IconID = FrmObjektInfo.ImageID
                If ImageObj(o.IconID) IsNot Nothing Then
                    p.Image = ImageObj(o.IconID) : p.Width = p.Image.Width : p.Height = p.Image.Height
                End If
                SaveObjekte("Objekte.txt", False)
                ShowObjekte()
                PbRefresh()
            End If
        ElseIf o.URL.Contains("://") Then
            FrmWebBrowser.Show()
            FrmWebBrowser.wb.Navigate(o.URL)
            FrmWebBrowser.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' In admin mode a left drag moves an object (ObjMove 1); the release stores and saves the new
    ''' position.
    ''' </summary>
    Sub ObjMouseDown(sender As Object, e As MouseEventArgs)
        If AdminModus > 0 And e.Button = MouseButtons.Left Then
            ObjMove = 1
            Orig = e.Location
            eLocOrig = CType(sender, PictureBox).Location
        Else
            ObjMove = 0
        End If
    End Sub

    Sub ObjMouseMove(sender As Object, e As MouseEventArgs)
        If ObjMove = 1 And e.Button = MouseButtons.Left Then
            Dim p As PictureBox = CType(sender, PictureBox)
            p.Left += e.X - Orig.X
            p.Top += e.Y - Orig.Y
        End If
    End Sub

    Sub ObjMouseUp(sender As Object, e As MouseEventArgs)
        If ObjMove = 1 Then
            ObjMove = 0
            Dim p As PictureBox = CType(sender, PictureBox)
            If p.Location = eLocOrig Then Exit Sub
            Dim o As ObjektClass = CType(LColl(p.Tag.ToString), ObjektClass)
            Dim pos As PointD = LatLonFromTileD(Tile(0, 0).X, p.Left + p.Width \ 2, Tile(0, 0).Y, p.Top + p.Height \ 2)
            o.CoordN = pos.Y : o.CoordE = pos.X
            SaveObjekte("Objekte.txt", False)
            ShowObjekte()
            PbRefresh()
        End If
    End Sub

    'Online-Update

    ''' <summary>
    ''' At most once a day fetches UpdateURL into AppName.upd; wbDFCompletedConfig replaces the
    ''' file and calls CheckUpdateTxt. An empty UpdateURL means no check.
    ''' </summary>
    Private Sub TimerOnlineUpdateCheck_Tick(sender As Object, e As EventArgs) Handles TimerOnlineUpdateCheck.Tick
        If UpdateURL = "" Or InternetIsOffline Then Exit Sub
        If Now.Subtract(CurrentLizenzUpdateCheck).TotalHours < 24 Then Exit Sub
        CurrentLizenzUpdateCheck = Now
        Try
            Dim wc As New CGWebClient
            wc.Filename = AppName & ".upd"
            wc.Proxy = HTTPProxy
            AddHandler wc.DownloadFileCompleted, AddressOf wbDFCompletedConfig
            wc.DownloadFileAsync(New Uri(UpdateURL), wc.Filename & ".tmp")
        Catch ex As Exception
            ErrLogWrite("OnlineUpdateCheck:" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads AppName.upd, "Key=Value" lines: Version (x.y.z), URL and Text. A version above the
    ''' running one is shown in lblStatus3 (a click opens URL), and with AutoUpdate the update
    ''' script runs on exit.
    ''' </summary>
    Private Sub CheckUpdateTxt()
        Try
            Dim sVersion As String = "", URL As String = "", Txt As String = ""
            For Each Zeile As String In File.ReadAllLines(AppName & ".upd")
                Dim i As Integer = Zeile.IndexOf("="c)
                If i < 1 Then Continue For
                Select Case Zeile.Substring(0, i).Trim.ToLower
                    Case "version" : sVersion = Zeile.Substring(i + 1).Trim
                    Case "url" : URL = Zeile.Substring(i + 1).Trim
                    Case "text" : Txt = Zeile.Substring(i + 1).Trim
                End Select
            Next
            Dim Neu As System.Version = Nothing
            If Not System.Version.TryParse(sVersion, Neu) OrElse Neu <= My.Application.Info.Version Then Exit Sub
            lblStatus3.Text = "Neue Version " & sVersion & " verfügbar. " & Txt
            lblStatus3.Tag = URL
            lblStatus3.BackColor = Color.Yellow
            If AutoUpdate > 0 Then UpdateOnExit = True
        Catch ex As Exception
            ErrLogWrite("CheckUpdateTxt:" & ex.ToString)
        End Try
    End Sub

End Class
