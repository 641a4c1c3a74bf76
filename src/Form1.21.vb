' Extends the main map form with the scale bar, weather and route downloads, and a set of menu
' handlers. UpdateScale looks up a scale image and caption for the current zoom through
' GetScaleImage and GetScaleText, then centres the caption under the image; clicking either of
' them toggles the bar. GetWetterAsync and GetRouteAsync each start an asynchronous download with
' a fresh CGWebClient. Its completion handler parses the reply, updates shared state
' (WetterAktuell, EDAkt, RouteColl), repaints with PbRefresh and disposes the client. The
' remaining handlers act on the vehicle picked in lblFzgSelected, on the GPS display filters
' KartePosMaxAge and KartePosShowAll, and on the position request sent to cl and cl2.
Imports System.Xml
Imports System.Net
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zoom levels 8 to 11 share one image, 12 has its own, 13 to 17 share another and 18 to 21
    ''' share a fourth. Any other level returns Nothing, which UpdateScale uses to hide the caption.
    ''' </summary>
    Public Function GetScaleImage(ZoomLevel As Integer) As Image
        Select Case ZoomLevel
            Case 8
                Return My.Resources.s154_3
            Case 9
                Return My.Resources.s154_3
            Case 10
                Return My.Resources.s154_3
            Case 11
                Return My.Resources.s154_3
            Case 12
                Return My.Resources.s144_7
            Case 13
                Return My.Resources.s164_5
            Case 14
                Return My.Resources.s164_5
            Case 15
                Return My.Resources.s164_5
            Case 16
                Return My.Resources.s164_5
            Case 17
                Return My.Resources.s164_5
            Case 18
                Return My.Resources.s156_3
            Case 19
                Return My.Resources.s156_3
            Case 20
                Return My.Resources.s156_3
            Case 21
                Return My.Resources.s156_3
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Pairs with GetScaleImage, and the caption halves with each zoom step. For example, zoom 11
    ''' gives "7,5km" with a comma decimal, and levels outside 8 to 21 give an empty string.
    ''' </summary>
    Public Function GetScaleText(ZoomLevel As Integer) As String
        Select Case ZoomLevel
            Case 8
                Return "60km"
            Case 9
                Return "30km"
            Case 10
                Return "15km"
            Case 11
                Return "7,5km"
            Case 12
                Return "3500m"
            Case 13
                Return "2000m"
            Case 14
                Return "1000m"
            Case 15
                Return "500m"
            Case 16
                Return "250m"
            Case 17
                Return "125m"
            Case 18
                Return "60m"
            Case 19
                Return "30m"
            Case 20
                Return "15m"
            Case 21
                Return "7,5m"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds the scale display from ScaleVisible and Me.Zoom, so it must be called after either
    ''' of them changes.
    ''' </summary>
    Private Sub UpdateScale()
        If ScaleVisible Then
            Me.pbScale.Image = GetScaleImage(Me.Zoom)
            Me.pbScale.Visible = True
            ' No image for this zoom means no caption either, though the picture box itself stays
            ' visible.
            If Me.pbScale.Image Is Nothing Then
                Me.lblScale.Visible = False
            Else
                Me.lblScale.Text = GetScaleText(Me.Zoom)
                ' Centres the caption under the image. With pbScale at Left 10 and Width 100 and a
                ' caption 40 wide, Left = 10 + 50 - 20 = 40.
                Me.lblScale.Left = Me.pbScale.Left + CInt(Me.pbScale.Width / 2) - (Me.lblScale.Width \ 2)
                Me.lblScale.Visible = True
            End If
        Else
            ' In the collapsed state only a ">>" label at the left edge remains, and the user
            ' clicks it to bring the scale back.
            Me.pbScale.Image = Nothing
            Me.pbScale.Visible = False
            Me.lblScale.Text = ">>"
            Me.lblScale.Left = 0
            Me.lblScale.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Both the caption and the image toggle the scale, so the "&gt;&gt;" label restores it and
    ''' either visible part hides it.
    ''' </summary>
    Private Sub lblScale_Click(sender As Object, e As EventArgs) Handles lblScale.Click, pbScale.Click
        Me.ScaleVisible = Not Me.ScaleVisible
        UpdateScale()
    End Sub

    ''' <summary>
    ''' Double-clicking the time or distance label switches the window between borderless and
    ''' sizable.
    ''' </summary>
    Private Sub lblZeit_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles lblZeit.MouseDoubleClick, lblEntfernung.MouseDoubleClick
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        End If
    End Sub

    ''' <summary>
    ''' Starts a weather download for a point, where a 0,0 position stands for the map centre.
    ''' ZumAktEinsatz tags the request so that the completion handler also writes the weather into
    ''' the current operation.
    ''' </summary>
    Public Sub GetWetterAsync(Lat As Single, Lon As Single, Optional ZumAktEinsatz As Boolean = False)
        If Lat = 0 And Lon = 0 Then
            Dim loc = GetCenterLatLon()
            Lat = loc.Y
            Lon = loc.X
        End If
        ' Positions north of 80, south of -60 or beyond ±180 longitude are skipped without sending
        ' a request.
        If Lat > 80 Or Lat < -60 Or Lon > 180 Or Lon < -180 Then Exit Sub
        If InternetIsOffline Or NeverDownloadTiles Then Exit Sub
        ' Coordinates are formatted with en-US so the decimal separator is a period whatever the
        ' user's locale. For example, 48.1 becomes 48.100000.
        Dim strLinkW As String = "http://api.openweathermap.org/data/2.5/weather?mode=xml&units=metric&lang=de&lat=" & Lat.ToString("0.000000", New CultureInfo("en-US")) & "&lon=" & Lon.ToString("0.000000", New CultureInfo("en-US")) & "&APPID=YOUR_OPENWEATHERMAP_APPID"
        Try
            Dim wbwetter As New CGWebClient
            ' Tile is reused as a tag that wbCompletedWetter reads to tell plain requests from
            ' operation-linked ones.
            wbwetter.Tile = "Wetter"
            If ZumAktEinsatz Then
                wbwetter.Tile = "WetterEinsatz"
            End If
            wbwetter.Filename = ""
            wbwetter.ULRorg = strLinkW
            wbwetter.OvlNum = 0
            wbwetter.RetryCnt = 0
            ' The handler is attached before the download starts, and it disposes the client when
            ' it finishes.
            AddHandler wbwetter.DownloadDataCompleted, AddressOf wbCompletedWetter
            wbwetter.Timeout = 4000
            wbwetter.Proxy = HTTPProxy
            wbwetter.DownloadDataAsync(New Uri(strLinkW))
        Catch ex As Exception
        End Try
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs when the weather download ends. A reply without a &lt;current&gt; element is ignored,
    ''' apart from disposing the client.
    ''' </summary>
    Private Sub wbCompletedWetter(sender As Object, e As System.Net.DownloadDataCompletedEventArgs)
        Dim pWetter As CGWebClient = CType(sender, CGWebClient)
        If Not e.Cancelled Then
            If e.Error Is Nothing Then
                Try
                    Dim strResp As String = System.Text.Encoding.UTF8.GetString(e.Result)
                    Dim Suchstr As String = "<current>"
                    If strResp.Contains(Suchstr) Then
                        ' Hands the raw XML to WetterAktuell, whose TimeWeb, WindDir and other
                        ' values are read right after.
                        WetterAktuell.OpenWeatherMapXML = strResp
                        ' The icon is shown only for data under 70 minutes old that has a
                        ' non-negative wind direction.
                        If Now.Subtract(WetterAktuell.TimeWeb).TotalMinutes < 70 Then
                            If WetterAktuell.WindDir >= 0 Then
                                pbWetter.Visible = True
                            Else
                                pbWetter.Visible = False
                            End If
                            ' Only requests tagged WetterEinsatz, sent while an operation is
                            ' active, copy the weather into EDAkt. The operation's list entry must
                            ' also have Berechtigung 2.
                            If pWetter.Tile = "WetterEinsatz" And EDAkt.Aktiv > 0 Then
                                Dim Windtext As String = ""
                                If WetterAktuell.WindDir >= 0 Then
                                    Windtext = " aus " & WetterAktuell.WindDirName & " (" & WetterAktuell.WindDir.ToString & "°)"
                                End If
                                Dim ListNr = EListeNr(EDAkt.EID)
                                If Not IsNothing(EListe(ListNr)) Then
                                    If EListe(ListNr).Berechtigung = 2 Then
                                        ' Builds the German summary line with condition,
                                        ' temperature, wind, humidity, pressure and update time.
                                        ' The wind direction part stays empty when WindDir is
                                        ' negative.
                                        EDAkt.Wetter = WetterAktuell.OWMklartext & ", " & WetterAktuell.TempVal.ToString("0.0") & "°C, Wind " & WetterAktuell.WindSpeed.ToString("0") & " km/h " & Windtext & ", Luftfeuchtigkeit " & WetterAktuell.LuftFeuchte.ToString("0") & "%, Luftdruck " & WetterAktuell.LuftDruck.ToString() & " hPa [Stand: " & WetterAktuell.TimeUpdate.ToString("dd.MM.yy HH:mm") & " Uhr]"
                                        FrmEDoku.txtWetter.Text = EDAkt.Wetter
                                        ' Shows the new text on the operation form and sends
                                        ' update 102 through it.
                                        FrmEDoku.SendeUpdate(102)
                                    End If
                                End If
                            End If
                        Else
                            pbWetter.Visible = False
                        End If
                        PbRefresh()
                    End If
                Catch ex As Exception
                    ' On a parse failure, the icon still follows the age and wind direction of the
                    ' weather data already held.
                    If Now.Subtract(WetterAktuell.TimeWeb).TotalMinutes < 70 Then
                        If WetterAktuell.WindDir >= 0 Then
                            pbWetter.Visible = True
                        Else
                            pbWetter.Visible = False
                        End If
                    Else
                        pbWetter.Visible = False
                    End If
                End Try
            Else
                If e.Error.Message.Contains("(404)") Then
                End If
            End If
        End If
        ' Each request creates its own client, so it is disposed here on every path, including
        ' cancelled and failed ones.
        pWetter.Dispose()
    End Sub

    ''' <summary>
    ''' Requests a route between two addresses. The start button is disabled while the request is
    ''' out and is re-enabled by wbCompletedRoute.
    ''' </summary>
    Public Sub GetRouteAsync(AddrVon As String, AddrNach As String)
        ' Both addresses pass through FixURL before they go into the query string.
        Dim strLinkWegbeschreibung As String = "https://maps.googleapis.com/maps/api/directions/xml?origin=" & FixURL(AddrVon) & "&destination=" & FixURL(AddrNach) & "&sensor=false&language=de&region=de&key=" & GoogleGeoCodeAPIKey
        Try
            btnRoutingStart.Enabled = False
            Dim wbRoute As New CGWebClient
            wbRoute.Tile = "Route"
            wbRoute.Filename = ""
            wbRoute.ULRorg = strLinkWegbeschreibung
            wbRoute.OvlNum = 0
            wbRoute.RetryCnt = 0
            AddHandler wbRoute.DownloadDataCompleted, AddressOf wbCompletedRoute
            wbRoute.Timeout = 5000
            wbRoute.Proxy = HTTPProxy
            wbRoute.DownloadDataAsync(New Uri(strLinkWegbeschreibung))
        Catch ex As Exception
        End Try
        Application.DoEvents()
    End Sub

    Private Sub wbCompletedRoute(sender As Object, e As System.Net.DownloadDataCompletedEventArgs)
        btnRoutingStart.Enabled = True
        Dim pRoute As CGWebClient = CType(sender, CGWebClient)

        If Not e.Cancelled Then
            If e.Error Is Nothing Then
                Try
                    ' Only replies with status OK are used. The second assignment replaces the
                    ' first, so the XML form of the status is the one searched for.
                    Dim strResp As String = System.Text.Encoding.ASCII.GetString(e.Result)
                    Dim Suchstr As String = """status"" : ""OK"""
                    Suchstr = "<status>OK</status>"
                    If strResp.Contains(Suchstr) Then
                        ' InStr is 1-based and returns 0 when the text is missing, so st > 10
                        ' requires the marker to be found past the start of the reply.
                        Dim st As Integer = InStr(strResp, "overview_polyline")
                        If st > 10 Then
                            ' Cutting the text just after the marker drops every earlier <points>
                            ' element. XtractFirst therefore returns the overview polyline's
                            ' points rather than those of a step.
                            strResp = strResp.Substring(st + 5)
                            strResp = XtractFirst(strResp, "<points>", "</points>")
                            ' The old route points are cleared, and then RouteColl is replaced by
                            ' the decoded point list before the repaint.
                            RouteColl.Clear()
                            RouteColl = MapAPIClass.decodePolyline(strResp)
                            btnRoutingStart.Visible = True
                            PbRefresh()
                        End If
                    End If
                Catch ex As Exception
                End Try
            Else
                If e.Error.Message.Contains("(404)") Then
                End If
            End If
        End If
        pRoute.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds the tooltip on each hover from WetterAktuell, so it shows the latest data held.
    ''' </summary>
    Private Sub pbWetter_MouseHover(sender As Object, e As EventArgs) Handles pbWetter.MouseHover
        ToolTip1.ToolTipTitle = WetterAktuell.OWMklartext
        Dim Txt As String = ""
        Txt &= "Temp: " & WetterAktuell.TempVal.ToString("0.0") & "°C" & vbNewLine
        Txt &= "Wind: " & WetterAktuell.WindSpeed.ToString("0.0") & "km/h aus " & WetterAktuell.WindDir.ToString("0") & "° (" & WetterAktuell.WindDirName & ")" & vbNewLine
        Txt &= WetterAktuell.TimeUpdate.ToString("dd.MM. HH:mm") & " Uhr"
        ToolTip1.SetToolTip(CType(sender, Control), Txt)
    End Sub

    ''' <summary>
    ''' Opens the login dialog modally on its second tab.
    ''' </summary>
    Private Sub lblClientStatus_Click(sender As Object, e As EventArgs) Handles lblClientStatus.Click
        FrmLogin.tabAnmelden.SelectedIndex = 1
        FrmLogin.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the delete-arrow item only for a selected object with a non-zero PfeilCoordN. When the
    ''' selection is empty or not in edToDrawColl, the item keeps its previous visibility.
    ''' </summary>
    Private Sub mnuEdObjekt_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuEdObjekt.Opening
        If eObjSelected <> "" Then
            If edToDrawColl.Contains(eObjSelected) Then
                If CType(edToDrawColl.Item(eObjSelected), edObjektClass).PfeilCoordN <> 0 Then
                    mniEdObjektPfeilLoesch.Visible = True
                Else
                    mniEdObjektPfeilLoesch.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends a position request for the vehicle's ISSI1. lblFzgSelected values 200 to 319 map to
    ''' Fzg indices 0 to 119, so "205" selects Fzg(5).
    ''' </summary>
    Private Sub mniFzgDigiOrten1_Click(sender As Object, e As EventArgs) Handles mniFzgDigiOrten1.Click
        If Val(lblFzgSelected) >= 200 And Val(lblFzgSelected) < 320 Then
            If Not Fzg(CInt(lblFzgSelected) - 200) Is Nothing Then 'Fz ist angelegt
                Dim LIPNr = "0"
                ' Picks the Idx of the first device with Mode 0 and a positive LIP. If no device
                ' qualifies, device 1 is used.
                For Each gerät As TETRAgeraetClass In TCdev
                    If gerät.Mode = 0 And gerät.LIP > 0 And LIPNr = "0" Then LIPNr = gerät.Idx.ToString()
                Next
                If LIPNr = "0" Then LIPNr = "1"
                ' Command fields are joined with Delimiter in this order: ":TC:", "LIP", the
                ' device number and the vehicle's ISSI1.
                SendeAAF(":TC:" & Delimiter & "LIP" & Delimiter & LIPNr & Delimiter & Fzg(CInt(lblFzgSelected) - 200).ISSI1)
                Sleep(20)
                ' The modal message box holds this handler until it is dismissed, so the check
                ' below sees whatever position Fzg holds by then.
                MessageBox.Show("Ortungsanforderung gesendet. Die Antwort benötigt einige Sekunden (falls verfügbar). Bitte einen Moment Geduld...", "TETRAcontrol", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Sleep(75)
                ' A Y of 0 is treated as no known position, and in that case the map is not moved.
                If Fzg(CInt(lblFzgSelected) - 200).Position.Y <> 0 Then CenterMapLatLon(Fzg(CInt(lblFzgSelected) - 200).Position.Y, Fzg(CInt(lblFzgSelected) - 200).Position.X, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like mniFzgDigiOrten1_Click, but targets ISSI2.
    ''' </summary>
    Private Sub mniFzgDigiOrten2_Click(sender As Object, e As EventArgs) Handles mniFzgDigiOrten2.Click
        If Val(lblFzgSelected) >= 200 And Val(lblFzgSelected) < 320 Then
            If Not Fzg(CInt(lblFzgSelected) - 200) Is Nothing Then 'Fz ist angelegt
                Dim LIPNr = "0"
                For Each gerät As TETRAgeraetClass In TCdev
                    If gerät.Mode = 0 And gerät.LIP > 0 And LIPNr = "0" Then LIPNr = gerät.Idx.ToString()
                Next
                If LIPNr = "0" Then LIPNr = "1"
                SendeAAF(":TC:" & Delimiter & "LIP" & Delimiter & LIPNr & Delimiter & Fzg(CInt(lblFzgSelected) - 200).ISSI2)
                Sleep(20)
                MessageBox.Show("Ortungsanforderung gesendet. Die Antwort benötigt einige Sekunden (falls verfügbar). Bitte einen Moment Geduld...", "TETRAcontrol", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Sleep(75)
                If Fzg(CInt(lblFzgSelected) - 200).Position.Y <> 0 Then CenterMapLatLon(Fzg(CInt(lblFzgSelected) - 200).Position.Y, Fzg(CInt(lblFzgSelected) - 200).Position.X, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like mniFzgDigiOrten1_Click, but targets ISSI3.
    ''' </summary>
    Private Sub mniFzgDigiOrten3_Click(sender As Object, e As EventArgs) Handles mniFzgDigiOrten3.Click
        If Val(lblFzgSelected) >= 200 And Val(lblFzgSelected) < 320 Then
            If Not Fzg(CInt(lblFzgSelected) - 200) Is Nothing Then 'Fz ist angelegt
                Dim LIPNr = "0"
                For Each gerät As TETRAgeraetClass In TCdev
                    If gerät.Mode = 0 And gerät.LIP > 0 And LIPNr = "0" Then LIPNr = gerät.Idx.ToString()
                Next
                If LIPNr = "0" Then LIPNr = "1"
                SendeAAF(":TC:" & Delimiter & "LIP" & Delimiter & LIPNr & Delimiter & Fzg(CInt(lblFzgSelected) - 200).ISSI3)
                Sleep(20)
                MessageBox.Show("Ortungsanforderung gesendet. Die Antwort benötigt einige Sekunden (falls verfügbar). Bitte einen Moment Geduld...", "TETRAcontrol", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Sleep(75)
                If Fzg(CInt(lblFzgSelected) - 200).Position.Y <> 0 Then CenterMapLatLon(Fzg(CInt(lblFzgSelected) - 200).Position.Y, Fzg(CInt(lblFzgSelected) - 200).Position.X, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the three SDS items. It fills FrmSDS with the vehicle's name and its three ISSI
    ''' options, then preselects the one named by the clicked item's Tag.
    ''' </summary>
    Private Sub mniFzgDigiSDS1_Click(sender As Object, e As EventArgs) Handles mniFzgDigiSDS1.Click, mniFzgDigiSDS2.Click, mniFzgDigiSDS3.Click
        If Val(lblFzgSelected) >= 200 And Val(lblFzgSelected) < 320 Then
            If Not Fzg(CInt(lblFzgSelected) - 200) Is Nothing Then 'Fz ist angelegt
                FrmSDS.ZielKennung = Fzg(CInt(lblFzgSelected) - 200).FMS
                FrmSDS.Show()
                FrmSDS.BringToFront()
                FrmSDS.cmbSDSEmpf.Text = Fzg(CInt(lblFzgSelected) - 200).Funkrufname
                ' Each of the three options is enabled only when that ISSI is set. An empty one is
                ' shown as unavailable with an empty Tag.
                If Fzg(CInt(lblFzgSelected) - 200).ISSI1 <> "" Then
                    FrmSDS.rbnISSI1.Text = Fzg(CInt(lblFzgSelected) - 200).ISSI1name
                    FrmSDS.rbnISSI1.Tag = Fzg(CInt(lblFzgSelected) - 200).ISSI1
                    FrmSDS.rbnISSI1.Enabled = True
                Else
                    FrmSDS.rbnISSI1.Tag = ""
                    FrmSDS.rbnISSI1.Text = "Nicht verfügbar"
                    FrmSDS.rbnISSI1.Enabled = False
                End If
                If Fzg(CInt(lblFzgSelected) - 200).ISSI2 <> "" Then
                    FrmSDS.rbnISSI2.Text = Fzg(CInt(lblFzgSelected) - 200).ISSI2name
                    FrmSDS.rbnISSI2.Tag = Fzg(CInt(lblFzgSelected) - 200).ISSI2
                    FrmSDS.rbnISSI2.Enabled = True
                Else
                    FrmSDS.rbnISSI2.Tag = ""
                    FrmSDS.rbnISSI2.Text = "Nicht verfügbar"
                    FrmSDS.rbnISSI2.Enabled = False
                End If
                If Fzg(CInt(lblFzgSelected) - 200).ISSI3 <> "" Then
                    FrmSDS.rbnISSI3.Text = Fzg(CInt(lblFzgSelected) - 200).ISSI3name
                    FrmSDS.rbnISSI3.Tag = Fzg(CInt(lblFzgSelected) - 200).ISSI3
                    FrmSDS.rbnISSI3.Enabled = True
                Else
                    FrmSDS.rbnISSI3.Tag = ""
                    FrmSDS.rbnISSI3.Text = "Nicht verfügbar"
                    FrmSDS.rbnISSI3.Enabled = False
                End If

                Dim mnItem As ToolStripItem = CType(sender, ToolStripMenuItem)
                ' Tag "1", "2" or "3" checks the matching option and shows its ISSI in lblISSI.
                ' Other tags leave the choice to the user.
                If Not mnItem.Tag Is Nothing Then
                    If mnItem.Tag.ToString = "1" Then
                        FrmSDS.rbnISSI1.Checked = True
                        FrmSDS.lblISSI.Text = Fzg(CInt(lblFzgSelected) - 200).ISSI1
                    End If
                    If mnItem.Tag.ToString = "2" Then
                        FrmSDS.rbnISSI2.Checked = True
                        FrmSDS.lblISSI.Text = Fzg(CInt(lblFzgSelected) - 200).ISSI2
                    End If
                    If mnItem.Tag.ToString = "3" Then
                        FrmSDS.rbnISSI3.Checked = True
                        FrmSDS.lblISSI.Text = Fzg(CInt(lblFzgSelected) - 200).ISSI3
                    End If
                End If

                ' If the combo box did not keep the assigned name, a vehicle from FMScoll with the
                ' same FMS and a seven-character ISSI1 supplies the name instead. With several
                ' matches, the last one wins.
                If FrmSDS.cmbSDSEmpf.Text <> Fzg(CInt(lblFzgSelected) - 200).Funkrufname Then
                    For Each dev As FahrzeugClass In FMScoll
                        If dev.ISSI1.Length = 7 AndAlso Fzg(CInt(lblFzgSelected) - 200).FMS = dev.FMS Then
                            FrmSDS.cmbSDSEmpf.Text = dev.Funkrufname
                        End If
                    Next
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The three GPS age options act as a radio group. Each one stores its own KartePosMaxAge value
    ''' and repaints.
    ''' </summary>
    Private Sub mniKC_GPSalle_Click(sender As Object, e As EventArgs) Handles mniKC_GPSalle.Click
        mniKC_GPSalle.Checked = True
        mniKC_GPSaktuell.Checked = False
        mniKC_GPSkeine.Checked = False
        KartePosMaxAge = 8640000
        PbRefresh()
    End Sub
    Private Sub mniKC_GPSaktuell_Click(sender As Object, e As EventArgs) Handles mniKC_GPSaktuell.Click
        mniKC_GPSalle.Checked = False
        mniKC_GPSaktuell.Checked = True
        mniKC_GPSkeine.Checked = False
        KartePosMaxAge = 600
        PbRefresh()
    End Sub
    Private Sub mniKC_GPSkeine_Click(sender As Object, e As EventArgs) Handles mniKC_GPSkeine.Click
        mniKC_GPSalle.Checked = False
        mniKC_GPSaktuell.Checked = False
        mniKC_GPSkeine.Checked = True
        KartePosMaxAge = -300
        PbRefresh()
    End Sub
    ''' <summary>
    ''' Sets KartePosShowAll to 0 while the item is checked and to 1 otherwise, using the Checked
    ''' state as it is when this handler runs.
    ''' </summary>
    Private Sub mniKC_GPSeigene_Click(sender As Object, e As EventArgs) Handles mniKC_GPSeigene.Click
        If mniKC_GPSeigene.Checked = True Then
            KartePosShowAll = 0
        Else
            KartePosShowAll = 1
        End If
        PbRefresh()
    End Sub

    ''' <summary>
    ''' Requests positions with reference 100000, or 400000 while Shift is held. The same encrypted,
    ''' newline-terminated command goes to each of cl and cl2 that is connected.
    ''' </summary>
    Private Sub mniKC_GPSabrufen_Click(sender As Object, e As EventArgs) Handles mniKC_GPSabrufen.Click
        Dim Ref As String = "100000"
        If My.Computer.Keyboard.ShiftKeyDown Then
            Ref = "400000"
        End If
        If cl.IsConnected Then
            cl.SendData(Encrypt(":FP:" & Delimiter & "????" & Delimiter & Ref & Delimiter & "1" & Delimiter, AAFServerKey) & vbNewLine)
        End If
        If cl2.IsConnected Then
            cl2.SendData(Encrypt(":FP:" & Delimiter & "????" & Delimiter & Ref & Delimiter & "1" & Delimiter, AAFServerKey) & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Shows the live form, restores it if it is minimised and brings it to the front.
    ''' </summary>
    Private Sub btnFrmEinsatzLiveShow_Click(sender As Object, e As EventArgs) Handles btnFrmEinsatzLiveShow.Click
        FrmLive.Show()
        If FrmLive.WindowState = FormWindowState.Minimized Then
            FrmLive.WindowState = FormWindowState.Normal
        End If
        FrmLive.BringToFront()
    End Sub

End Class
