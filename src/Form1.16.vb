' Drives the map's zoom steps and map-source switches, the periodic housekeeping tick, and the
' intake of radio calls, short data messages and vehicle status changes for the main form. Zoom
' and source switches share the form's Zoom, MapSourceNum, CenterPos and Tile state: a source
' switch first stores the current centre in CenterPos, then ZoomWechseln clamps Zoom to the new
' source's range, rebuilds the empty tile grid and recentres on that stored position.
' TimerUpdate_Tick flips TimerUpdateStatus on each tick, so due orders make the order buttons
' blink on alternate ticks. Status updates write both the Fzg array and the FMScoll collection
' keyed by FMS number, set change flags, and for status 2 can also report the station position to
' the connected servers.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    'Karten

    'Messen

    'Eigene Kartenbilder

    'Map Refresh

    'InternetIO

    Private Sub ZoomOut(Optional ByVal DoNotCenter As Boolean = False)
        ' Single step out. DoNotCenter is passed through so a caller can keep the current view
        ' instead of recentring on CenterPos.
        ZoomWechseln(-1, DoNotCenter)
    End Sub

    ''' <summary>
    ''' One zoom level out (-1) or in (+1), within the map source's range; the tiles are reloaded
    ''' and the map centred again on CenterPos unless DoNotCenter.
    ''' </summary>
    Private Sub ZoomWechseln(Schritt As Integer, DoNotCenter As Boolean)
        ' SaveZoomOut holds btnZoomP and SaveZoomIn holds btnZoomM. Both values are written back
        ' at the end of the method, after the buttons have been disabled during the reload.
        Dim SaveZoomOut As Boolean = btnZoomP.Enabled
        Dim SaveZoomIn As Boolean = btnZoomM.Enabled
        ' CenterPos keeps longitude in X and latitude in Y. Both are read before Zoom changes, so
        ' the same geographic point can be recentred afterwards.
        Dim LastLat As Single = CenterPos.Y
        Dim LastLon As Single = CenterPos.X
        Try
            HideObjekte()
            PictureBox1.Refresh()
            Zoom += Schritt
            ' Both timers stay off until the end of the method. They are switched on again there
            ' even if something in the Try throws.
            Timer1.Enabled = False
            TimerUpdate.Enabled = False

            ' Clamping uses the current MapSourceNum, so a caller that switches the source first
            ' gets Zoom pulled into the new range in one call. For example, Zoom 19 with ZoomMax
            ' 17 steps to 18 and is then set to 17.
            If Zoom < MapSource(MapSourceNum).ZoomMin Then Zoom = MapSource(MapSourceNum).ZoomMin
            If Zoom > MapSource(MapSourceNum).ZoomMax Then Zoom = MapSource(MapSourceNum).ZoomMax
            If Zoom = MapSource(MapSourceNum).ZoomMin Then
                btnZoomM.Enabled = False
            Else
                btnZoomM.Enabled = True
            End If
            If Zoom < MapSource(MapSourceNum).ZoomMax Then
                btnZoomP.Enabled = True
            End If

            btnZoomM.Enabled = False
            btnZoomP.Enabled = False

            lblZoom.Text = Zoom.ToString

            ' Web Mercator projection onto a world 256·2^Zoom pixels wide. Example: lat 0, lon 0
            ' at Zoom 10 gives sinLatitude 0 and pixelX = 0.5·256·1024 = 131072; pixelY is also
            ' 131072.
            Dim sinLatitude As Double = Math.Sin(LastLat * Math.PI / 180)
            Dim pixelX As Single = ((LastLon + 180) / 360) * 256 * Math.Pow(2, Zoom)
            Dim pixelY As Single = (0.5 - Math.Log((1 + sinLatitude) / (1 - sinLatitude)) / (4 * Math.PI)) * 256 * Math.Pow(2, Zoom)

            ' Tile index of the centre minus 4, so the grid starts four tiles left of and above
            ' the tile holding the centre. In the example above, 131072/256 = 512, so NewX = NewY
            ' = 508.
            Dim NewX As Integer = Math.Floor(pixelX / 256) - 4
            Dim NewY As Integer = Math.Floor(pixelY / 256) - 4
            ' DoEvents lets queued window messages and event handlers run here, while the timers
            ' are off but before the grid is rebuilt.
            My.Application.DoEvents()

            ' Every base cell and all three overlay layers of every cell are reset to the empty
            ' tile, each tagged "ix/iy" with its grid position. This way no tile of the old zoom
            ' level stays in the grid while SetTiles fills it.
            For ix As Integer = 0 To UBound(Pic, 1)
                For iy As Integer = 0 To UBound(Pic, 2)
                    Pic(ix, iy) = My.Resources.LeerKachel
                    Pic(ix, iy).Tag = ix.ToString & "/" & iy.ToString
                    Ovl(0, ix, iy) = My.Resources.LeerKachel
                    Ovl(0, ix, iy).Tag = ix.ToString & "/" & iy.ToString
                    Ovl(1, ix, iy) = My.Resources.LeerKachel
                    Ovl(1, ix, iy).Tag = ix.ToString & "/" & iy.ToString
                    Ovl(2, ix, iy) = My.Resources.LeerKachel
                    Ovl(2, ix, iy).Tag = ix.ToString & "/" & iy.ToString
                Next iy
            Next ix

            SetTiles(NewX, NewY, True)
        Catch ex As Exception
        End Try
        ' Runs whether or not the Try failed. Icons are rescaled, the view is recentred on the
        ' saved latitude/longitude unless DoNotCenter is set, and PictureBox1 is shown in place of
        ' PictureBoxX.
        IconZoomScaleAdjust()
        If Not DoNotCenter Then SetCenterLatLon(LastLat, LastLon)
        PictureBox1.Visible = True
        PictureBoxX.Visible = False

        SetzeKontextMenuKarte()
        PbRefresh()
        UpdateScale()

        ' Restores the states read on entry, replacing any enable values set inside the Try.
        btnZoomM.Enabled = SaveZoomIn
        btnZoomP.Enabled = SaveZoomOut
        Timer1.Enabled = True
        TimerUpdate.Enabled = True
        ' Timer1 is always left at a 1000 ms interval after a zoom step.
        Timer1.Interval = 1000
    End Sub

    ''' <summary>
    ''' Housekeeping run on each TimerUpdate tick. The cursor position and the time are stored at
    ''' its end, so the mouse and clock checks compare this tick with the previous one.
    ''' </summary>
    Private Sub TimerUpdate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerUpdate.Tick
        ' MousePosition is in screen coordinates. This fires only when the cursor sat at the
        ' top-left screen corner (0,0) on this tick and the one before, and the quick-button
        ' window is hidden.
        If MousePosition.X = 0 And MousePosition.Y = 0 And Me.LastMousePosition.X = 0 And Me.LastMousePosition.Y = 0 And Not FrmQuickButton.Visible Then
            'Wenn Maus 2x stehen bleibt, dann Quickbutton anzeigen 
            FrmQuickButton.Visible = True
            FrmQuickButton.TopMost = True
            FrmQuickButton.BringToFront()
        End If
        Aktualisieren()

        ' The offline notice is repeated on each tick for 45 seconds after InternetIsOfflineTime.
        ' After that the offline flag and counter are reset and the status line cleared, so a
        ' later failure can set them again.
        If InternetIsOffline Then
            If Now.Subtract(Me.InternetIsOfflineTime).TotalSeconds > 45 Then
                Me.InternetIsOfflineCount = 0
                InternetIsOffline = False
                StatusInfo("")
            Else
                StatusInfo("Internet Verbindung nicht verfügbar!")
            End If
        End If

        ' TimerUpdateStatus flips at the end of each tick, so due orders make the order buttons
        ' alternate between red and the default colour. During the red phase the quick button also
        ' shows "!" when visible.
        If edAuftraegeTerminFaellig Then
            If TimerUpdateStatus Then
                FrmEDoku.btnAuftraege.BackColor = Color.Red
                If FrmQuickButton.Visible Then
                    FrmQuickButton.btnAufträge.BackColor = Color.Red
                    FrmQuickButton.btnAufträge.Text = "!"
                    FrmQuickButton.btnAufträge.TextImageRelation = TextImageRelation.TextAboveImage
                End If
            Else
                FrmEDoku.btnAuftraege.BackColor = Color.FromKnownColor(KnownColor.Control)
                If FrmQuickButton.Visible Then
                    FrmQuickButton.btnAufträge.BackColor = Color.FromKnownColor(KnownColor.Control)
                    FrmQuickButton.btnAufträge.Text = ""
                    FrmQuickButton.btnAufträge.TextImageRelation = TextImageRelation.Overlay
                End If
            End If
        Else
            ' When nothing is due, the reset to the default colour runs only while the quick
            ' button is still coloured. Its colour is checked even when the window is hidden.
            If FrmQuickButton.btnAufträge.BackColor <> Color.FromKnownColor(KnownColor.Control) Then
                FrmEDoku.btnAuftraege.BackColor = Color.FromKnownColor(KnownColor.Control)
                If FrmQuickButton.Visible Then
                    FrmQuickButton.btnAufträge.BackColor = Color.FromKnownColor(KnownColor.Control)
                    FrmQuickButton.btnAufträge.Text = ""
                    FrmQuickButton.btnAufträge.TextImageRelation = TextImageRelation.Overlay
                End If
            End If
        End If

        ' CInt rounds the remaining days to the nearest whole number, so 10.6 days gives 11. The
        ' warning appears for 2 to 30 days and only when lblStichwort is empty, so it never
        ' replaces other text there.
        Dim LicDays As Integer = CInt(Lic.Expiration.Subtract(Now).TotalDays)
        If LicDays > 1 And LicDays < 31 Then
            If lblStichwort.Text = "" Then lblStichwort.Text = "Ihre Lizenz läuft in " & LicDays.ToString & " Tagen ab!"
        End If

        ' A demo session ends once it has run longer than DemoRunTime minutes since StartTime. It
        ' also ends when the clock differs by more than 2 minutes, in either direction, from the
        ' previous tick's TimeCheck, for example after the system time is set forward or back.
        If DemoMode > 0 Then
            If Now.Subtract(StartTime).TotalMinutes > DemoRunTime Or
                    Math.Abs(Now.Subtract(TimeCheck).TotalMinutes) > 2 Then

                Try
                    ' A failure to disconnect is ignored, so the shutdown still proceeds.
                    If cl.IsConnected Then cl.Disconnect()
                Catch ex As Exception
                End Try

                ' Server addresses are blanked and the timer stopped before the blocking message
                ' box; then End terminates the process. The lines after this block are not reached
                ' in that case.
                Server1Adr = ""
                Server2Adr = ""
                EDServer1Adr = ""
                EDServer2Adr = ""
                TimerUpdate.Enabled = False

                MessageBox.Show("Diese Demo-Version von " & AppName & "-Einsatzmanagement wird jetzt beendet.", AppName & " DEMO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                End
            End If
        End If
        ' Saved for the next tick's clock-jump and mouse-corner checks.
        Me.TimeCheck = Now
        Me.LastMousePosition = MousePosition

        TimerUpdateStatus = Not TimerUpdateStatus
    End Sub


    ''' <summary>
    ''' Switches to map source 1, also from its menu item. The centre is captured into CenterPos
    ''' first because a zoom step recentres on it.
    ''' </summary>
    Private Sub btnMapTypeH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMapTypeH.Click, mniMapSource1.Click
        MapTypeStr = "h"
        MapSourceNum = 1
        ZoomMin = MapSource(MapSourceNum).ZoomMin
        ZoomMax = MapSource(MapSourceNum).ZoomMax

        CenterPos = GetCenterLatLon()

        ' One ZoomOut lands inside the range because ZoomWechseln clamps to the already switched
        ' source. The repeated check only acts if that call stopped before reaching its clamp.
        If Zoom > ZoomMax Then ZoomOut()
        If Zoom > ZoomMax Then ZoomOut()

        If Zoom < ZoomMin Then ZoomIn()
        If Zoom < ZoomMin Then ZoomIn()

        mniMapSource1.Checked = True
        mniMapSource2.Checked = False
        mniMapSource3.Checked = False
        mniMapSource4.Checked = False
        mniMapSource5.Checked = False
        mniMapSource6.Checked = False
        mniMapSource7.Checked = False
        mniMapSource8.Checked = False
        mniMapSource9.Checked = False

        ' Reloads the grid from its current top-left tile, so the tiles come from the new source
        ' even when no zoom step was needed.
        SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True)
        SetzeKontextMenuKarte()
        PbRefresh()
    End Sub

    Private Sub btnMapTypeR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMapTypeR.Click, mniMapSource2.Click
        ' Source 2 may be absent. The click is then ignored, and the current source, zoom and menu
        ' marks stay unchanged.
        If MapSource(2) Is Nothing Then Exit Sub
        MapTypeStr = "r"
        MapSourceNum = 2
        ZoomMin = MapSource(MapSourceNum).ZoomMin
        ZoomMax = MapSource(MapSourceNum).ZoomMax

        CenterPos = GetCenterLatLon()

        If Zoom > ZoomMax Then ZoomOut()
        If Zoom > ZoomMax Then ZoomOut()

        If Zoom < ZoomMin Then ZoomIn()
        If Zoom < ZoomMin Then ZoomIn()

        mniMapSource1.Checked = False
        mniMapSource2.Checked = True
        mniMapSource3.Checked = False
        mniMapSource4.Checked = False
        mniMapSource5.Checked = False
        mniMapSource6.Checked = False
        mniMapSource7.Checked = False
        mniMapSource8.Checked = False
        mniMapSource9.Checked = False

        SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True)
        SetzeKontextMenuKarte()
        PbRefresh()
    End Sub

    Private Sub btnMapType3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMapType3.Click
        ' A CustImageMax of 0 or more makes the button toggle the custom images, showing a tick
        ' while they are on. Otherwise it toggles overlay layer 0 between overlay source 1 and 0,
        ' but only if overlay source 1 exists.
        If CustImageMax >= 0 Then
            MapTypeShowCustom = Not MapTypeShowCustom
            If MapTypeShowCustom Then
                btnMapType3.Image = My.Resources.Complete_OK
                btnMapType3.Refresh()
                SetCustomImages()
            Else
                btnMapType3.Image = Nothing
                btnMapType3.Refresh()
            End If
        Else
            If OverlaySource(1) IsNot Nothing Then
                ' Both branches refresh the menu checks and then reload the grid from the current
                ' top-left tile, so the overlay change shows at once.
                If OvlId(0) <> 1 Then
                    OvlId(0) = 1
                    mniOverlayChecks()
                    SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True)
                Else
                    OvlId(0) = 0
                    mniOverlayChecks()
                    SetTiles(Tile(0, 0).X, Tile(0, 0).Y, True)
                End If
            End If

        End If
        SetzeKontextMenuKarte()
        PbRefresh()

    End Sub


    'TETRA
    Public Sub ProcTCCall(ByVal T As String)
        ' Fields are split on Delimiter, and at least 12 are required (indices 0 to 11). They are:
        ' 1 the record type CALL, 2 radio ID, 3 call ID, 4/5 destination SSI and name, 6/7 source
        ' SSI and name, 8 source OPTA, 9 radio name, and 10/11 start and end as Date.ToBinary
        ' values.
        Dim q() As String = Split(T, Delimiter)

        If UBound(q) >= 11 Then
            If q(1) = "CALL" Then
                Dim i As Integer = 0
                ' A known call ID updates the existing entry. A new one is inserted at index 0,
                ' where i still points, so both paths fall through to the same update below.
                ' Inside this block cl is the new call record and hides the form's connection of
                ' the same name.
                If TCcall.Exists(Function(p) p.ID = q(3)) Then
                    i = TCcall.FindIndex(Function(p) p.ID = q(3))
                Else
                    Dim cl As New TCcallClass
                    cl.ID = q(3)
                    cl.destSSI = q(4)
                    cl.destName = q(5)
                    cl.srcSSI = q(6)
                    cl.srcName = q(7)
                    cl.tsStart = Date.FromBinary(CLng(Val(q(10)))).ToLocalTime
                    TCcall.Insert(0, cl)
                End If
                TCcall(i).destSSI = q(4)
                TCcall(i).destName = q(5)
                TCcall(i).srcSSI = q(6)
                TCcall(i).srcName = q(7)
                TCcall(i).srcOPTA = q(8)
                ' Val turns a non-numeric radio ID into 0 rather than throwing.
                TCcall(i).radioID = CInt(Val(q(2)))
                TCcall(i).radioName = q(9)
                TCcall(i).tsStart = Date.FromBinary(CLng(Val(q(10)))).ToLocalTime
                TCcall(i).tsEnd = Date.FromBinary(CLng(Val(q(11)))).ToLocalTime
                ' The live view is given the entry on every CALL record, including updates to a
                ' call ID already seen.
                FrmLive.AddCall(TCcall(i))
            End If
        End If
    End Sub

    Public Sub ProcSDS(ByVal ISSI As String, ByVal T As String)
        Dim ex As Boolean = False
        ' Every vehicle whose FMS or any of its three ISSIs equals the sender gets the message.
        ' One SDS can therefore be shown more than once if several vehicles share the number.
        For Each f As FahrzeugClass In FMScoll
            If f.FMS = ISSI Or f.ISSI1 = ISSI Or f.ISSI2 = ISSI Or f.ISSI3 = ISSI Then
                ex = True
                FrmLive.AddSDS(f, T)
            End If
        Next

        ' Unknown senders are shown under a temporary vehicle named after the ISSI, which is not
        ' added to FMScoll.
        If Not ex Then
            Dim f As New FahrzeugClass
            f.FMS = ISSI
            f.ISSI1 = ISSI
            f.Funkrufname = ISSI
            f.Name = ISSI
            FrmLive.AddSDS(f, T)
        End If
    End Sub


    Public Sub SetStatus(ByVal FMS As String, ByVal Status As Integer)
        ' Uses the current time as the status time.
        SetStatus(FMS, Status, Now)
    End Sub

    Public Sub SetStatus(ByVal FMS As String, ByVal Status As Integer, ByVal Zeit As Date)
        If FMS.Length = 0 Then Exit Sub
        ' Accepted statuses are 1–4 and 6–8. Status 6 passes, but unlike in SetStatusAll it gets
        ' no per-status time here.
        If Status < 1 Or Status = 5 Or Status > 8 Then Exit Sub '5 nicht vergeben, alle anderen Status nimmt sowieso nur PZS auf

        Try
            ' A 7-digit number between 2000000 and 9000000 (both excluded) that is not an FMS key
            ' is taken as an ISSI. It is replaced by the FMS of the first vehicle listing it as
            ' ISSI1–3; for example, "2345678" becomes that vehicle's FMS, and stays unchanged if
            ' no vehicle matches.
            If FMS.Length = 7 Then
                If IsNumber(FMS) Then
                    If Val(FMS) > 2000000 And Val(FMS) < 9000000 Then
                        If Not FMScoll.Contains(FMS) Then
                            For Each fz As FahrzeugClass In FMScoll
                                If fz.ISSI1 = FMS Or fz.ISSI2 = FMS Or fz.ISSI3 = FMS Then
                                    FMS = fz.FMS
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End If

            ' These stay 0 unless a status 2 moves a vehicle to its station. The server report
            ' below needs both to be non-zero.
            Dim LastLat As Single = 0
            Dim LastLon As Single = 0

            Dim f As New FahrzeugClass
            ' Every matching entry in the Fzg array is updated, not just the first.
            For i As Integer = LBound(Fzg) To UBound(Fzg)
                If Not Fzg(i) Is Nothing Then
                    If Fzg(i).FMS = FMS Then

                        Fzg(i).Status = Status
                        Fzg(i).ZeitStatus = Zeit
                        If Status = 1 Then Fzg(i).Status1Zeit = Zeit
                        If Status = 2 Then
                            Fzg(i).Status2Zeit = Zeit
                            ' Status 2 puts the vehicle at its station position when both
                            ' coordinates are positive. The map refresh flag is not set while
                            ' measuring or drawing is active.
                            If Fzg(i).PositionWache.X > 0 And Fzg(i).PositionWache.Y > 0 Then
                                Fzg(i).Position = Fzg(i).PositionWache
                                Fzg(i).ZeitPosition = Zeit
                                If Not MessenInProgress And Not zObj.ZeichnenAktiv Then RefreshRequired = True
                                LastLat = Fzg(i).PositionWache.X
                                LastLon = Fzg(i).PositionWache.Y
                            End If
                        End If
                        If Status = 3 Then Fzg(i).Status3Zeit = Zeit
                        If Status = 4 Then Fzg(i).Status4Zeit = Zeit
                        If Status = 7 Then Fzg(i).Status7Zeit = Zeit
                        If Status = 8 Then Fzg(i).Status8Zeit = Zeit

                    End If
                End If
            Next i
            ' FMScoll is keyed by the FMS string, and checking Contains first keeps Add from
            ' failing on a duplicate key. An unknown FMS gets a new entry named after the number,
            ' with no station position to apply.
            If FMScoll.Contains(FMS) Then
                f = DirectCast(FMScoll.Item(FMS), FahrzeugClass)
                f.Status = Status
                f.ZeitStatus = Zeit
                If Status = 1 Then f.Status1Zeit = Zeit
                If Status = 2 Then
                    f.Status2Zeit = Zeit
                    If f.PositionWache.X > 0 And f.PositionWache.Y > 0 Then
                        f.Position = f.PositionWache
                        f.ZeitPosition = Zeit
                        If Not MessenInProgress And Not zObj.ZeichnenAktiv Then RefreshRequired = True
                        LastLat = f.PositionWache.X
                        LastLon = f.PositionWache.Y
                    End If
                End If
                If Status = 3 Then f.Status3Zeit = Zeit
                If Status = 4 Then f.Status4Zeit = Zeit
                If Status = 7 Then f.Status7Zeit = Zeit
                If Status = 8 Then f.Status8Zeit = Zeit
            Else
                f.FMS = FMS
                f.Name = FMS
                f.Funkrufname = FMS
                f.Status = Status
                f.ZeitStatus = Zeit
                If Status = 1 Then f.Status1Zeit = Zeit
                If Status = 2 Then f.Status2Zeit = Zeit
                If Status = 3 Then f.Status3Zeit = Zeit
                If Status = 4 Then f.Status4Zeit = Zeit
                If Status = 7 Then f.Status7Zeit = Zeit
                If Status = 8 Then f.Status8Zeit = Zeit
                FMScoll.Add(f, FMS)
            End If

            ' The change flags are set to 1 on every accepted status. The timestamp update also
            ' needs the vehicle to be in edEinhFMSColl and EDAkt to be active.
            FMSchanged = 1

            If edEinhFMSColl.Contains(FMS) Then
                edChangedFzg = 1
                edChangedTELfzg = 1
                If EDAkt IsNot Nothing Then
                    If EDAkt.Aktiv > 0 Then UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
                End If
            End If

            If Status = 2 Then
                If Not LastLat = 0 And Not LastLon = 0 Then
                    ' Coordinates are formatted with six decimals in the en-US culture, so the
                    ' decimal separator is always a point; for example, 50.1234567 becomes
                    ' "50.123457". Each connected server gets the same encrypted line ending in
                    ' CRLF.
                    If cl.IsConnected Then cl.SendData(Encrypt(":FP:" & Delimiter & FMS & Delimiter & LastLat.ToString("0.000000", New Globalization.CultureInfo("en-US")) & Delimiter & LastLon.ToString("0.000000", New Globalization.CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbCrLf)
                    If cl2.IsConnected Then cl2.SendData(Encrypt(":FP:" & Delimiter & FMS & Delimiter & LastLat.ToString("0.000000", New Globalization.CultureInfo("en-US")) & Delimiter & LastLon.ToString("0.000000", New Globalization.CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbCrLf)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies a full status snapshot with all per-status times, including status 6. It has no
    ''' status-2 station move or server report, and it passes the vehicle to FrmLive.AddFMS in both
    ''' branches.
    ''' </summary>
    Public Sub SetStatusAll(ByVal FMS As String, ByVal Status As Integer, ByVal Zeit As Date, ByVal S1Zeit As Date, ByVal S2Zeit As Date, ByVal S3Zeit As Date, ByVal S4Zeit As Date, ByVal S7Zeit As Date, ByVal S8Zeit As Date, ByVal S6Zeit As Date)
        If Status < 1 Or Status = 5 Or Status > 8 Then Exit Sub '5 nicht vergeben, alle anderen Status nimmt sowieso nur PZS auf
        Try
            If FMS.Length = 7 Then
                If IsNumber(FMS) Then
                    If Val(FMS) > 2000000 And Val(FMS) < 9000000 Then
                        If Not FMScoll.Contains(FMS) Then
                            For Each fz As FahrzeugClass In FMScoll
                                If fz.ISSI1 = FMS Or fz.ISSI2 = FMS Or fz.ISSI3 = FMS Then
                                    FMS = fz.FMS
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End If

            Dim f As New FahrzeugClass
            For i As Integer = LBound(Fzg) To UBound(Fzg)
                If Not Fzg(i) Is Nothing Then
                    If Fzg(i).FMS = FMS Then
                        Fzg(i).Status = Status
                        Fzg(i).ZeitStatus = Zeit
                        ' Fzg array entries take a per-status time only if it is less than 24
                        ' hours old; a future time also passes. The FMScoll entry below takes all
                        ' of them unchanged.
                        If Now.Subtract(S1Zeit).TotalHours < 24 Then Fzg(i).Status1Zeit = S1Zeit
                        If Now.Subtract(S2Zeit).TotalHours < 24 Then Fzg(i).Status2Zeit = S2Zeit
                        If Now.Subtract(S3Zeit).TotalHours < 24 Then Fzg(i).Status3Zeit = S3Zeit
                        If Now.Subtract(S4Zeit).TotalHours < 24 Then Fzg(i).Status4Zeit = S4Zeit
                        If Now.Subtract(S6Zeit).TotalHours < 24 Then Fzg(i).Status6Zeit = S6Zeit
                        If Now.Subtract(S7Zeit).TotalHours < 24 Then Fzg(i).Status7Zeit = S7Zeit
                        If Now.Subtract(S8Zeit).TotalHours < 24 Then Fzg(i).Status8Zeit = S8Zeit
                    End If
                End If
            Next i

            If FMScoll.Contains(FMS) Then
                f = DirectCast(FMScoll.Item(FMS), FahrzeugClass)
                f.Status = Status
                f.ZeitStatus = Zeit
                f.Status1Zeit = S1Zeit
                f.Status2Zeit = S2Zeit
                f.Status3Zeit = S3Zeit
                f.Status4Zeit = S4Zeit
                f.Status6Zeit = S6Zeit
                f.Status7Zeit = S7Zeit
                f.Status8Zeit = S8Zeit

                FrmLive.AddFMS(f)
            Else
                f.FMS = FMS
                f.Funkrufname = FMS
                f.Name = FMS
                f.Status = Status
                f.ZeitStatus = Zeit
                f.Status1Zeit = S1Zeit
                f.Status2Zeit = S2Zeit
                f.Status3Zeit = S3Zeit
                f.Status4Zeit = S4Zeit
                f.Status6Zeit = S6Zeit
                f.Status7Zeit = S7Zeit
                f.Status8Zeit = S8Zeit
                FMScoll.Add(f, FMS)

                FrmLive.AddFMS(f)
            End If

            FMSchanged = 1
            If edEinhFMSColl.Contains(FMS) Then
                edChangedFzg = 1
                edChangedTELfzg = 1
                If EDAkt IsNot Nothing Then
                    If EDAkt.Aktiv > 0 Then UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
