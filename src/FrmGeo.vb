' Lets the user look up a position on the main map, convert it between decimal degrees,
' degrees/minutes/seconds and the UTM grid text built by utm2mgr, and optionally make it the
' current target. The three sets of text boxes mirror one another through the decimal boxes
' txtSDECE/txtSDECN, which SetzeGMS and SetzeUTM read as their common source. Address searches go
' to the Google geocoder, to OpenStreetMap Nominatim or, while typing, to the map objects in
' Form1.LColl. The searches fill lvwResults with a shared column layout, sort it on column 7 and
' mark the top row through DrawTarget. DrawTarget keeps a single marker under the key "OBJGEOCODE"
' in Form1.ToDrawColl, and closing the form removes it.
Imports System.Globalization
Imports System.Xml
Imports GPSconv

Public Class FrmGeo

    ''' <summary>
    ''' Saves the window position for the next FrmGeo_Load and removes the search marker, so no
    ''' geocode target stays drawn once the form is closed.
    ''' </summary>
    Private Sub FrmGeo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.FrmGeoLastPosition = Me.Location
        If Form1.ToDrawColl.Contains("OBJGEOCODE") Then Form1.ToDrawColl.Remove("OBJGEOCODE")
    End Sub

    Private Sub FrmGeo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape only hides the form, so FormClosing does not run: the OBJGEOCODE marker stays on
        ' the map and the position is not saved. TopMost is cleared before the form is hidden.
        If e.KeyValue = Keys.Escape Then
            Me.TopMost = False
            Me.Visible = False
            e.Handled = True
        End If
    End Sub

    Private Sub FrmGeo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts collapsed to the two upper groups plus 46 pixels, which hides the result list;
        ' the search methods enlarge the form to 285 or 380 once they have hits.
        Me.Height = grpMauszeiger.Height + grpGeoCode.Height + 46
        ' A TouchMode of 1 gives result rows an 18-pixel font and any value of 2 or more gives 24
        ' pixels; lower values keep the designer font.
        If TouchMode = 1 Then lvwResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        If TouchMode >= 2 Then lvwResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        ' An X of -1 marks that no position was stored yet, so the current location is stored
        ' instead; otherwise the stored point is passed through SetOnScreen before it is applied.
        If My.Settings.FrmGeoLastPosition.X = -1 Then
            My.Settings.FrmGeoLastPosition = Me.Location
        Else
            Me.Location = SetOnScreen(My.Settings.FrmGeoLastPosition)
        End If
    End Sub

    ''' <summary>
    ''' Takes the decimal boxes as the new target for EinsatzAkt and, separately, for EDAkt; both
    ''' blocks can run on the same click.
    ''' </summary>
    Private Sub btnSetzeZiel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetzeZiel.Click

        ' Val accepts only a dot as decimal separator and stops at the first other character, so
        ' "8,466" would read as 8; the comma is converted first and written back, so the boxes
        ' show what was used.
        Me.txtSDECE.Text = Me.txtSDECE.Text.Replace(",", ".")
        Me.txtSDECN.Text = Me.txtSDECN.Text.Replace(",", ".")
        Dim dZielE As Double = Val(Me.txtSDECE.Text)
        Dim dZielN As Double = Val(Me.txtSDECN.Text)
        ' Accepts only eastings strictly between 1 and 40 and northings strictly between 30 and 61
        ' degrees. For example, 8.466/49.487 passes, while empty boxes (Val gives 0) or swapped
        ' values such as 49.487/8.466 are ignored without a message.
        If dZielE > 1 And dZielE < 40 And dZielN > 30 And dZielN < 61 Then
            ' Only when EinsatzAkt.Aktiv is 0 or 1 is the target stored there, the map centred on
            ' it and the marker drawn.
            If EinsatzAkt.Aktiv <= 1 Then
                EinsatzAkt.ZielE = dZielE
                EinsatzAkt.ZielN = dZielN
                ' A target entered by hand counts as precision 2, which DrawTarget draws in
                ' green-yellow.
                EinsatzAkt.ZielPrecision = 2
                Form1.CenterMapLatLon(CSng(EinsatzAkt.ZielN), CSng(EinsatzAkt.ZielE), True)
                DrawTarget(dZielN, dZielE, 2, True)
            End If
            ' When EDAkt is active, the target is also stored there and sent with SendeUpdate(18);
            ' this does not depend on the EinsatzAkt check above.
            If EDAkt.Aktiv > 0 Then
                EDAkt.ZielN = dZielN
                EDAkt.ZielE = dZielE
                EDAkt.ZielPrecision = 2
                FrmEDoku.SendeUpdate(18)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles both focus and mouse-enter, so the group caption shows its warning before the click
    ''' whenever EinsatzAkt.Aktiv is 0.
    ''' </summary>
    Private Sub btnSetzeZiel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetzeZiel.GotFocus, btnSetzeZiel.MouseEnter
        If EinsatzAkt.Aktiv = 0 Then
            grpZiel.Text = "Ziel setzen (nur bei aktivem Einsatz!)"
        Else
            grpZiel.Text = "Ziel setzen"
        End If
    End Sub

