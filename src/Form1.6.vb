' Handles the map-tile geometry and the GPS side of the main form. Tile indices become
' longitude/latitude and UTM bounding boxes, and startup creates the cache folders and fills the
' map-source menu and icon scale table. Position data comes either from a serial NMEA receiver
' (ConnectGPS opens the port and GPSDataReceived stores sentences) or from a location provider
' calling GPSUpdateLocationProvider, and GPSComPort "win" selects the latter. TimerGPS drives
' polling: for a serial port GPSUpdate checks timeouts, reconnects with growing intervals and
' paints lblGPS. Both paths call CheckSendGPS, which throttles position reports by age and
' distance, while GPSInfo holds the current fix and GPSInfoLast the last reported one.
Option Explicit On
Imports GPSDLL.GeoTools

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Returns the tile's bounding box as "minEasting,minNorthing,maxEasting,maxNorthing" in UTM,
    ''' with eight decimals and a dot as decimal separator whatever the culture. Corner 1 is the
    ''' tile's top-left (x, y) and corner 2 its bottom-right (x+1, y+1).
    ''' </summary>
    Public Function XYZoomToBBoxUTM(ByVal x As Int32, ByVal y As Int32, ByVal zoom As Int32) As String

        'XYZoom to BBox UTM WGS84
        Dim MapPxX As Integer = 256
        Dim MapPxY As Integer = 256
        ' With both pixel sizes at 256 the pixel factors cancel, leaving lon = x*360/2^zoom - 180.
        ' For example, zoom 1, x 1 gives 0 and x+1 = 2 gives 180.
        Dim nX1 As Double = ((x * MapPxY) * 360 / (MapPxY * 2 ^ zoom)) - 180
        ' Web Mercator row to latitude. With t = (0.5 - y/2^zoom)*4*PI, (e^t-1)/(e^t+1) equals
        ' tanh(t/2), and Asin of that gives the latitude. For zoom 1, y 1 gives t 0 and latitude
        ' 0; y 0 gives about 85.05 degrees. Latitude falls as y grows, so nY1 is the north edge.
        Dim nY1 As Double = Math.Asin((Math.Exp((0.5 - (y * MapPxX) / MapPxX / 2 ^ zoom) * 4 * Math.PI) - 1) / (Math.Exp((0.5 - y * MapPxX / 256 / 2 ^ zoom) * 4 * Math.PI) + 1)) * 180 / Math.PI
        Dim nX2 As Double = (((x + 1) * MapPxY) * 360 / (MapPxY * 2 ^ zoom)) - 180
        ' Same as nY1 one row further down, giving the tile's south edge.
        Dim nY2 As Double = Math.Asin((Math.Exp((0.5 - ((y + 1) * MapPxX) / MapPxX / 2 ^ zoom) * 4 * Math.PI) - 1) / (Math.Exp((0.5 - (y + 1) * MapPxX / 256 / 2 ^ zoom) * 4 * Math.PI) + 1)) * 180 / Math.PI

        ' Coordinate takes a Decimal, so the doubles are converted with CDec.
        Dim gc1 As New GPSconv.Coordinate(CDec(nY1), GPSconv.CoordinateType.Latitude)
        Dim gc2 As New GPSconv.Coordinate(CDec(nX1), GPSconv.CoordinateType.Longitude)
        Dim tmpUTM1 As New GPSconv.UTM(gc1, gc2)
        Dim gc3 As New GPSconv.Coordinate(CDec(nY2), GPSconv.CoordinateType.Latitude)
        Dim gc4 As New GPSconv.Coordinate(CDec(nX2), GPSconv.CoordinateType.Longitude)
        Dim tmpUTM2 As New GPSconv.UTM(gc3, gc4)
        ' Easting is taken from the west corner and northing from the south corner for the minimum
        ' values, then east and north for the maxima. Replacing "," keeps the output readable when
        ' the current culture uses a decimal comma.
        Dim SR As String() = {tmpUTM1.Easting.ToString("0.00000000").Replace(",", "."), tmpUTM2.Northing.ToString("0.00000000").Replace(",", ".") _
            , tmpUTM2.Easting.ToString("0.00000000").Replace(",", "."), tmpUTM1.Northing.ToString("0.00000000").Replace(",", ".")}

        XYZoomToBBoxUTM = String.Join(",", SR)

    End Function

    ''' <summary>
    ''' Longitude span of the loaded tile grid divided by its width in pixels. It measures from the
    ''' west edge of Tile(0,0) to the east edge of Tile(TileMax) (its X plus one). For example, zoom
    ''' 2, Tile(0,0).X = 1 and last tile X = 2 give (90 - (-90)) / (2*256) = 0.3515625 degrees per
    ''' pixel.
    ''' </summary>
    Private Function DegPerPixelX() As Double
        DegPerPixelX = ((((360 * (Tile(TileMax.X, TileMax.Y).X + 1) / 2 ^ Zoom) - 180) - ((360 * Tile(0, 0).X / 2 ^ Zoom) - 180)) / ((TileMax.X + 1) * 256))
    End Function

    Private Sub CheckImageDirs()
        Dim tmpPath As String = ""
        Try
            ' Each of the three base folders is created separately; a failure shows a message and
            ' End stops the whole program, so nothing later runs without these folders.
            If My.Computer.FileSystem.DirectoryExists(IconDir) = False Then
                My.Computer.FileSystem.CreateDirectory(IconDir)
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler beim Erstellen des Verzeichnisses für Icons (" & IconDir & ")! Bitte prüfen Sie die Berechtigungen. Das Programm wird jetzt beendet.", "Zugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

        Try
            If My.Computer.FileSystem.DirectoryExists(emIconDir) = False Then
                My.Computer.FileSystem.CreateDirectory(emIconDir)
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler beim Erstellen des Verzeichnisses für Fahrzeug-Icons (" & emIconDir & ")! Bitte prüfen Sie die Berechtigungen. Das Programm wird jetzt beendet.", "Zugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

        Try
            If My.Computer.FileSystem.DirectoryExists(ImageDir) = False Then
                My.Computer.FileSystem.CreateDirectory(ImageDir)
            End If
        Catch ex As Exception
            MessageBox.Show("Fehler beim Erstellen des Verzeichnisses für den Karten-Cache (" & ImageDir & ")! Bitte prüfen Sie die Berechtigungen. Das Programm wird jetzt beendet.", "Zugriffsfehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End Try

        ' One cache subfolder per configured map source, named by its Dir and appended directly to
        ' ImageDir with no separator added. Entries that are Nothing or have an empty Dir are
        ' skipped. These creations have no Try, so a failure here propagates to the caller.
        For Q As Int32 = LBound(MapSource) To UBound(MapSource)
            If MapSource(Q) IsNot Nothing Then
                If MapSource(Q).Dir <> "" Then
                    tmpPath = ImageDir & MapSource(Q).Dir
                    If My.Computer.FileSystem.DirectoryExists(tmpPath) = False Then
                        My.Computer.FileSystem.CreateDirectory(tmpPath)
                    End If
                End If
            End If
        Next
        ' Menu items exist for sources 1 to 9 only; index 0 and anything above 9 get no menu
        ' entry. MapSource must therefore reach at least index 9. An empty slot hides its item.
        If MapSource(1) IsNot Nothing Then
            mniMapSource1.Text = MapSource(1).Name
            mniMapSource1.Visible = True
        Else
            mniMapSource1.Visible = False
        End If
        If MapSource(2) IsNot Nothing Then
            mniMapSource2.Text = MapSource(2).Name
            mniMapSource2.Visible = True
        Else
            mniMapSource2.Visible = False
        End If
        If MapSource(3) IsNot Nothing Then
            mniMapSource3.Text = MapSource(3).Name
            mniMapSource3.Visible = True
        Else
            mniMapSource3.Visible = False
        End If
        If MapSource(4) IsNot Nothing Then
            mniMapSource4.Text = MapSource(4).Name
            mniMapSource4.Visible = True
        Else
            mniMapSource4.Visible = False
        End If
        If MapSource(5) IsNot Nothing Then
            mniMapSource5.Text = MapSource(5).Name
            mniMapSource5.Visible = True
        Else
            mniMapSource5.Visible = False
        End If
        If MapSource(6) IsNot Nothing Then
            mniMapSource6.Text = MapSource(6).Name
            mniMapSource6.Visible = True
        Else
            mniMapSource6.Visible = False
        End If
        If MapSource(7) IsNot Nothing Then
            mniMapSource7.Text = MapSource(7).Name
            mniMapSource7.Visible = True
        Else
            mniMapSource7.Visible = False
        End If
        If MapSource(8) IsNot Nothing Then
            mniMapSource8.Text = MapSource(8).Name
            mniMapSource8.Visible = True
        Else
            mniMapSource8.Visible = False
        End If
        If MapSource(9) IsNot Nothing Then
            mniMapSource9.Text = MapSource(9).Name
            mniMapSource9.Visible = True
        Else
            mniMapSource9.Visible = False
        End If

        ' Exactly the item matching MapSourceNum is checked; a MapSourceNum outside 1 to 9 leaves
        ' all nine unchecked.
        If MapSourceNum = 1 Then : mniMapSource1.Checked = True : Else : mniMapSource1.Checked = False : End If
        If MapSourceNum = 2 Then : mniMapSource2.Checked = True : Else : mniMapSource2.Checked = False : End If
        If MapSourceNum = 3 Then : mniMapSource3.Checked = True : Else : mniMapSource3.Checked = False : End If
        If MapSourceNum = 4 Then : mniMapSource4.Checked = True : Else : mniMapSource4.Checked = False : End If
        If MapSourceNum = 5 Then : mniMapSource5.Checked = True : Else : mniMapSource5.Checked = False : End If
        If MapSourceNum = 6 Then : mniMapSource6.Checked = True : Else : mniMapSource6.Checked = False : End If
        If MapSourceNum = 7 Then : mniMapSource7.Checked = True : Else : mniMapSource7.Checked = False : End If
        If MapSourceNum = 8 Then : mniMapSource8.Checked = True : Else : mniMapSource8.Checked = False : End If
        If MapSourceNum = 9 Then : mniMapSource9.Checked = True : Else : mniMapSource9.Checked = False : End If

        ' Every slot first gets 100, then zoom levels 1 to 21 are overwritten, so IconZoomScale
        ' must reach index 21. Low zooms (1-13) get 25, rising through 35, 50 and 75 to 100 at
        ' 17-18 and 125 at 19-21.
        For Q As Int32 = LBound(IconZoomScale) To UBound(IconZoomScale)
            IconZoomScale(Q) = 100
        Next Q

        For I As Int32 = 1 To 13
            IconZoomScale(I) = 25
        Next
        IconZoomScale(14) = 35
        IconZoomScale(15) = 50
        IconZoomScale(16) = 75
        IconZoomScale(17) = 100
        IconZoomScale(18) = 100
        IconZoomScale(19) = 125
        IconZoomScale(20) = 125
        IconZoomScale(21) = 125

    End Sub

    ''' <summary>
    ''' True enables each zoom button only while another step remains within the active source's
    ''' ZoomMin/ZoomMax. That branch never turns a button off, so a button already enabled keeps its
    ''' state. False disables both buttons.
    ''' </summary>
    Private Sub ZoomButtonsEnable(ByVal Ena As Boolean)

        If Ena = True Then
            If MapSource(MapSourceNum).ZoomMax > Zoom Then btnZoomP.Enabled = True
            If MapSource(MapSourceNum).ZoomMin < Zoom Then btnZoomM.Enabled = True
        Else
            btnZoomM.Enabled = Ena : btnZoomP.Enabled = Ena
        End If

    End Sub

    Private Function AngleBetweenPoints(ByVal DeltaY As Single _
           , ByVal DeltaX As Single) As Double
        ' Atan2 takes Y first and returns -180 to 180 degrees. DeltaY 1, DeltaX 1 gives 45; DeltaY
        ' 0, DeltaX -1 gives 180.
        Return Math.Atan2(DeltaY, DeltaX) * 180 / Math.PI
    End Function

    Private Sub TimerGPS_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerGPS.Tick
        ' Once shutdown has begun, End terminates the process from the timer instead of running
        ' another GPS cycle.
        If AppClosing = True Then
            End
        End If
        ' "win" means positions come from the location provider via GPSUpdateLocationProvider, so
        ' only the report throttle is needed. Any other value goes through the serial status and
        ' reconnect logic in GPSUpdate.
        If GPSComPort.ToLower = "win" Then
            CheckSendGPS()
        Else
            GPSUpdate()
        End If
    End Sub

    Private Sub ConnectGPS()
        ' Called from GPSUpdate and possibly other threads; Invoke reruns it on the form's thread
        ' because it touches serialPortGPS and labels.
        If Me.InvokeRequired Then
            Dim d As New ConnectGPSDelegate(AddressOf ConnectGPS)
            Me.Invoke(d)
        Else
            ' The port is closed first in every case, so switching to "" or "win" also releases a
            ' previously opened COM port.
            If serialPortGPS.IsOpen = True Then
                serialPortGPS.Close()
            End If
            If GPSComPort = "" Then

            ElseIf GPSComPort.ToLower = "win" Then

            Else


                Application.DoEvents()
                ' Clears the old fix and stamps both LastGoodData values with Now. This keeps
                ' GPSUpdate's timeout check from firing immediately on the new connection, and
                ' CheckSendGPS then waits its 65 s or 15 s before the next report.
                GPSInfo.Lat = 0 : GPSInfo.Lon = 0 : GPSInfo.Fix = 0
                GPSInfoLast.Lat = 0 : GPSInfoLast.Lon = 0
                GPSInfoLast.LastGoodData = Now : GPSInfo.LastGoodData = Now

                Try
                    With serialPortGPS
                        .PortName = GPSComPort
                        .BaudRate = GPSPortSpeed
                        .Parity = IO.Ports.Parity.None
                        .DataBits = 8
                        .StopBits = IO.Ports.StopBits.One
                        ' ReadLine in GPSDataReceived waits at most 1000 ms for a line end before
                        ' throwing, which lands in its Catch.
                        .ReadTimeout = 1000
                        .WriteTimeout = 600
                    End With
                    serialPortGPS.Open()
                    Application.DoEvents()
                    ' Discards whatever was buffered before the port settled, so the first line
                    ' read later starts cleanly.
                    serialPortGPS.ReadExisting()
                    GPSInfo.Connected = True
                Catch ex As Exception
                    lblStatus3.Text = "GPScon:" & ex.Message
                    lblStatus3.BackColor = Color.Red
                    GPSComError = True
                End Try
            End If
        End If

    End Sub

    Private Sub GPSDataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles serialPortGPS.DataReceived
        ' DataReceived is raised on a serial-port worker thread, so the handler reruns itself on
        ' the form's thread before touching GPSInfo and labels.
        If Me.InvokeRequired Then
            Dim d As New delGPSDataReceived(AddressOf GPSDataReceived)
            Me.Invoke(d, New Object() {sender, e})
        Else
            If serialPortGPS.IsOpen = False Then Exit Sub
            If AppClosing = True Then Exit Sub
            Dim str As String
            Try
                ' Any received data resets the back-off counter, so GPSUpdate returns to its
                ' 2-second timer interval.
                GPSTimeoutCount = 0
                ' Lines are read only while at least 10 bytes are buffered; a shorter remainder
                ' waits for the next event.
                While serialPortGPS.BytesToRead >= 10
                    Application.DoEvents()
                    str = serialPortGPS.ReadLine

                    ' Only lines longer than 8 characters starting with "$GP" count. Each accepted
                    ' line overwrites GPSInfo.NMEA, so after the loop only the latest sentence
                    ' remains. LastNMEAData is what GPSUpdate uses to show the "Suche GPS Sat"
                    ' state.
                    If str.Length > 8 Then
                        If str.Substring(0, 3) = "$GP" Then
                            GPSComError = False
                            GPSInfo.NMEA = str
                            GPSInfo.LastGoodData = Now : GPSInfo.LastNMEAData = Now
                            GPSInfo.AccuracyMeters = -1
                        End If
                    End If

                End While
                Application.DoEvents()
            Catch ex As Exception
                StatusInfo("GPSDR:" & ex.Message) : lblStatus3.BackColor = Color.Red : GPSComError = True
            End Try

        End If
    End Sub

    Public Sub GPSUpdateStatusLocationProvider(ByVal Status As Int32, ByVal Klartext As String)

        'Gibt den Status des GPS-Ortungs Status aus, Ist die Antenne noch da?
        Select Case Status
            ' Status 0 only changes the label. Statuses 1 to 3 also drop GPSInfo.Fix to 0, which
            ' stops CheckSendGPS (it needs Fix above 1). Values outside 0 to 3 are ignored.
            Case 0 : lblGPS.BackColor = Color.FromArgb(63, 255, 63) : lblGPS.Text = "GPS " & Klartext
            Case 1 : lblGPS.BackColor = Color.Yellow : lblGPS.Text = "GPS " & Klartext : GPSInfo.Fix = 0
            Case 2 : lblGPS.BackColor = Color.Yellow : lblGPS.Text = "GPS " & Klartext : GPSInfo.Fix = 0
            Case 3 : lblGPS.BackColor = Color.Red : lblGPS.Text = "GPS AUS!" : GPSInfo.Fix = 0
        End Select

    End Sub

    Public Sub GPSUpdateLocationProvider(ByVal Latitude As Double, ByVal Longitude As Double, ByVal Altitude As Double, ByVal Accuracy As Double)

        'Gibt die Koordinaten des GPS-Ortungs Status aus, oder zeigt den genauen Standort an
        'Damit kann man die Koordinaten in das Meldefahrzeug übernehmen, oder den Standort tracken
        GPSInfo.Connected = True
        ' LastGoodData is set to Now before CheckSendGPS runs, so its 12-second freshness test
        ' always passes for this call.
        GPSInfo.Lon = Longitude : GPSInfo.Lat = Latitude : GPSInfo.Alt = Altitude : GPSInfo.AccuracyMeters = Accuracy : GPSInfo.LastGoodData = Now

        ' Accuracy decides the fix grade: above 250 gives Fix 1 with no report, over 80 up to 250
        ' gives Fix 2, and 80 or less gives Fix 3. For example, 120 gives a yellow label, Fix 2,
        ' and a report through CheckSendGPS plus SetPosition. Fix is set before CheckSendGPS
        ' because that method needs Fix above 1.
        If Accuracy > 250 Then
            lblGPS.BackColor = Color.Red : GPSInfo.Fix = 1
        End If
        If Accuracy > 80 And Accuracy <= 250 Then
            lblGPS.BackColor = Color.Yellow : GPSInfo.Fix = 2
            CheckSendGPS()
            SetPosition(EigeneKennung, New PointD(GPSInfo.Lon, GPSInfo.Lat), Now)
        End If
        If Accuracy <= 80 Then
            lblGPS.BackColor = Color.FromArgb(63, 255, 63) : GPSInfo.Fix = 3
            CheckSendGPS()
            SetPosition(EigeneKennung, New PointD(GPSInfo.Lon, GPSInfo.Lat), Now)
        End If
        ' CInt rounds to the nearest whole metre, so 42.6 shows "GPS: 43m"; 5000 or more shows the
        ' searching text instead.
        If Accuracy < 5000 Then
            lblGPS.Text = "GPS: " & CInt(Accuracy).ToString("0") & "m"
        Else
            lblGPS.Text = "GPS: Suche..."
        End If
        PbRefresh()

    End Sub

    Private Sub GPSUpdate()
        If Me.InvokeRequired Then
            Dim d As New delGPSUpdate(AddressOf GPSUpdate)
            ' The Invoke is skipped once the form is disposed, so a late timer call after closing
            ' does nothing.
            If Me.IsDisposed = False Then Me.Invoke(d)
        Else
            Try
                Application.DoEvents()

                ' A position whose TimeStamp is more than 10 s old is cleared, and Fix 0 keeps it
                ' from being reported.
                If Now.Subtract(GPSInfo.TimeStamp).TotalSeconds > 10 Then
                    GPSInfo.Lat = 0 : GPSInfo.Lon = 0 : GPSInfo.Fix = 0
                End If

                ' With neither a serial port nor a UDP port configured, the label is blanked and
                ' nothing else runs. In any other case Connected is forced True, so the following
                ' Connected tests always pass.
                If GPSComPort = "" And GPSUDPPort < 1 Then
                    lblGPS.Text = "" : lblGPS.BackColor = Color.White
                    lblEntfernung.Text = ""
                    Exit Sub
                Else
                    GPSInfo.Connected = True
                End If

                If GPSInfo.Connected = True Then
                    If Now.Subtract(GPSInfo.LastGoodData).TotalSeconds > ComDefaultTimeout Then
                        ' Timeout!
                        If GPSInfo.Connected = True Then
                            ' On timeout with the port open, the port is closed and the method
                            ' exits with an 8 s interval. Because it exits here, the final
                            ' interval line is skipped. The next tick then finds the port closed
                            ' and takes the reconnect branch below.
                            If serialPortGPS.IsOpen = True Then
                                GPSInfo.LastGoodData = Now
                                serialPortGPS.ReadExisting()
                                TimerGPS.Interval = 8 * 1000
                                serialPortGPS.Close()
                                lblGPS.BackColor = Color.Red : lblGPS.Text = "GPS Fehler"
                                Application.DoEvents()
                                Me.Update()
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                If serialPortGPS.IsOpen = False And GPSInfo.Connected = True Then
                    ' Reconnection is attempted only for names starting with "COM" (so not for
                    ' UDP-only setups). Each failed cycle raises GPSTimeoutCount, capped at 30,
                    ' and the interval is (count+1)*2000 ms: count 3 gives 8 s, and the cap gives
                    ' 62 s.
                    If GPSComPort.ToUpper.StartsWith("COM") Then
                        lblGPS.BackColor = Color.Red : lblGPS.Text = "GPS Fehler"
                        Me.Update()
                        GPSTimeoutCount += 1
                        If GPSTimeoutCount > 30 Then GPSTimeoutCount = 30
                        TimerGPS.Interval = (GPSTimeoutCount + 1) * (2 * 1000)
                        Dim m As New ConnectGPSDelegate(AddressOf ConnectGPS)
                        ' Runs ConnectGPS synchronously; since GPSUpdate is already on the form's
                        ' thread, ConnectGPS takes its non-Invoke path.
                        m.Invoke()
                    End If
                End If
                If GPSInfo.Fix > 2 Then
                    lblGPS.BackColor = Color.FromArgb(63, 255, 63) : lblGPS.Text = "GPS OK (" & GPSInfo.SatInUse.ToString & "/" & GPSInfo.SatInView.ToString & ")"
                    CheckSendGPS()
                    SetPosition(EigeneKennung, New PointD(GPSInfo.Lon, GPSInfo.Lat), Now)
                    ' Only a 3D-grade fix clears an error text in lblStatus3, and only if that
                    ' text mentions GPS.
                    If lblStatus3.Text.Contains("GPS") = True Then lblStatus3.Text = "" : lblStatus3.BackColor = Color.FromKnownColor(KnownColor.Control)
                End If
                If GPSInfo.Fix = 2 Then
                    lblGPS.BackColor = Color.FromArgb(63, 255, 63) : lblGPS.Text = "GPS OK (" & GPSInfo.SatInUse.ToString & "/" & GPSInfo.SatInView.ToString & ")"
                    CheckSendGPS()
                    SetPosition(EigeneKennung, New PointD(GPSInfo.Lon, GPSInfo.Lat), Now)
                End If
                ' With no usable fix but NMEA lines arriving within the last 10 s, the receiver is
                ' shown as still searching for satellites.
                If GPSInfo.Fix < 2 And serialPortGPS.IsOpen = True And GPSInfo.Connected = True Then
                    If Now.Subtract(GPSInfo.LastNMEAData).TotalSeconds < 10 Then
                        lblGPS.BackColor = Color.Yellow : lblGPS.Text = "Suche GPS Sat"
                    End If
                End If

                Application.DoEvents()
                Me.Update()
                ' Resets the interval on every normal pass, so it reflects the current back-off
                ' count (2 s after data has arrived).
                TimerGPS.Interval = (GPSTimeoutCount + 1) * (2 * 1000)
            Catch ex As Exception
                ErrLogWrite("GPSUpdate:" & ex.ToString)
            End Try
        End If
    End Sub

    Private Sub CheckSendGPS()
        ' A report needs data under 12 s old and Fix above 1. Then either more than 65 s have
        ' passed since the last report, or more than 15 s have passed and GISClass.Entfernung
        ' returns over 60 between the new and last reported position. For example, last report at
        ' 0 s: a 100-unit move at 20 s sends via the distance branch, and standing still sends at
        ' 66 s via the time branch.
        Try
            'Prüft ob die Daten neu sind (12 Sekunden)
            If Now.Subtract(GPSInfo.LastGoodData).TotalSeconds < 12 And GPSInfo.Fix > 1 Then
                'Prüft ob die Koordinatendaten eine Pos-Meldungen wert sind (Zeit)
                If GPSInfo.LastGoodData.Subtract(GPSInfoLast.LastGoodData).TotalSeconds > 65 Then
                    'überträgt sie zum AAF-Server
                    GPSInfoLast.LastGoodData = GPSInfo.LastGoodData
                    ' GPSInfoLast is updated before any send and even when neither connection is
                    ' up, so the throttle restarts whether or not the report went out.
                    GPSInfoLast.Lat = GPSInfo.Lat
                    GPSInfoLast.Lon = GPSInfo.Lon
                    'Position im Filial-Fzg Tree aktualisieren
                    For Q As Int32 = LBound(Fzg) To UBound(Fzg)
                        ' Only the first Fzg entry whose FMS equals EigeneKennung gets the new
                        ' position; X holds longitude and Y latitude.
                        If Fzg(Q) IsNot Nothing Then
                            If Fzg(Q).FMS = EigeneKennung Then
                                Fzg(Q).Position.X = GPSInfo.Lon
                                Fzg(Q).Position.Y = GPSInfo.Lat
                                Exit For
                            End If
                        End If
                    Next
                    ' Message layout is ":FP:", own ID, longitude, latitude, each followed by
                    ' Delimiter. Coordinates use en-US formatting so the decimal point is always a
                    ' dot, with five decimals. The text is encrypted with AAFServerKey and ended
                    ' with CRLF. No report is sent without an own ID.
                    If cl.IsConnected = True And EigeneKennung <> "" Then
                        cl.SendData(Encrypt(":FP:" & Delimiter & EigeneKennung & Delimiter & GPSInfo.Lon.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter & GPSInfo.Lat.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbCrLf)
                    End If
                    If cl2.IsConnected = True And EigeneKennung <> "" Then cl2.SendData(Encrypt(":FP:" & Delimiter & EigeneKennung & Delimiter & GPSInfo.Lon.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter & GPSInfo.Lat.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbCrLf)
                Else
                    ' The distance branch repeats the time branch's update and send steps exactly;
                    ' only the condition that triggers them differs.
                    If GPSInfo.LastGoodData.Subtract(GPSInfoLast.LastGoodData).TotalSeconds > 15 Then
                        'Prüft ob die Koordinatendaten eine Pos-Meldungen wert sind (Entfernung)
                        If GISClass.Entfernung(GPSInfo.Lat, GPSInfo.Lon, GPSInfoLast.Lat, GPSInfoLast.Lon) > 60 Then
                            'überträgt sie zum AAF-Server
                            GPSInfoLast.LastGoodData = GPSInfo.LastGoodData
                            GPSInfoLast.Lat = GPSInfo.Lat
                            GPSInfoLast.Lon = GPSInfo.Lon
                            'Position im Filial-Fzg Tree aktualisieren
                            For Q As Int32 = LBound(Fzg) To UBound(Fzg)
                                If Fzg(Q) IsNot Nothing Then
                                    If Fzg(Q).FMS = EigeneKennung Then
                                        Fzg(Q).Position.X = GPSInfo.Lon
                                        Fzg(Q).Position.Y = GPSInfo.Lat
                                        Exit For
                                    End If
                                End If
                            Next
                            If cl.IsConnected = True And EigeneKennung <> "" Then
                                cl.SendData(Encrypt(":FP:" & Delimiter & EigeneKennung & Delimiter & GPSInfo.Lon.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter & GPSInfo.Lat.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbCrLf)
                            End If
                            If cl2.IsConnected = True And EigeneKennung <> "" Then
                                cl2.SendData(Encrypt(":FP:" & Delimiter & EigeneKennung & Delimiter & GPSInfo.Lon.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter & GPSInfo.Lat.ToString("0.00000", New Globalization.CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbCrLf)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one from a send, is logged and the method returns; the next
            ' timer tick or location update retries.
            ErrLogWrite("CheckSendGPS:" & ex.ToString)
        End Try
    End Sub

    Public Sub GPSUDPstart(ByVal Port As Int32)
        ' Only ports 2 to 65534 are accepted; anything else leaves the current listener untouched.
        If Port > 1 And Port < 65535 Then
            Try
                ' The previous client is closed before binding so the same port can be bound
                ' again. Receiving then continues asynchronously in GPSUDPReceive with a new
                ' UdpState. Exceptions here are caught without any message or log entry.
                If UDPGPScl IsNot Nothing Then
                    UDPGPScl.Close()
                End If
                UDPGPScl = New System.Net.Sockets.UdpClient(Port)
                UDPGPScl.EnableBroadcast = True
                Dim state As New UdpState
                UDPGPScl.BeginReceive(AddressOf GPSUDPReceive, state)
            Catch ex As Exception
            End Try
        End If
    End Sub


End Class