#Region "Updates Koordinaten"

    ''' <summary>
    ''' Leaving either decimal box normalises both of them and rebuilds the UTM and
    ''' degree/minute/second boxes from them.
    ''' </summary>
    Private Sub txtSDEC_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDECE.Leave, txtSDECN.Leave
        Me.txtSDECE.Text = Me.txtSDECE.Text.Replace(",", ".")
        Me.txtSDECN.Text = Me.txtSDECN.Text.Replace(",", ".")
        SetzeUTM()
        SetzeGMS()
    End Sub

    ''' <summary>
    ''' Public entry for pushing a position into the form. If either coordinate is exactly 0, no box
    ''' changes. Values are rounded to five decimals and written in en-US format so Val can read
    ''' them back; passing False for SetzeGMSUTM updates only the decimal boxes.
    ''' </summary>
    Public Sub SetzeDEC(ByVal Lat As Double, ByVal Lon As Double, Optional ByVal SetzeGMSUTM As Boolean = True)
        If Lat = 0 Or Lon = 0 Then Exit Sub
        Me.txtSDECE.Text = Math.Round(Lon, 5).ToString("0.00000", New CultureInfo("en-US"))
        Me.txtSDECN.Text = Math.Round(Lat, 5).ToString("0.00000", New CultureInfo("en-US"))
        If SetzeGMSUTM Then SetzeGMS()
        If SetzeGMSUTM Then SetzeUTM()
    End Sub

    ''' <summary>
    ''' Splits each decimal box into whole degrees, whole minutes and rounded seconds. Example:
    ''' 49.48765 gives 49 degrees; 0.48765*60 = 29.259, so 29 minutes; 0.259*60 = 15.54, so 16
    ''' seconds. The work is done in Single, so the last digits can differ slightly from the Double
    ''' in the box.
    ''' </summary>
    Private Sub SetzeGMS()
        Dim dLon As Double = Val(Me.txtSDECE.Text)
        Dim dLat As Double = Val(Me.txtSDECN.Text)
        ' Fix truncates toward zero, so a negative value keeps its sign in the degree field and
        ' also yields negative minutes and seconds.
        Dim sngGradN As Single = Fix(CSng(dLat))
        Dim sngMinN As Single
        Dim sngSekN As Single
        sngMinN = (CSng(dLat) - sngGradN) * 60
        sngSekN = (sngMinN - Fix(sngMinN)) * 60
        Dim sngGradE As Single = Fix(CSng(dLon))
        Dim sngMinE As Single
        Dim sngSekE As Single
        sngMinE = (CSng(dLon) - sngGradE) * 60
        sngSekE = (sngMinE - Fix(sngMinE)) * 60
        Me.txtSGMSNg.Text = sngGradN.ToString
        Me.txtSGMSNm.Text = Fix(sngMinN).ToString
        ' CInt rounds instead of truncating, so 59.5 seconds or more shows as 60 rather than
        ' carrying into the minutes.
        Me.txtSGMSNs.Text = CInt(sngSekN).ToString
        Me.txtSGMSEg.Text = sngGradE.ToString
        Me.txtSGMSEm.Text = Fix(sngMinE).ToString
        Me.txtSGMSEs.Text = CInt(sngSekE).ToString
    End Sub

    ''' <summary>
    ''' Converts the decimal boxes to UTM through GPSconv, turns zone, easting and northing into the
    ''' 15-character grid text from utm2mgr, and spreads that text over the four UTM boxes.
    ''' </summary>
    Private Sub SetzeUTM()
        Try
            Dim dLon As Double = Val(Me.txtSDECE.Text)
            Dim dLat As Double = Val(Me.txtSDECN.Text)

            Dim defaultLat As New GPSconv.Coordinate(dLat, CoordinateType.Latitude)
            Dim defaultLon As New GPSconv.Coordinate(dLon, CoordinateType.Longitude)
            Dim oUtm As New GPSconv.UTM(defaultLat, defaultLon)
            ' Northing and easting are rounded to whole numbers and zero-padded to seven digits
            ' before utm2mgr receives them.
            Dim StrUTMN As String = CInt(oUtm.Northing).ToString("0000000")
            Dim StrUTME As String = CInt(oUtm.Easting).ToString("0000000")

            ' The zone argument joins the zone number and its letter; for example, zone 32 with
            ' letter U gives "32U".
            Dim StrUTM As String = utm2mgr(CStr(oUtm.Zone) & CStr(oUtm.GetZoneChar()), StrUTME, StrUTMN)
            ' Only a result of exactly 15 characters is split, into 3 zone, 2 square, 5 easting
            ' and 5 northing characters; any other length leaves the UTM boxes as they were.
            If StrUTM.Length = 15 Then
                Me.txtSUTMZ.Text = StrUTM.Substring(0, 3)
                Me.txtSUTMQ.Text = StrUTM.Substring(3, 2)
                Me.txtSUTME.Text = StrUTM.Substring(5, 5)
                Me.txtSUTMN.Text = StrUTM.Substring(10, 5)
            End If
        Catch ex As Exception
            ' Any exception during the conversion empties all four UTM boxes instead of leaving
            ' grid text that no longer matches the decimals.
            Me.txtSUTMZ.Text = ""
            Me.txtSUTMQ.Text = ""
            Me.txtSUTME.Text = ""
            Me.txtSUTMN.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Turns a typed comma into a dot while the user types. Setting Text raises this event again,
    ''' but that second pass finds no comma and returns at once; the caret is restored because
    ''' assigning Text moves it to the start.
    ''' </summary>
    Private Sub txtSDECE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDECE.TextChanged
        If Not Me.txtSDECE.Text.Contains(",") Then Exit Sub
        Dim tmpPos As Integer = Me.txtSDECE.SelectionStart
        Me.txtSDECE.Text = Me.txtSDECE.Text.Replace(",", ".")
        Me.txtSDECE.SelectionStart = tmpPos
    End Sub

    ''' <summary>
    ''' Same comma-to-dot handling for the northing box.
    ''' </summary>
    Private Sub txtSDECN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDECN.TextChanged
        If Not Me.txtSDECN.Text.Contains(",") Then Exit Sub
        Dim tmpPos As Integer = Me.txtSDECN.SelectionStart
        Me.txtSDECN.Text = Me.txtSDECN.Text.Replace(",", ".")
        Me.txtSDECN.SelectionStart = tmpPos
    End Sub

    ''' <summary>
    ''' On leaving any degree/minute/second box, each field outside its range is reset to "00":
    ''' degrees must be above 0 and at most 70, minutes and seconds above 0 and at most 60. A field
    ''' holding 0 is also rewritten as "00", which keeps its value. The fields are then combined,
    ''' e.g. 49° 29' 16" = 49 + 29/60 + 16/3600 = 49.48778.
    ''' </summary>
    Private Sub txtSGMS_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGMSNg.Leave, txtSGMSNm.Leave, txtSGMSNs.Leave, txtSGMSEg.Leave, txtSGMSEm.Leave, txtSGMSEs.Leave
        If Val(Me.txtSGMSNg.Text) <= 0 Or Val(Me.txtSGMSNg.Text) > 70 Then Me.txtSGMSNg.Text = "00"
        If Val(Me.txtSGMSEg.Text) <= 0 Or Val(Me.txtSGMSEg.Text) > 70 Then Me.txtSGMSEg.Text = "00"
        If Val(Me.txtSGMSNm.Text) <= 0 Or Val(Me.txtSGMSNm.Text) > 60 Then Me.txtSGMSNm.Text = "00"
        If Val(Me.txtSGMSNs.Text) <= 0 Or Val(Me.txtSGMSNs.Text) > 60 Then Me.txtSGMSNs.Text = "00"
        If Val(Me.txtSGMSEm.Text) <= 0 Or Val(Me.txtSGMSEm.Text) > 60 Then Me.txtSGMSEm.Text = "00"
        If Val(Me.txtSGMSEs.Text) <= 0 Or Val(Me.txtSGMSEs.Text) > 60 Then Me.txtSGMSEs.Text = "00"
        Dim dCoordN As Double = CDbl(Val(Me.txtSGMSNg.Text)) + CDbl(Val(Me.txtSGMSNm.Text)) / 60 + CDbl(Val(Me.txtSGMSNs.Text)) / 3600 'Grad + Minuten / 60 + Sekunden / 3600
        Dim dCoordE As Double = CDbl(Val(Me.txtSGMSEg.Text)) + CDbl(Val(Me.txtSGMSEm.Text)) / 60 + CDbl(Val(Me.txtSGMSEs.Text)) / 3600 'Grad + Minuten / 60 + Sekunden / 3600
        Me.txtSDECE.Text = dCoordE.ToString("0.00000", New CultureInfo("en-US"))
        Me.txtSDECN.Text = dCoordN.ToString("0.00000", New CultureInfo("en-US"))
        ' Only the UTM boxes follow the new decimals; SetzeGMS is not called, so the entered
        ' degree/minute/second texts stay as typed.
        SetzeUTM()
    End Sub

    ''' <summary>
    ''' Live version of the Leave handler. It runs only while one of the six boxes has focus, so the
    ''' writes made by SetzeGMS do not trigger it. Instead of resetting fields, it returns as soon
    ''' as any field is 0, empty or out of range, so a position with zero minutes or seconds is
    ''' converted only by txtSGMS_Leave.
    ''' </summary>
    Private Sub txtSGMSNg_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGMSNg.TextChanged, txtSGMSNm.TextChanged, txtSGMSNs.TextChanged, txtSGMSEg.TextChanged, txtSGMSEm.TextChanged, txtSGMSEs.TextChanged
        If Not (txtSGMSNg.Focused Or txtSGMSNm.Focused Or txtSGMSNs.Focused Or txtSGMSEg.Focused Or txtSGMSEm.Focused Or txtSGMSEs.Focused) Then Exit Sub
        If Val(Me.txtSGMSNg.Text) <= 0 Or Val(Me.txtSGMSNg.Text) > 70 Then Exit Sub
        If Val(Me.txtSGMSEg.Text) <= 0 Or Val(Me.txtSGMSEg.Text) > 70 Then Exit Sub
        If Val(Me.txtSGMSNm.Text) <= 0 Or Val(Me.txtSGMSNm.Text) > 60 Then Exit Sub
        If Val(Me.txtSGMSNs.Text) <= 0 Or Val(Me.txtSGMSNs.Text) > 60 Then Exit Sub
        If Val(Me.txtSGMSEm.Text) <= 0 Or Val(Me.txtSGMSEm.Text) > 60 Then Exit Sub
        If Val(Me.txtSGMSEs.Text) <= 0 Or Val(Me.txtSGMSEs.Text) > 60 Then Exit Sub
        Dim dCoordN As Double = CDbl(Val(Me.txtSGMSNg.Text)) + CDbl(Val(Me.txtSGMSNm.Text)) / 60 + CDbl(Val(Me.txtSGMSNs.Text)) / 3600 'Grad + Minuten / 60 + Sekunden / 3600
        Dim dCoordE As Double = CDbl(Val(Me.txtSGMSEg.Text)) + CDbl(Val(Me.txtSGMSEm.Text)) / 60 + CDbl(Val(Me.txtSGMSEs.Text)) / 3600 'Grad + Minuten / 60 + Sekunden / 3600
        Me.txtSDECE.Text = dCoordE.ToString("0.00000", New CultureInfo("en-US"))
        Me.txtSDECN.Text = dCoordN.ToString("0.00000", New CultureInfo("en-US"))
        SetzeUTM()
    End Sub

    Private Sub txtSUTM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUTMZ.TextChanged, txtSUTMQ.TextChanged, txtSUTME.TextChanged, txtSUTMN.TextChanged
        ' Any exception from incomplete or unreadable grid text is swallowed, leaving the decimal
        ' and degree boxes unchanged.
        Try
            ' Same focus guard as for the degree boxes, so SetzeUTM filling these boxes does not
            ' start a conversion back.
            If Not (txtSUTMZ.Focused Or txtSUTME.Focused Or txtSUTMN.Focused Or txtSUTMQ.Focused) Then Exit Sub
            ' Conversion starts only when all four parts have their full lengths after trimming
            ' (3, 2, 5 and 5 characters), so partial typing does nothing.
            If txtSUTMZ.Text.Trim.Length <> 3 Then Exit Sub
            If txtSUTMQ.Text.Trim.Length <> 2 Then Exit Sub
            If txtSUTMN.Text.Trim.Length <> 5 Then Exit Sub
            If txtSUTME.Text.Trim.Length <> 5 Then Exit Sub
            ' The joined 15 characters are cut into zone plus square (first 5 characters), easting
            ' and northing, the reverse of the split in SetzeUTM.
            Dim strUTM As String = txtSUTMZ.Text & txtSUTMQ.Text & txtSUTME.Text & txtSUTMN.Text
            Dim oPoint As PointF = mgr2utm(strUTM.Substring(0, 5), strUTM.Substring(5, 5), strUTM.Substring(10, 5))
            ' The zone number comes from the first two characters, e.g. "32U" gives 32, so a zone
            ' below 10 has to be typed with a leading zero to fill the three characters.
            Dim dUTM As New UTM(oPoint.Y, oPoint.X, CInt(Val(strUTM.Substring(0, 2))))
            ' The decimal boxes are rewritten with five en-US decimals and the degree boxes
            ' follow; SetzeUTM is not called, so the typed grid text stays untouched.
            Me.txtSDECE.Text = Math.Round(dUTM.Longitude.GetAbsoluteDecimalCoordinate(), 5).ToString("0.00000", New CultureInfo("en-US"))
            Me.txtSDECN.Text = Math.Round(dUTM.Latitude.GetAbsoluteDecimalCoordinate(), 5).ToString("0.00000", New CultureInfo("en-US"))
            SetzeGMS()
        Catch ex As Exception
        End Try
    End Sub
#End Region

    '#####################################################################################################################
    '############################################# GeoCoding #############################################################
    '#####################################################################################################################

#Region "Google Geocodes"

    ''' <summary>
    ''' An address starting with "r/" in any case is a reverse lookup of a coordinate; all other
    ''' input goes to the forward geocode in GeoCodePosXML.
    ''' </summary>
    Private Sub btnGeoCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeoCode.Click
        If txtAdresse.Text.ToLower.StartsWith("r/") Then
            GeoCodeReverseXML()
        Else
            GeoCodePosXML()
        End If
    End Sub

    ''' <summary>
    ''' The OSM button runs the forward search through Nominatim, while "r/" input still goes to
    ''' GeoCodeReverseXML and its Google request.
    ''' </summary>
    Private Sub btnGeoCodeOSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeoCodeOSM.Click
        If txtAdresse.Text.ToLower.StartsWith("r/") Then
            GeoCodeReverseXML()
        Else
            Nominatim(txtAdresse.Text.Trim)
        End If
    End Sub


    ''' <summary>
    ''' Asks Nominatim for the address within the visible map area, lists the hits with their
    ''' distance from the map centre, sorts them on that distance and marks the top row.
    ''' </summary>
    Private Function Nominatim(ByVal AddrNach As String) As PointF

        Dim pUL As PointF = Form1.GetPosLowerLeft()
        Dim pLR As PointF = Form1.GetPosUpperRight()
        Dim pCP As PointF = Form1.GetCenterLatLon()
        ' The viewbox is the current map extent widened by 0.25 degrees on every side, written as
        ' left longitude, top latitude, right longitude and bottom latitude with URL-encoded
        ' commas. A view from 8.40 to 8.60 E and 49.40 to 49.60 N gives 8.15,49.85,8.85,49.15.
        ' Format$ follows the current culture, so decimal commas are turned into dots.
        Dim strBounds = "&viewbox=" & Format$(pUL.X - 0.25, "").Replace(",", ".") & "%2C" & Format$(pLR.Y + 0.25, "").Replace(",", ".") & "%2C" & Format$(pLR.X + 0.25, "").Replace(",", ".") & "%2C" & Format$(pUL.Y - 0.25, "").Replace(",", ".")
        ' bounded=1 limits the hits to that viewbox and countrycodes limits them to Germany;
        ' addressdetails supplies the child tags read below.
        Dim strGeoCodeUrl As String = "http://nominatim.openstreetmap.org/search?q=" & FixURL(AddrNach) & "&format=xml&polygon=1&addressdetails=1&countrycodes=de" & strBounds & "&bounded=1"

        ' An exception that escapes, for example from LoadXml on a reply that is not well-formed
        ' XML, is swallowed here without a message.
        Try

            ' The old marker is removed before the request, so a failed search leaves no earlier
            ' target on the map.
            If Form1.ToDrawColl.Contains("OBJGEOCODE") Then Form1.ToDrawColl.Remove("OBJGEOCODE")
            Dim ResultString As String
            ResultString = ""
            ' The first attempt uses a 3-second timeout. On any exception a second attempt follows
            ' with 3.5 seconds and without the explicit Accept type. If both fail, a message is
            ' shown and ResultString stays empty, so the check below skips the list and the form
            ' collapses.
            Try
                Dim wcGeoCode As New CGWebClient
                wcGeoCode.Timeout = 3000
                wcGeoCode.Proxy = HTTPProxy
                wcGeoCode.Encoding = System.Text.Encoding.UTF8
                wcGeoCode.AcceptType = "text/html,application/xhtml+xml,application/xml;q=0.9,*/*;q=0.8"
                wcGeoCode.Headers.Add("Accept-Language", "de-de,en-us;q=0.7,en;q=0.3")
                ResultString = wcGeoCode.DownloadString(strGeoCodeUrl)
                wcGeoCode.Dispose()
            Catch ex As Exception
                Try
                    Dim wcGeoCode As New CGWebClient
                    wcGeoCode.Timeout = 3500
                    wcGeoCode.Proxy = HTTPProxy
                    wcGeoCode.Encoding = System.Text.Encoding.UTF8
                    wcGeoCode.Headers.Add("Accept-Language", "de-de,en-us;q=0.7,en;q=0.3")
                    ResultString = wcGeoCode.DownloadString(strGeoCodeUrl)
                    wcGeoCode.Dispose()
                Catch ex2 As Exception
                    MsgBox("Fehler - Adresse konnte nicht gefunden werden: " & ex.ToString)
                End Try
            End Try
            Dim Anzahl As Integer = 0
            ' A lowercase search for a place element with an id decides whether to parse; an error
            ' page or empty reply leaves the list untouched.
            If ResultString.ToLower.Contains("<place place_id=") Then               'Falls Ergebnis vorhanden ist
                'ListView aktualisieren
                lvwResults.Items.Clear()
                lvwResults.BeginUpdate()

                Dim doc As New Xml.XmlDocument
                doc.LoadXml(ResultString)
                Dim reader As New System.Xml.XmlNodeReader(doc)

                ' One reader walks the whole document. Each pass jumps to the next place element,
                ' reads its attributes, then consumes its children through ReadSubtree. When no
                ' further place exists, ReadToFollowing leaves the reader at EOF, which ends the
                ' pass and then the loop.
                While (reader.Read())

                    ' The per-place values are declared inside the loop with initialisers, so
                    ' every place starts from empty fields and Typ -1.
                    Dim Typ As Integer = -1
                    Dim Strasse As String = ""
                    Dim Hausnr As String = ""
                    Dim Ort As String = ""
                    Dim PLZ As String = ""
                    Dim Ortsteil As String = ""
                    Dim CoordE As Double = 0
                    Dim CoordN As Double = 0
                    Dim Entf As Single = 9999999.999
                    Dim formatent As String = ""
                    Dim class1 As String = ""

                    If reader.IsStartElement AndAlso reader.Name = "place" Then
                        class1 = reader.GetAttribute("class")
                    Else
                        ' If the current node is not a place start, the reader skips ahead to the
                        ' next one; the attributes below are read in either case.
                        reader.ReadToFollowing("place")
                    End If
                    class1 = reader.GetAttribute("class")
                    Dim type1 As String = reader.GetAttribute("type")
                    Dim lat As String = reader.GetAttribute("lat")
                    Dim lon As String = reader.GetAttribute("lon")
                    If Not reader.EOF Then
                        Try
                            ' The subtree reader sees only this place's children, so its tags
                            ' cannot mix with the next place.
                            Dim place As System.Xml.XmlReader = reader.ReadSubtree()
                            While place.Read()
                                ' Tag precedence: city and town overwrite the town field, and the
                                ' last one wins. Village and city_district fill the district only
                                ' while it is empty, but suburb always overwrites it. Road
                                ' overwrites the street, and footway serves only as a fallback.
                                If place.IsStartElement AndAlso place.Name = "city" Then Ort = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "town" Then Ort = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "village" And Ortsteil = "" Then Ortsteil = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "city_district" And Ortsteil = "" Then Ortsteil = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "suburb" Then Ortsteil = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "road" Then Strasse = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "footway" And Strasse = "" Then Strasse = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "postcode" Then PLZ = place.ReadString()
                                If place.IsStartElement AndAlso place.Name = "house_number" Then Hausnr = place.ReadString()
                            End While
                            CoordE = Val(lon)
                            CoordN = Val(lat)
                            ' The class decides type and marker colour: building, place and
                            ' amenity give 2 (green-yellow), highway gives 1 (yellow), and any
                            ' other class keeps -1, so the place is not listed.
                            If class1 = "building" Then Typ = 2
                            If class1 = "place" Then Typ = 2
                            If class1 = "amenity" Then Typ = 2
                            If class1 = "highway" Then Typ = 1
                        Catch ex As Exception
                            ' A failure while reading one place drops only that place; the outer
                            ' loop continues with the next.
                            Typ = -1
                            Strasse = ""
                            Ort = ""
                            CoordE = 0
                            CoordN = 0
                        End Try

                        ' Places with either coordinate exactly 0 are skipped as well.
                        If Typ >= 0 And CoordE <> 0 And CoordN <> 0 Then
                            Anzahl = Anzahl + 1
                            formatent = EntfernungFormatted(CoordN, CoordE, pCP.Y, pCP.X)
                            Entf = Entfernung(CoordN, CoordE, pCP.Y, pCP.X)
                            ' Column layout shared by the result lists: 0 formatted distance, 1
                            ' street and number, 2 postcode and town, 3 district (layer name for
                            ' object hits), 4 latitude, 5 longitude, 6 precision or type used as
                            ' colour, 7 raw distance for sorting; Nominatim adds 8 class/type.
                            Dim Lvi As New ListViewItem(formatent)
                            With Lvi.SubItems
                                .Add(Trim(Strasse & " " & Hausnr))
                                .Add(Trim(PLZ & " " & Ort))
                                .Add(Ortsteil)
                                ' Six decimals in en-US format, so Val can read the values back
                                ' when a row is clicked.
                                .Add(CoordN.ToString("0.000000", New CultureInfo("en-US")))
                                .Add(CoordE.ToString("0.000000", New CultureInfo("en-US")))
                                .Add(Typ.ToString())
                                .Add(Entf.ToString("0.0", New CultureInfo("en-US")))
                                .Add(class1 & "/" & type1)      'Klasse/Typ
                            End With
                            ' Each row is inserted at the top; the final order comes from the sort
                            ' below.
                            lvwResults.Items.Insert(0, Lvi)
                        End If
                    End If
                End While
                Dim ColNum = lvwResults.Columns(7)
                Dim myOrder As SortOrder = SortOrder.Ascending
                ' Sorts on column 7, the unformatted distance from the map centre, with
                ' ListViewComparer in ascending order.
                lvwResults.ListViewItemSorter = New ListViewComparer(7, myOrder)
                lvwResults.Sort()
                For Each Spalte As ColumnHeader In lvwResults.Columns
                    ' Only columns 0 to 3 and the class/type column stay visible. A width of -2
                    ' lets the ListView size a column automatically, and 0 hides the coordinate,
                    ' colour and sort columns, whose values stay available to the click handlers.
                    If Spalte.Index < 4 Or Spalte.Index = 8 Then Spalte.Width = -2 Else Spalte.Width = 0
                Next
                lvwResults.EndUpdate()
            End If
            If Anzahl > 0 Then
                Dim Farbe As Integer = 0
                If Val(lvwResults.Items(0).SubItems(6).Text) > 4 Then Farbe = 1
                If Val(lvwResults.Items(0).SubItems(6).Text) > 7 Then Farbe = 2
                Farbe = CInt(Val(lvwResults.Items(0).SubItems(6).Text))
                ' The top row's column 6 holds Typ (1 or 2), which DrawTarget maps to yellow or
                ' green-yellow; the marker call also fills the coordinate boxes and centres the
                ' map.
                DrawTarget(Val(lvwResults.Items(0).SubItems(4).Text), Val(lvwResults.Items(0).SubItems(5).Text), Farbe, True)
                lvwResults.SelectedItems.Clear()
                lvwResults.Items(0).Selected = True
            End If

            ' Form height follows the hit count: no hits collapses the form to the upper groups, 1
            ' to 4 hits gives 285 pixels, and 5 or more gives 380.
            If Anzahl = 0 Then Me.Height = (grpMauszeiger.Height + grpGeoCode.Height + 46)
            If Anzahl > 0 And Anzahl < 5 Then Me.Height = 285
            If Anzahl >= 5 Then Me.Height = 380

        Catch ex As Exception
        End Try

    End Function

    Private Sub GeoCodePos()
        Dim AddrNach As String = txtAdresse.Text.Trim
        If AddrNach = "" Then Exit Sub

        Dim pUL As PointF = Form1.GetPosLowerLeft()
        Dim pLR As PointF = Form1.GetPosUpperRight()
        Dim pCP As PointF = Form1.GetCenterLatLon()
        Dim strBounds = "&ll=" & Format$(pCP.Y, "").Replace(",", ".") & "," & Format$(pCP.X, "").Replace(",", ".") & "&spn=" & Format$(pLR.Y - pUL.Y, "").Replace(",", ".") & "," & Format$(pLR.X - pUL.X, "").Replace(",", ".")
        Dim strGeoCodeUrl As String = "https://maps.google.com/maps/geo?q=" & FixURL(AddrNach) & "&gl=de&output=csv&sensor=false" & strBounds & "&key=" & GoogleMapsKey

        Dim ResultString As String = ""
        Try

            If Form1.ToDrawColl.Contains("OBJGEOCODE") Then Form1.ToDrawColl.Remove("OBJGEOCODE")

            Try
                Dim wcGeoCode As New CGWebClient
                wcGeoCode.Timeout = 2000
                wcGeoCode.Proxy = HTTPProxy
                ResultString = wcGeoCode.DownloadString(strGeoCodeUrl)
                wcGeoCode.Dispose()
            Catch ex As Exception
                Try
                    Dim wcGeoCode As New CGWebClient
                    wcGeoCode.Timeout = 3000
                    wcGeoCode.Proxy = HTTPProxy
                    ResultString = wcGeoCode.DownloadString(strGeoCodeUrl)
                    wcGeoCode.Dispose()
                Catch ex2 As Exception
                    MsgBox("Fehler - Adresse konnte nicht gefunden werden: " & ex.ToString)
                End Try
            End Try
            If ResultString.Contains(",") Then
                Dim aryGeoC() As String = ResultString.Split(","c)
                If UBound(aryGeoC) > 2 AndAlso aryGeoC(0) = "200" Then               'Falls Ergebnis vorhanden ist
                    Dim iMapFarbeBing As Integer = 0
                    If Val(aryGeoC(1)) > 4 Then iMapFarbeBing = 1
                    If Val(aryGeoC(1)) > 7 Then iMapFarbeBing = 2
                    Dim oObj As New ObjektClass
                    oObj.Layer = 0
                    oObj.CoordN = Val(aryGeoC(2))
                    oObj.CoordE = Val(aryGeoC(3))
                    If iMapFarbeBing = 0 Then oObj.Pinsel = Brushes.Red
                    If iMapFarbeBing = 1 Then oObj.Pinsel = Brushes.Yellow
                    If iMapFarbeBing = 2 Then oObj.Pinsel = Brushes.GreenYellow
                    If Form1.ToDrawColl.Contains("OBJGEOCODE") Then Form1.ToDrawColl.Remove("OBJGEOCODE")
                    Form1.ToDrawColl.Add(oObj, "OBJGEOCODE")
                    txtSDECN.Text = aryGeoC(2).Replace(",", ".")
                    txtSDECE.Text = aryGeoC(3).Replace(",", ".")
                    SetzeUTM()
                    SetzeGMS()
                    Form1.CenterMapLatLon(Val(aryGeoC(2)), Val(aryGeoC(3)), True)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Searches the map objects of Form1.LColl and lists each one whose short or long text contains
    ''' the search text, ignoring case, with its distance from the map centre.
    ''' </summary>
    Private Sub GeoSearchObj(ByVal Srch As String)
        Dim Anzahl As Integer = 0
        Dim pCP As PointF = Form1.GetCenterLatLon()
        'ListView aktualisieren
        lvwResults.Items.Clear()
        lvwResults.BeginUpdate()
        Srch = Srch.ToLower
        ' Each matching object is considered, but only those with both coordinates non-zero are
        ' listed and counted.
        For Each oObj As ObjektClass In Form1.LColl
            If oObj.TextKurz.ToLower.Contains(Srch) Or oObj.TextLang.ToLower.Contains(Srch) Then
                Dim Entf As Single = 9999999.999
                Dim formatent As String = ""
                Dim Layer As String = ""
                ' Layers 1 to 6 are shown by the caption of their Form1 button; any other layer
                ' number leaves the layer column empty.
                If oObj.Layer = 1 Then Layer = Form1.btnEbene1.Text
                If oObj.Layer = 2 Then Layer = Form1.btnEbene2.Text
                If oObj.Layer = 3 Then Layer = Form1.btnEbene3.Text
                If oObj.Layer = 4 Then Layer = Form1.btnEbene4.Text
                If oObj.Layer = 5 Then Layer = Form1.btnEbene5.Text
                If oObj.Layer = 6 Then Layer = Form1.btnEbene6.Text

                If oObj.CoordE <> 0 And oObj.CoordN <> 0 Then
                    Anzahl = Anzahl + 1
                    formatent = EntfernungFormatted(oObj.CoordN, oObj.CoordE, pCP.Y, pCP.X)
                    Entf = Entfernung(oObj.CoordN, oObj.CoordE, pCP.Y, pCP.X)
                    Dim Lvi As New ListViewItem(formatent)
                    With Lvi.SubItems
                        .Add(oObj.TextKurz)
                        .Add(oObj.TextLang)
                        .Add(Layer)
                        .Add(oObj.CoordN.ToString("0.000000", New CultureInfo("en-US")))
                        .Add(oObj.CoordE.ToString("0.000000", New CultureInfo("en-US")))
                        ' Objects always get precision 2, so an object hit is marked green-yellow
                        ' when clicked.
                        .Add("2")
                        .Add(Entf.ToString("0.0", New CultureInfo("en-US")))
                    End With
                    lvwResults.Items.Insert(0, Lvi)
                End If
            End If
        Next
        Dim ColNum = lvwResults.Columns(7)
        Dim myOrder As SortOrder = SortOrder.Ascending
        lvwResults.ListViewItemSorter = New ListViewComparer(7, myOrder)
        lvwResults.Sort()
        ' Columns 0 to 3 stay visible and all others are hidden.
        For Each Spalte As ColumnHeader In lvwResults.Columns
            If Spalte.Index < 4 Then Spalte.Width = -2 Else Spalte.Width = 0
        Next
        lvwResults.EndUpdate()

        ' Same height rule as the geocoder searches.
        If Anzahl = 0 Then Me.Height = grpMauszeiger.Height + grpGeoCode.Height + 46
        If Anzahl > 0 And Anzahl < 5 Then Me.Height = 285
        If Anzahl >= 5 Then Me.Height = 380
        If Anzahl > 0 Then
            If lvwResults.Items.Count > 0 Then
                Dim SearchLayer As String = lvwResults.Items(0).SubItems(3).Text
                ' The top hit is marked only when it is the only hit or the search text has more
                ' than four characters, so short prefixes while typing leave the marker alone.
                If Anzahl = 1 Or Srch.Length > 4 Then
                    ' DrawTarget is called without centring, so the map view stays put. Then the
                    ' layer named in the top row is switched on if hidden: its Show flag is set,
                    ' its label flag set to 1 and ShowObjekte redraws. Matching is by button
                    ' caption, so each hidden layer with that caption is switched on.
                    DrawTarget(Val(lvwResults.Items(0).SubItems(4).Text), Val(lvwResults.Items(0).SubItems(5).Text), 2, False)

                    'Ebene einblenden
                    If SearchLayer = Form1.btnEbene1.Text And Form1.ShowEbene1 = False Then Form1.ShowEbene1 = True : Form1.ShowLabelEbene(1) = 1 : Form1.ShowObjekte()
                    If SearchLayer = Form1.btnEbene2.Text And Form1.ShowEbene2 = False Then Form1.ShowEbene2 = True : Form1.ShowLabelEbene(2) = 1 : Form1.ShowObjekte()
                    If SearchLayer = Form1.btnEbene3.Text And Form1.ShowEbene3 = False Then Form1.ShowEbene3 = True : Form1.ShowLabelEbene(3) = 1 : Form1.ShowObjekte()
                    If SearchLayer = Form1.btnEbene4.Text And Form1.ShowEbene4 = False Then Form1.ShowEbene4 = True : Form1.ShowLabelEbene(4) = 1 : Form1.ShowObjekte()
                    If SearchLayer = Form1.btnEbene5.Text And Form1.ShowEbene5 = False Then Form1.ShowEbene5 = True : Form1.ShowLabelEbene(5) = 1 : Form1.ShowObjekte()
                    If SearchLayer = Form1.btnEbene6.Text And Form1.ShowEbene6 = False Then Form1.ShowEbene6 = True : Form1.ShowLabelEbene(6) = 1 : Form1.ShowObjekte()
                End If
                lvwResults.SelectedItems.Clear()
                ' The top row is selected even when the rule above drew no marker.
                If lvwResults.Items.Count > 0 Then lvwResults.Items(0).Selected = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Forward geocode of the address text. GeoCodev3 returns the reply text, DecodeGeoLocResult
    ''' turns it into GeoLocation entries, and the usable entries are listed by distance from the
    ''' map centre before the top one is marked.
    ''' </summary>
    Private Sub GeoCodePosXML()
        Dim AddrNach As String = txtAdresse.Text.Trim
        ' Empty input returns before the old marker is removed, so that marker stays on the map.
        If AddrNach = "" Then Exit Sub
        Dim pUL As PointF = Form1.GetPosLowerLeft()
        Dim pLR As PointF = Form1.GetPosUpperRight()
        Dim pCP As PointF = Form1.GetCenterLatLon()
        Dim Anzahl As Integer = 0
        Dim strGeoCodeUrl As String
        Try
            If Form1.ToDrawColl.Contains("OBJGEOCODE") Then Form1.ToDrawColl.Remove("OBJGEOCODE")
            ' The variable receives the reply text from GeoCodev3, not a URL.
            strGeoCodeUrl = GeoCodev3(AddrNach, pUL, pLR)
            ' An "ERR:" reply shows a message; since such a reply lacks the OK status, the Else
            ' branch below also replaces the address text.
            If strGeoCodeUrl.StartsWith("ERR:") Then
                MsgBox("Fehler - Adresse konnte nicht gefunden werden", MsgBoxStyle.Critical)
            End If
            If strGeoCodeUrl.Contains("<status>OK</status>") Then
                lvwResults.Items.Clear()
                lvwResults.BeginUpdate()

                Dim LocArray() As GeoLocation = DecodeGeoLocResult(strGeoCodeUrl)
                ' A first entry of Nothing counts as an empty result, and no rows are added.
                If Not LocArray(0) Is Nothing Then
                    For i As Integer = LBound(LocArray) To UBound(LocArray)
                        ' Entries with a precision of 0 or less are left out. The precision
                        ' becomes column 6 and so the marker colour: 1 yellow, 2 green-yellow,
                        ' other values red.
                        If LocArray(i).Precision > 0 And LocArray(i).CoordE <> 0 And LocArray(i).CoordE <> 0 Then
                            Dim Entf As Single = 9999999.999
                            Dim formatent As String = ""
                            Anzahl = Anzahl + 1
                            formatent = EntfernungFormatted(LocArray(i).CoordN, LocArray(i).CoordE, pCP.Y, pCP.X)
                            Entf = Entfernung(LocArray(i).CoordN, LocArray(i).CoordE, pCP.Y, pCP.X)
                            Dim Lvi As New ListViewItem(formatent)
                            With Lvi.SubItems
                                .Add(Trim(LocArray(i).Strasse & " " & LocArray(i).Hausnr))
                                .Add(Trim(LocArray(i).PLZ & " " & LocArray(i).Ort))
                                .Add(LocArray(i).Ortsteil)
                                .Add(LocArray(i).CoordN.ToString("0.000000", New CultureInfo("en-US")))
                                .Add(LocArray(i).CoordE.ToString("0.000000", New CultureInfo("en-US")))
                                .Add(LocArray(i).Precision.ToString())
                                .Add(Entf.ToString("0.0", New CultureInfo("en-US")))
                            End With
                            lvwResults.Items.Insert(0, Lvi)
                        End If
                    Next
                End If
                Dim ColNum = lvwResults.Columns(7)
                Dim myOrder As SortOrder = SortOrder.Ascending
                lvwResults.ListViewItemSorter = New ListViewComparer(7, myOrder)
                lvwResults.Sort()
                For Each Spalte As ColumnHeader In lvwResults.Columns
                    If Spalte.Index < 4 Then Spalte.Width = -2 Else Spalte.Width = 0
                Next
                lvwResults.EndUpdate()

                ' Refresh and DoEvents paint the filled list before the marker is drawn and the
                ' map recentred.
                Me.Refresh()
                Application.DoEvents()
                If Anzahl > 0 Then
                    Dim iFarbeBing As Integer = CInt(Val(lvwResults.Items(0).SubItems(6).Text))
                    DrawTarget(Val(lvwResults.Items(0).SubItems(4).Text), Val(lvwResults.Items(0).SubItems(5).Text), iFarbeBing, True)
                    lvwResults.SelectedItems.Clear()
                    lvwResults.Items(0).Selected = True
                End If
                If Anzahl = 0 Then Me.Height = (grpMauszeiger.Height + grpGeoCode.Height + 46)
                If Anzahl > 0 And Anzahl < 5 Then Me.Height = 285
                If Anzahl >= 5 Then Me.Height = 380
            Else
                ' Without an OK status, the address box shows a not-found text, fully selected so
                ' the next keystroke replaces it. Setting the text raises TextChanged, which runs
                ' GeoSearchObj on that text and replaces the list.
                txtAdresse.Text = "Adresse nicht gefunden"
                txtAdresse.SelectionStart = 0
                txtAdresse.SelectionLength = txtAdresse.Text.Length
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reverse Geocode: Adressen zu einer Koordinate suchen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GeoCodeReverseXML()
        ' Input must look like r/latitude/longitude, e.g. "r/49,48765/8,46612", and splitting on
        ' "/" must give exactly three parts; commas in the numbers are accepted. The coordinates
        ' are held as Single, so about seven significant digits survive.
        If txtAdresse.Text.Trim.Contains("/") AndAlso txtAdresse.Text.Trim.ToLower.StartsWith("r") Then
            Dim reversePosArr() As String = Split(txtAdresse.Text.Trim, "/")
            If UBound(reversePosArr) = 2 Then
                Dim CoordN As Single = Val(reversePosArr(1).Replace(",", "."))
                Dim CoordE As Single = Val(reversePosArr(2).Replace(",", "."))
                If txtAdresse.Text.Trim = "" Then Exit Sub
                Dim pUL As PointF = Form1.GetPosLowerLeft()
                Dim pLR As PointF = Form1.GetPosUpperRight()
                ' The Google geocoding XML service is asked for addresses at that point, with
                ' six-decimal en-US coordinates and the key GoogleGeoCodeAPIKey.
                Dim strGeoCodeUrl As String = "https://maps.googleapis.com/maps/api/geocode/xml?latlng=" & CoordN.ToString("0.000000", New CultureInfo("en-US")) & "," & CoordE.ToString("0.000000", New CultureInfo("en-US")) & "&sensor=false&key=" & GoogleGeoCodeAPIKey
                Dim ResultString As String = ""
                Try
                    If Form1.ToDrawColl.Contains("OBJGEOCODE") Then Form1.ToDrawColl.Remove("OBJGEOCODE")
                    ' Two attempts as in Nominatim, with 2- and 3-second timeouts; if both fail, a
                    ' message is shown and the empty reply lists nothing.
                    Try
                        Dim wcGeoCode As New CGWebClient
                        wcGeoCode.Timeout = 2000
                        wcGeoCode.Proxy = HTTPProxy
                        wcGeoCode.Encoding = System.Text.Encoding.UTF8
                        wcGeoCode.Headers.Add("Accept-Language", "de-de,en-us;q=0.7,en;q=0.3")
                        ResultString = wcGeoCode.DownloadString(strGeoCodeUrl)
                        wcGeoCode.Dispose()
                    Catch ex As Exception
                        Try
                            Dim wcGeoCode As New CGWebClient
                            wcGeoCode.Timeout = 3000
                            wcGeoCode.Proxy = HTTPProxy
                            wcGeoCode.Encoding = System.Text.Encoding.UTF8
                            wcGeoCode.Headers.Add("Accept-Language", "de-de,en-us;q=0.7,en;q=0.3")
                            ResultString = wcGeoCode.DownloadString(strGeoCodeUrl)
                            wcGeoCode.Dispose()
                        Catch ex2 As Exception
                            MsgBox("Fehler - Adresse konnte nicht gefunden werden: " & ex.ToString)
                        End Try
                    End Try

                    Dim Anzahl As Integer = 0
                    ' Only a reply with status OK is parsed; otherwise the list keeps its rows and
                    ' the form collapses because no hits were counted.
                    If ResultString.ToLower.Contains("<status>ok</status>") Then
                        'ListView aktualisieren
                        lvwResults.Items.Clear()
                        lvwResults.BeginUpdate()

                        Dim doc As New Xml.XmlDocument
                        doc.LoadXml(ResultString)
                        Dim reader As New System.Xml.XmlNodeReader(doc)

                        ' Each result element is read through its own subtree, and other nodes of
                        ' the outer reader are passed over.
                        While (reader.Read())
                            ' All fields are reset for every node of the outer loop, so nothing
                            ' carries over from one result to the next.
                            Dim Farbe As Integer = -1
                            Dim location_type As String = ""
                            Dim Type As String = ""
                            Dim result_type As String = ""
                            Dim type1 As String = ""
                            Dim TypeL As String = ""
                            Dim Strasse As String = ""
                            Dim Hausnr As String = ""
                            Dim Ortsteil As String = ""
                            Dim Hausnummer As String = ""
                            Dim locality As String = ""
                            Dim PLZ As String = ""
                            Dim Lat As Double = 0
                            Dim Lng As Double = 0
                            Dim Entf As Single = 9999999.999
                            Dim formatent As String = ""
                            Dim addr As String = ""

                            If Not reader.EOF AndAlso reader.IsStartElement AndAlso reader.Name = "result" Then
                                Try
                                    Dim result As System.Xml.XmlReader
                                    result = reader.ReadSubtree()  'Zwei Ebenen tiefer ergibt alle Elemente 
                                    ' The first type element of the result, such as street_address
                                    ' or route, later decides the suffix or the label that
                                    ' replaces the house number.
                                    result.ReadToFollowing("type")
                                    result_type = result.ReadString 'intersection/street_address 

                                    result.ReadToFollowing("formatted_address")
                                    While result.Read()
                                        If result.IsStartElement AndAlso result.Name = "formatted_address" Then addr = result.ReadString()
                                        If result.NodeType = XmlNodeType.Element AndAlso result.Name = "formatted_address" Then addr = result.ReadString()
                                        ' For each address component, the last long_name,
                                        ' short_name and non-political type are kept. The type
                                        ' then decides which field gets which name: street_number,
                                        ' postal_code, neighborhood and sublocality take the short
                                        ' name, while route and locality take the long name.
                                        If result.IsStartElement AndAlso result.Name = "address_component" Then

                                            TypeL = ""
                                            Strasse = ""
                                            type1 = ""
                                            Hausnr = ""
                                            Dim addressComp As System.Xml.XmlReader
                                            addressComp = result.ReadSubtree()  'Zwei Ebenen tiefer ergibt alle Elemente 
                                            While addressComp.Read()
                                                If addressComp.NodeType = XmlNodeType.Element AndAlso addressComp.Name = "long_name" Then Strasse = addressComp.ReadString()
                                                If addressComp.NodeType = XmlNodeType.Element AndAlso addressComp.Name = "short_name" Then Hausnr = addressComp.ReadString()
                                                If addressComp.NodeType = XmlNodeType.Element AndAlso addressComp.Name = "type" Then
                                                    TypeL = addressComp.ReadString()
                                                    If TypeL <> "political" Then type1 = TypeL
                                                End If
                                            End While

                                            If type1 = "street_number" Then Hausnummer = Hausnr
                                            If type1 = "route" Then Type = Strasse
                                            If type1 = "locality" Then locality = Strasse
                                            If type1 = "postal_code" Then PLZ = Hausnr
                                            If type1 = "neighborhood" Then Ortsteil = Hausnr
                                            If type1 = "sublocality" Then Ortsteil = Hausnr
                                        End If
                                        ' lat and lng are read from the location subtree, then the
                                        ' location_type that follows it sets the colour: ROOFTOP
                                        ' 2, RANGE_INTERPOLATED 1, anything else 0. Without a
                                        ' latitude, Farbe stays -1 and the result is dropped.
                                        If result.IsStartElement AndAlso result.Name = "geometry" Then
                                            result.ReadToFollowing("location")
                                            type1 = ""
                                            Lat = 0
                                            Lng = 0
                                            Dim geometry As System.Xml.XmlReader
                                            geometry = result.ReadSubtree()  'Zwei Ebenen tiefer ergibt alle Elemente
                                            While geometry.Read()
                                                If geometry.NodeType = XmlNodeType.Element AndAlso geometry.Name = "lat" Then Lat = Val(geometry.ReadString())
                                                If geometry.NodeType = XmlNodeType.Element AndAlso geometry.Name = "lng" Then Lng = Val(geometry.ReadString())
                                                If geometry.NodeType = XmlNodeType.Element AndAlso geometry.Name = "location_type" Then type1 = geometry.ReadString()
                                            End While

                                            location_type = ""
                                            If Lat <> 0 Then
                                                result.ReadToFollowing("location_type")
                                                If result.NodeType = XmlNodeType.Element AndAlso result.Name = "location_type" Then location_type = result.ReadString()
                                                Farbe = 0
                                                If location_type = "ROOFTOP" Then Farbe = 2
                                                If location_type = "RANGE_INTERPOLATED" Then Farbe = 1
                                                If location_type = "APPROXIMATE" Then Farbe = 0
                                            End If
                                        End If
                                    End While

                                Catch ex As Exception
                                    ' A failure while reading one result drops only that result.
                                    Farbe = -1
                                    Type = ""
                                    locality = ""
                                    Lng = 0
                                    Lat = 0
                                End Try

                                If Farbe >= 0 And Lng <> 0 And Lat <> 0 Then
                                    Dim suffix As String = ""
                                    ' An interpolated street address gets " (Ca.)" after its
                                    ' distance text, and results that are a street, town, district
                                    ' or postcode show a bracketed label instead of a house
                                    ' number.
                                    If result_type = "street_address" And location_type = "RANGE_INTERPOLATED" Then suffix = " (Ca.)"
                                    If result_type = "route" Then Hausnummer = "(Straße)"
                                    If result_type = "locality" Then Hausnummer = "(Stadt/Ort)"
                                    If result_type = "sublocality" Then Hausnummer = "(Stadt-/Ortsteil)"
                                    If result_type = "postal_code" Then Hausnummer = "(PLZ)"

                                    ' Distance is measured from the queried point rather than from
                                    ' the map centre, and only results with an Entfernung value of
                                    ' at most 1100 are listed.
                                    formatent = EntfernungFormatted(Lat, Lng, CoordN, CoordE)
                                    Entf = Entfernung(Lat, Lng, CoordN, CoordE)
                                    If Entf <= 1100 Then
                                        Anzahl += 1
                                        Dim Lvi As New ListViewItem(formatent & suffix)
                                        With Lvi.SubItems
                                            .Add(Trim(Type.Trim & " " & Hausnummer))
                                            .Add(Trim(PLZ & " " & locality))
                                            .Add(Ortsteil)
                                            .Add(Lat.ToString("0.000000", New CultureInfo("en-US")))
                                            .Add(Lng.ToString("0.000000", New CultureInfo("en-US")))
                                            .Add(Farbe.ToString())
                                            .Add(Entf.ToString("0.0", New CultureInfo("en-US")))
                                        End With
                                        lvwResults.Items.Insert(0, Lvi)
                                    End If
                                End If
                            End If
                        End While
                        Dim ColNum = lvwResults.Columns(7)
                        Dim myOrder As SortOrder = SortOrder.Ascending
                        lvwResults.ListViewItemSorter = New ListViewComparer(7, myOrder)
                        lvwResults.Sort()
                        For Each Spalte As ColumnHeader In lvwResults.Columns
                            If Spalte.Index < 4 Then Spalte.Width = -2 Else Spalte.Width = 0
                        Next
                        lvwResults.EndUpdate()
                    End If
                    If Anzahl > 0 Then
                        Dim iFarbeBing As Integer = 0
                        If Val(lvwResults.Items(0).SubItems(6).Text) > 4 Then iFarbeBing = 1
                        If Val(lvwResults.Items(0).SubItems(6).Text) > 7 Then iFarbeBing = 2
                        iFarbeBing = CInt(Val(lvwResults.Items(0).SubItems(6).Text))
                        ' The top row's column 6 holds the location_type colour 0 to 2, which
                        ' DrawTarget maps to red, yellow or green-yellow.
                        DrawTarget(Val(lvwResults.Items(0).SubItems(4).Text), Val(lvwResults.Items(0).SubItems(5).Text), iFarbeBing, True)
                        lvwResults.SelectedItems.Clear()
                        lvwResults.Items(0).Selected = True
                    End If
                    If Anzahl = 0 Then Me.Height = (grpMauszeiger.Height + grpGeoCode.Height + 46)
                    If Anzahl > 0 And Anzahl < 5 Then Me.Height = 285
                    If Anzahl >= 5 Then Me.Height = 380

                Catch ex As Exception
                End Try
            End If
        End If
    End Sub


    'Mögliche Tags: <city>Mannheim</city><town>Mannheim</town><village>Lindenhof</village><city_district>Vogelstang</city_district>
    '<suburb>Lindenhof</suburb><road>K 9940</road><footway>Waldwanderweg 15E 610</footway><postcode>68163</postcode><house_number>4</house_number>


    Private Sub DrawTarget(ByVal dCoordN As Double, ByVal dCoordE As Double, ByVal dPrecision As Integer, Optional ByVal doCenterMap As Boolean = True)
        ' Marker routine for the searches, the target button and the list clicks. It replaces the
        ' single OBJGEOCODE entry in Form1.ToDrawColl with a layer-0 object at the position, fills
        ' the decimal boxes and derives the other boxes from them. Precision 2 draws green-yellow,
        ' 1 yellow and anything else red; the map is centred unless doCenterMap is False.
        Try

            Dim oObj As New ObjektClass
            oObj.Layer = 0
            oObj.CoordN = dCoordN
            oObj.CoordE = dCoordE
            If dPrecision <= 0 Or dPrecision > 2 Then oObj.Pinsel = Brushes.Red
            If dPrecision = 1 Then oObj.Pinsel = Brushes.Yellow
            If dPrecision = 2 Then oObj.Pinsel = Brushes.GreenYellow
            If Form1.ToDrawColl.Contains("OBJGEOCODE") Then Form1.ToDrawColl.Remove("OBJGEOCODE")
            Form1.ToDrawColl.Add(oObj, "OBJGEOCODE")
            ' ToString uses the current culture here, so a decimal comma is replaced to keep the
            ' text readable by Val; the boxes must be written before SetzeUTM and SetzeGMS, which
            ' read them.
            txtSDECN.Text = dCoordN.ToString("0.000000").Replace(",", ".")
            txtSDECE.Text = dCoordE.ToString("0.000000").Replace(",", ".")
            SetzeUTM()
            SetzeGMS()
            If doCenterMap Then Form1.CenterMapLatLon(CSng(dCoordN), CSng(dCoordE), True)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Each change that leaves more than two characters runs the local object search, which
    ''' replaces the list, so geocoder results last only until the text is edited.
    ''' </summary>
    Private Sub txtAdresse_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdresse.TextChanged
        If txtAdresse.Text.Length > 2 Then GeoSearchObj(txtAdresse.Text)
    End Sub

    ''' <summary>
    ''' Clicking a row marks it again and centres the map, with column 6 giving the colour and
    ''' columns 4 and 5 the position as the searches wrote them. The same six-way caption check as
    ''' in GeoSearchObj switches on a hidden layer.
    ''' </summary>
    Private Sub lvwResults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwResults.Click
        Try
            ' Nothing happens unless exactly one row is selected.
            If Not lvwResults.SelectedItems.Count = 1 Then Exit Sub
            Dim Farbe As Integer = CInt(Val(lvwResults.SelectedItems(0).SubItems(6).Text))
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene1.Text And Form1.ShowEbene1 = False Then Form1.ShowEbene1 = True : Form1.ShowLabelEbene(1) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene2.Text And Form1.ShowEbene2 = False Then Form1.ShowEbene2 = True : Form1.ShowLabelEbene(2) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene3.Text And Form1.ShowEbene3 = False Then Form1.ShowEbene3 = True : Form1.ShowLabelEbene(3) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene4.Text And Form1.ShowEbene4 = False Then Form1.ShowEbene4 = True : Form1.ShowLabelEbene(4) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene5.Text And Form1.ShowEbene5 = False Then Form1.ShowEbene5 = True : Form1.ShowLabelEbene(5) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene6.Text And Form1.ShowEbene6 = False Then Form1.ShowEbene6 = True : Form1.ShowLabelEbene(6) = 1 : Form1.ShowObjekte()
            DrawTarget(Val(lvwResults.SelectedItems(0).SubItems(4).Text), Val(lvwResults.SelectedItems(0).SubItems(5).Text), Farbe, True)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' A double-click marks the row like a single click, then requests a route to it through
    ''' Form1.GetRouteAsync.
    ''' </summary>
    Private Sub lvwResults_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwResults.DoubleClick
        Try
            If Not lvwResults.SelectedItems.Count = 1 Then Exit Sub
            Dim Farbe As Integer = 0
            If Val(lvwResults.SelectedItems(0).SubItems(6).Text) > 4 Then Farbe = 1
            If Val(lvwResults.SelectedItems(0).SubItems(6).Text) > 7 Then Farbe = 2
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene1.Text And Form1.ShowEbene1 = False Then Form1.ShowEbene1 = True : Form1.ShowLabelEbene(1) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene2.Text And Form1.ShowEbene2 = False Then Form1.ShowEbene2 = True : Form1.ShowLabelEbene(2) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene3.Text And Form1.ShowEbene3 = False Then Form1.ShowEbene3 = True : Form1.ShowLabelEbene(3) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene4.Text And Form1.ShowEbene4 = False Then Form1.ShowEbene4 = True : Form1.ShowLabelEbene(4) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene5.Text And Form1.ShowEbene5 = False Then Form1.ShowEbene5 = True : Form1.ShowLabelEbene(5) = 1 : Form1.ShowObjekte()
            If lvwResults.Items(0).SubItems(3).Text = Form1.btnEbene6.Text And Form1.ShowEbene6 = False Then Form1.ShowEbene6 = True : Form1.ShowLabelEbene(6) = 1 : Form1.ShowObjekte()
            DrawTarget(Val(lvwResults.SelectedItems(0).SubItems(4).Text), Val(lvwResults.SelectedItems(0).SubItems(5).Text), Farbe, True)
            Dim strFahrzeugPos As String = AdrWache
            ' The route starts at the Form1.GPSInfo position only with a fix, a positive latitude
            ' and a non-zero longitude; otherwise AdrWache is the start. Both ends are passed as
            ' "lat,lon" text with five en-US decimals.
            If Form1.GPSInfo.Fix > 0 And Form1.GPSInfo.Lat > 0 And Form1.GPSInfo.Lon <> 0 Then strFahrzeugPos = Form1.GPSInfo.Lat.ToString("0.00000", New CultureInfo("en-US")) & "," & Form1.GPSInfo.Lon.ToString("0.00000", New CultureInfo("en-US"))
            Dim strZielPos As String = ""
            strZielPos = Val(lvwResults.SelectedItems(0).SubItems(4).Text).ToString("0.00000", New CultureInfo("en-US")) & "," & Val(lvwResults.SelectedItems(0).SubItems(5).Text).ToString("0.00000", New CultureInfo("en-US"))
            Form1.GetRouteAsync(strFahrzeugPos, strZielPos)
        Catch ex As Exception
        End Try
    End Sub



End Class
