' Fills in and uses the target coordinates of an incident record in EinsatzColl, keyed by the
' incident ID held in the form's Tag. GeoCodeAsync sends an address to the Google geocoding XML
' endpoint without blocking, and wbCompletedGeoCode picks a result, writes it into the EDokuClass
' record and pushes updates through FrmEDoku.SendeUpdate. SetzeKoordinaten does the same for
' coordinates set directly. The button handlers save a situation entry, centre the main map on the
' target, or print a one-page portrait order form. MapImage is shared state: it is disposed
' whenever coordinates change, so the print handler loads a fresh map for the new position.
Imports System.Net
Imports System.Text
Partial Public Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

#Region " Koordinaten und Geocode "
    Public Sub GeoCodeAsync(ByVal EID As String, ByVal AddrNach As String)

        ' Geocode Google Query
        Dim clatlng As PointF
        ' The centre of the main map is the middle of the search box; Y is used as latitude and X
        ' as longitude, matching the lat,lng order of the bounds parameter.
        clatlng = Form1.GetCenterLatLon

        ' Builds a box of ±0.6° latitude and ±0.7° longitude around the centre. Format and Replace
        ' turn a German decimal comma into a dot so the URL stays valid. For example, a centre of
        ' 50.0 N / 8.0 E gives roughly "&bounds=49.4,7.3|50.6,8.7".
        Dim ogsearch As String = "&bounds=" & Format((clatlng.Y - 0.6F), "").Replace(",", ".") & "," & Format((clatlng.X - 0.7F), "").Replace(",", ".") & "|" & Format(clatlng.Y + 0.6F, "").Replace(",", ".") & "," & Format(clatlng.X + 0.7F, "").Replace(",", ".")
        ' The address goes through FixURL before it is put into the query. region=de and the
        ' bounds bias the results towards the current map area.
        Dim ULR As String = "https://maps.googleapis.com/maps/api/geocode/xml?address=" & FixURL(AddrNach) & "&region=de&sensor=false" & ogsearch & "&key=" & GoogleGeoCodeAPIKey

        Try

            ' The incident ID travels in Tile, so the completion handler can find the record again
            ' after the request returns.
            Dim wbGeocode As New CGWebClient With {.Tile = EID, .Filename = "", .ULRorg = ULR, .OvlNum = 0, .RetryCnt = 0}
            ' The handler is attached before the download starts, so an early completion is not
            ' missed.
            AddHandler wbGeocode.DownloadDataCompleted, AddressOf wbCompletedGeoCode
            wbGeocode.Timeout = 4500
            wbGeocode.Proxy = HTTPProxy
            wbGeocode.Encoding = Encoding.UTF8
            wbGeocode.Headers.Add("Accept-Language: de-de,en-us;q=0.7,en;q=0.3")
            ' Returns at once; the response arrives later in wbCompletedGeoCode.
            wbGeocode.DownloadDataAsync(New Uri(ULR))

        Catch ex As Exception

        End Try

        ' Lets the UI process pending messages before control returns to the caller.
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Changes data only for a response that was not cancelled, has no error, reports status OK,
    ''' and whose incident is still in EinsatzColl. Every other outcome only disposes the client at
    ''' the end.
    ''' </summary>
    Private Sub wbCompletedGeoCode(ByVal sender As Object, ByVal e As DownloadDataCompletedEventArgs)
        Dim wbGeocode As CGWebClient = CType(sender, CGWebClient)

        If e.Cancelled = False Then
            If e.Error IsNot Nothing Then
                If e.Error.Message.Contains("(404)") Then
                Else

                End If
            Else 'Except bei Verarbeitung

                Try
                    ' The raw response bytes are decoded as UTF-8 text before the status check.
                    Dim res As String = System.Text.Encoding.UTF8.GetString(e.Result)

                    ' The status is checked by plain text search, not by parsing. Any other status
                    ' leaves the record unchanged.
                    If res.Contains("<status>OK</status>") Then

                        ' The incident may have been removed while the request was in flight.
                        If EinsatzColl.Contains(wbGeocode.Tile) Then

                            Dim C As EDokuClass = CType(EinsatzColl.Item(wbGeocode.Tile), EDokuClass)

                            ' DecodeGeoLocResult turns the XML into an array of candidates; a
                            ' Nothing first entry means there is nothing to store.
                            Dim Coord() As GeoLocation = MapAPIClass.DecodeGeoLocResult(res)
                            If Coord(0) IsNot Nothing Then
                                ' The cached map shows the old position, so it is dropped and
                                ' rebuilt on the next print.
                                If MapImage IsNot Nothing Then
                                    MapImage.Dispose()
                                    MapImage = Nothing
                                End If

                                ' Defaults to the first candidate. The loop then takes the last
                                ' candidate whose Ortsteil matches the incident's Ort, ignoring
                                ' case. Example: candidates "Frankfurt", "Offenbach" with Ort
                                ' "offenbach" give ipos = 1.
                                Dim ipos As Integer = 0
                                For i As Integer = LBound(Coord) To UBound(Coord)
                                    If C.Ort.ToLower = Coord(i).Ortsteil.ToLower Then
                                        ipos = i
                                    End If
                                Next i

                                C.ZielN = Coord(ipos).CoordN
                                C.ZielE = Coord(ipos).CoordE
                                C.ZielPrecision = Coord(ipos).Precision

                                ' Maps the sub-priority to a marker. "1" to "9" become "$1" to
                                ' "$9" (exact match); "hoch", "mittel" and "niedrig" become "$11",
                                ' "$12" and "$13" (any case); anything else stays "$0".
                                Dim tPrio As String = "$0"
                                If C.TELSubPrio = "1" Then tPrio = "$1"
                                If C.TELSubPrio = "2" Then tPrio = "$2"
                                If C.TELSubPrio = "3" Then tPrio = "$3"
                                If C.TELSubPrio = "4" Then tPrio = "$4"
                                If C.TELSubPrio = "5" Then tPrio = "$5"
                                If C.TELSubPrio = "6" Then tPrio = "$6"
                                If C.TELSubPrio = "7" Then tPrio = "$7"
                                If C.TELSubPrio = "8" Then tPrio = "$8"
                                If C.TELSubPrio = "9" Then tPrio = "$9"
                                If C.TELSubPrio.ToLower = "hoch" Then tPrio = "$11"
                                If C.TELSubPrio.ToLower = "mittel" Then tPrio = "$12"
                                If C.TELSubPrio.ToLower = "niedrig" Then tPrio = "$13"

                                ' Update 18 carries the coordinates as integer millionths of a
                                ' degree plus the precision, joined by Delimiter2. For example,
                                ' 50.123456 becomes 50123456.
                                FrmEDoku.SendeUpdate(C.EID, 18, CStr(CInt(C.ZielN * 1000000)) & Delimiter2 _
                                & CStr(CInt(C.ZielE * 1000000)) & Delimiter2 _
                                & C.ZielPrecision.ToString, "", "")

                                ' Field order: ID, latitude, longitude, priority marker, "100",
                                ' "0", keyword, address "Ort, Strasse Hausnummer". The final empty
                                ' string leaves a trailing delimiter.
                                Dim EDatei As String = C.EID & Delimiter2 _
                                  & CStr(CInt(C.ZielN * 1000000)) & Delimiter2 _
                                  & CStr(CInt(C.ZielE * 1000000)) & Delimiter2 _
                                  & tPrio & Delimiter2 _
                                  & "100" & Delimiter2 _
                                  & "0" & Delimiter2 _
                                  & C.StichwortText.Trim & Delimiter2 _
                                  & Format(C.Ort & ", " & C.Strasse.Trim & " " & C.Hausnummer, "").Trim & Delimiter2 _
                                  & ""

                                ' The entry for update 61 is only sent while EDAkt.Aktiv is 1.
                                If EDAkt.Aktiv = 1 Then
                                    FrmEDoku.SendeUpdate(61, EDatei)
                                End If


                            End If

                        End If

                    Else

                    End If


                Catch ex As Exception

                End Try


            End If
        End If

        ' Reached on every path, so each client created in GeoCodeAsync is released once its
        ' request ends.
        wbGeocode.Dispose()

    End Sub

    ''' <summary>
    ''' Applies manually chosen coordinates to the incident named by the form's Tag; nothing happens
    ''' if that ID is not in EinsatzColl.
    ''' </summary>
    Public Sub SetzeKoordinaten(ByVal CoordN As Double, ByVal CoordE As Double, ByVal Precision As Integer)
        Dim EID As String = Me.Tag.ToString
        If EinsatzColl.Contains(EID) Then
            Dim EDok As EDokuClass = CType(EinsatzColl.Item(EID), EDokuClass)
            EDok.ZielE = CoordE
            EDok.ZielN = CoordN
            EDok.ZielPrecision = Precision

            ' Removing the record and adding it again keeps the same key, but the record moves to
            ' the end of the Collection.
            EinsatzColl.Remove(EDok.EID)
            EinsatzColl.Add(EDok, EDok.EID)

            ' The label first gets the formatted position. A zero in either coordinate means "no
            ' target", which replaces the text and hides the map button.
            lblZiel.Text = EDok.ZielN.ToString("00.0000") & "°N " & EDok.ZielE.ToString("0.0000") & "°O"
            If EDok.ZielN = 0 Or EDok.ZielE = 0 Then
                lblZiel.Text = "Nicht vorhanden"
                btnLageKarteAnzeigen.Visible = False
            Else
                btnLageKarteAnzeigen.Visible = True
            End If

            ' Sends the same update 18 as the geocoding path, so both ways of setting the target
            ' publish it identically.
            FrmEDoku.SendeUpdate(EDok.EID, 18, CStr(CInt(EDok.ZielN * 1000000)) & Delimiter2 _
                                & CStr(CInt(EDok.ZielE * 1000000)) & Delimiter2 _
                                & EDok.ZielPrecision.ToString, "", "")

            ' Invalidates the cached map, so printing fetches one for the new position.
            If MapImage IsNot Nothing Then
                MapImage.Dispose()
                MapImage = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the error label and the button's highlight. It only builds and sends an entry when
    ''' both coordinates are nonzero.
    ''' </summary>
    Private Sub btnLageSpeichern_Click(sender As Object, e As EventArgs) Handles btnLageSpeichern.Click
        lblErrorGeocode.Visible = False
        Dim EID As String = Me.Tag.ToString
        If EinsatzColl.Contains(EID) Then
            Dim EDok As EDokuClass = CType(EinsatzColl.Item(EID), EDokuClass)
            btnLageSpeichern.BackColor = Color.FromKnownColor(KnownColor.Control)

            If EDok.ZielN <> 0 And EDok.ZielE <> 0 Then

                ' Entry for update 61: ID, micro-degree coordinates, the image tag from btnBild
                ' prefixed with "$", scale, rotation, name, remark, and a trailing delimiter.
                Dim EDatei As String = "" & EDok.EID & Delimiter2 _
                & CStr(CInt(EDok.ZielN * 1000000)) & Delimiter2 _
                & CStr(CInt(EDok.ZielE * 1000000)) & Delimiter2 _
                & "$" & btnBild.Tag.ToString & Delimiter2 _
                & edTELImageScale.ToString & Delimiter2 _
                & edTELImageRotate.ToString & Delimiter2 _
                & txtName.Text.Trim & Delimiter2 _
                & txtBemerkung.Text.Trim & Delimiter2 _
                & ""
                If EDAkt.Aktiv = 1 Then FrmEDoku.SendeUpdate(61, EDatei)

                ' Turns on the drawing display in the main form, rebuilds its map context menu,
                ' and raises the change counter for the list.
                Form1.mniKC_ZeichenZeigen.Checked = True
                Form1.SetzeKontextMenuKarte()
                edChangedTELeliste += 1


            End If
        End If

    End Sub

    ''' <summary>
    ''' Centres the main map on the target only if both coordinates are nonzero.
    ''' </summary>
    Private Sub btnLageKarteAnzeigen_Click(sender As Object, e As EventArgs) Handles btnLageKarteAnzeigen.Click
        Dim EID As String = Me.Tag.ToString
        If EinsatzColl.Contains(EID) Then
            Dim EDok As EDokuClass = CType(EinsatzColl.Item(EID), EDokuClass)

            If EDok.ZielN <> 0 And EDok.ZielE <> 0 Then
                ' Switches off Form1's CenterZiel mode and resets its button look before the map
                ' is moved.
                Form1.CenterZiel = False
                Form1.btnCenterZiel.FlatStyle = FlatStyle.Standard
                Form1.btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)

                Form1.CenterMapLatLon(EDok.ZielN, EDok.ZielE, True)
                Form1.BringToFront()
                Form1.Focus()
            End If
        End If
    End Sub

#End Region

#Region " Druckformular "

    ''' <summary>
    ''' Warns before printing when ZielN is zero or negative, or ZielE is zero; Cancel stops without
    ''' showing the print dialog.
    ''' </summary>
    Private Sub btnDruck_Click(sender As Object, e As EventArgs) Handles btnDruck.Click

        Try
            Dim EID As String = Me.Tag.ToString
            If EinsatzColl.Contains(EID) Then
                Dim EDok As EDokuClass = CType(EinsatzColl.Item(EID), EDokuClass)

                If EDok.ZielN <= 0 Or EDok.ZielE = 0 Then
                    If MessageBox.Show("Im aktuellen Einsatz sind keine Koordinaten hinterlegt. Der Ausdruck erfolgt daher ohne Karte.", "Einsatzauftrag Drucken", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If


            End If

            Dim pd As New PrintDialog

            ' A new PrintDocument is built on each print. Because PrintPage is bound with Handles,
            ' assigning the field reattaches pdEinsatz_PrintPage to the new instance.
            pdEinsatz = New Drawing.Printing.PrintDocument()
            pdEinsatz.DefaultPageSettings.Landscape = False ' Hochformat

            pd.Document = Me.pdEinsatz
            ' The dialog starts from the document's settings, and the user's choice is copied back
            ' before Print.
            pd.PrinterSettings = pdEinsatz.PrinterSettings
            pd.UseEXDialog = True

            If pd.ShowDialog = DialogResult.OK Then

                pdEinsatz.PrinterSettings = pd.PrinterSettings
                ' The job name is "Einsatz" plus the time in the yyyyMMdd-HHmm pattern.
                pdEinsatz.DocumentName = "Einsatz" & Now.ToString("yyyyMMdd-HHmm")
                pdEinsatz.Print()

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws the whole order on one page. HasMorePages is never set, so printing ends after this
    ''' page.
    ''' </summary>
    Private Sub pdEinsatz_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdEinsatz.PrintPage

        Try
            Dim EID As String = Me.Tag.ToString
            If EinsatzColl.Contains(EID) Then
                Dim EDok As EDokuClass = CType(EinsatzColl.Item(EID), EDokuClass)

                ' Formularkonstanten festlegen
                Dim gr As Graphics = e.Graphics
                ' With millimetre units, every position below is in mm. l and t are the 10 mm left
                ' and top margins, w is the 187 mm usable width, and f is a 1 mm gap.
                gr.PageUnit = GraphicsUnit.Millimeter

                Dim l As Single = 10
                Dim t As Single = 10
                Dim w As Single = 187
                Dim f As Single = 1

                Dim Satz As String = ""

                ' The font names do not follow the sizes passed in; check the constructor
                ' arguments, not the names.
                Dim fntB140 As Font = New Font(FontFamily.GenericSansSerif, 140, FontStyle.Bold)
                Dim fntB26 As Font = New Font(FontFamily.GenericSansSerif, 26, FontStyle.Bold)
                Dim fntB20 As Font = New Font(FontFamily.GenericSansSerif, 20, FontStyle.Bold)
                Dim fntB18 As Font = New Font(FontFamily.GenericSansSerif, 18, FontStyle.Bold)
                Dim fntB16 As Font = New Font(FontFamily.GenericSansSerif, 20, FontStyle.Regular)
                Dim fntB14 As Font = New Font(FontFamily.GenericSansSerif, 16, FontStyle.Regular)
                Dim fntB12 As Font = New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold)
                Dim fntB10 As Font = New Font(FontFamily.GenericSansSerif, 12, FontStyle.Regular)
                Dim fntN10 As Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular)
                Dim fntN10u As Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Underline)
                Dim fntN9 As Font = New Font(FontFamily.GenericSansSerif, 8, FontStyle.Regular)
                Dim fntN9u As Font = New Font(FontFamily.GenericSansSerif, 8, FontStyle.Underline)

                Dim pFrm As Pen = New Pen(Color.Black, 0.25)

                ' Each format is a clone, so changing its alignment does not alter the shared
                ' GenericTypographic instance.
                Dim fmtDef As StringFormat = StringFormat.GenericTypographic.Clone
                Dim fmtCenter As StringFormat = StringFormat.GenericTypographic.Clone
                Dim fmtL As StringFormat = StringFormat.GenericTypographic.Clone
                Dim fmtR As StringFormat = StringFormat.GenericTypographic.Clone
                Dim fmtV As StringFormat = StringFormat.GenericTypographic.Clone

                fmtDef.LineAlignment = StringAlignment.Near
                fmtDef.Alignment = StringAlignment.Center

                fmtCenter.LineAlignment = StringAlignment.Center
                fmtCenter.Alignment = StringAlignment.Center

                fmtL.LineAlignment = StringAlignment.Near
                fmtL.Alignment = StringAlignment.Near

                fmtR.LineAlignment = StringAlignment.Near
                fmtR.Alignment = StringAlignment.Far

                fmtV.LineAlignment = StringAlignment.Near
                fmtV.Alignment = StringAlignment.Near
                fmtV.FormatFlags = StringFormatFlags.DirectionVertical

                ' A map is only loaded when none is cached and both coordinates are nonzero.
                ' GetMapImage is asked for 800×620 pixels and is expected to fill MapImage. If
                ' that fails, the user may retry as often as they answer Yes.
                If MapImage Is Nothing Then


                    If EDok.ZielN <> 0 And EDok.ZielE <> 0 Then
                        GetMapImage(800, 620, EDok.ZielE, EDok.ZielN)

                        If MapImage Is Nothing Then

                            Dim Answ As DialogResult = Windows.Forms.DialogResult.No
                            Do

                                Answ = MessageBox.Show("Die Karte konnte nicht aus dem Internet geladen werden. Soll die Internet-Abfrage erneut versucht werden?", "Einsatzauftrag Drucken", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                                If Answ = Windows.Forms.DialogResult.Cancel Then
                                    e.Cancel = True
                                    Exit Sub
                                End If

                                If Answ = Windows.Forms.DialogResult.Yes Then GetMapImage(800, 620, EDok.ZielE, EDok.ZielN)

                            Loop While MapImage Is Nothing And Answ = Windows.Forms.DialogResult.Yes

                        End If

                    End If

                End If

                If MapImage IsNot Nothing Then
                    ' Bild Einsatzort 
                    With MapImage

                        ' The map fills the right 40% of the width. x = 10 + 1 + 112.2 = 123.2 mm
                        ' and the width is 73.8 mm. The height follows the image's aspect ratio
                        ' minus 2 mm; for 800×620 that is 73.8·620/800 − 2 ≈ 55.2 mm.
                        gr.DrawImage(MapImage, New RectangleF(l + f + w * 0.6F, t, w * 0.4F - 1 * f, (((w * 0.4F - 1 * f)) * .Height / .Width) - 2), New RectangleF(0, 0, .Width, .Height), System.Drawing.GraphicsUnit.Pixel)

                    End With

                End If

                ' The frame is always drawn with the fixed 800×620 ratio, so it outlines the map
                ' area even when no image was loaded.
                gr.DrawRectangle(pFrm, l + f + w * 0.6F, t, w * 0.4F - 1 * f, (((w * 0.4F - 1 * f)) * 620 / 800) - 2)

                ' Licence names containing "DEMO", "Demo" or "TEST" get a grey watermark drawn at
                ' −45°. ResetTransform restores normal coordinates for the rest of the page.
                If Lic.Name.Contains("DEMO") Or Lic.Name.Contains("Demo") Or Lic.Name.Contains("TEST") Then
                    gr.RotateTransform(-45)
                    gr.DrawString("DEMO", fntB140, Brushes.LightGray, New RectangleF(-60 + -15, 65 + 20, 190, 80), fmtCenter)
                    gr.DrawString(Trim(Lic.Name.Replace("DEMO", "")), fntB26, Brushes.LightGray, New RectangleF(-60 + -5, 115 + 19, 210, 100), fmtCenter)
                    gr.ResetTransform()
                End If

                ' Stichwort
                gr.DrawString(EDok.StichwortText, FontFit(gr, EDok.StichwortText, New SizeF(w * 0.6F, 12), 20, FontStyle.Bold), Brushes.Black, New RectangleF(l, t, w * 0.6F, 32), fmtDef)
                ' Trim removes the trailing space when there is no house number. FontFit is given
                ' the text, a 60% width × 12 mm box, a start size and a style.
                Satz = EDok.Ort & ", " & Trim(EDok.Strasse & " " & EDok.Hausnummer)
                gr.DrawString(Satz, FontFit(gr, Satz, New SizeF(w * 0.6F, 12), 20, FontStyle.Bold), Brushes.Black, New RectangleF(l, t + 12, w * 0.6F, 32), fmtDef)
                ' With caller or incident-number data, the text moves up to t+22 and a 10 pt
                ' detail line is added at t+30; otherwise the text sits at t+24.
                If EDok.MeldenderName.Trim <> "" Or EDok.MeldenderTelefon <> "" Or EDok.EinsatzNr <> "" Then
                    gr.DrawString(EDok.Text, FontFit(gr, EDok.Text, New SizeF(w * 0.6F, 12), 18, FontStyle.Regular), Brushes.Black, New RectangleF(l, t + 22, w * 0.6F, 32), fmtDef)

                    Satz = ""
                    If EDok.MeldenderName.Trim <> "" Or EDok.MeldenderTelefon <> "" Then Satz = "Meldender: " & EDok.MeldenderName.Trim & " " & EDok.MeldenderTelefon.Trim
                    If EDok.EinsatzNr <> "" Then Satz = Satz & " E-Nr.: " & EDok.EinsatzNr
                    ' Trim removes the leading space left when only the incident number is
                    ' present.
                    Satz = Satz.Trim

                    gr.DrawString(Satz, fntN10, Brushes.Black, New RectangleF(l, t + 30, w * 0.6F, 32), fmtDef)
                Else
                    gr.DrawString(EDok.Text, FontFit(gr, EDok.Text, New SizeF(w * 0.6F, 12), 18, FontStyle.Regular), Brushes.Black, New RectangleF(l, t + 24, w * 0.6F, 32), fmtDef)
                End If
                ' After rotating by −90°, a rotated point (x, y) lands on the page at (y, −x). So
                ' the rectangle at (−45, 10) starts 45 mm down and 10 mm from the left, and the
                ' priority text runs upward along the left edge.
                If EDok.TELSubPrio <> "" Then
                    Satz = "Prio: " & EDok.TELSubPrio.Trim
                    gr.RotateTransform(-90)
                    gr.DrawString(Satz, fntB14, Brushes.LightGray, New RectangleF(-t + -35, l, w * 0.535F, 59), fmtL)
                    gr.ResetTransform()
                End If

                ' Kostenpflichtig 
                gr.DrawLine(pFrm, l, t + 35.5F, l + (w * 0.58F), t + 35.5F)
                ' Blank fields for costs and distance; "Beginn" is filled from the record next to
                ' them, "Ende" is left blank.
                Satz = "Kostenpfl.: JA / NEIN"
                gr.DrawString(Satz, fntB12, Brushes.Black, New RectangleF(l, t + 38, w * 0.6F, 32), fmtL)
                Satz = "Kilometer: ________"
                gr.DrawString(Satz, fntB12, Brushes.Black, New RectangleF(l, t + 47, w * 0.6F, 32), fmtL)

                ' The start time prints as day.month.two-digit year and 24-hour time.
                Satz = "Beginn: " & EDok.ZeitBeginn.ToString("dd.MM.yy HH:mm")
                gr.DrawString(Satz, fntB12, Brushes.Black, New RectangleF(l + (w * 0.3F), t + 38, w * 0.3F, 32), fmtL)
                Satz = "Ende: ____________"
                gr.DrawString(Satz, fntB12, Brushes.Black, New RectangleF(l + (w * 0.3F), t + 47, w * 0.3F, 32), fmtL)

                Satz = "Lage:"
                gr.DrawString(Satz, fntB12, Brushes.Black, New RectangleF(l + 1.5F, t + 60, w * 0.5F, 32), fmtL)
                ' "Lage" and "Maßnahmen" each get a box 74% of the width and 14 mm high, one below
                ' the other.
                gr.DrawRectangle(pFrm, l, t + 58, w * 0.74F, 14)

                Satz = "Maßnahmen:"
                gr.DrawString(Satz, fntB12, Brushes.Black, New RectangleF(l + 1.5F, t + 75, w * 0.5F, 32), fmtL)
                gr.DrawRectangle(pFrm, l, t + 74, w * 0.74F, 14)

                ' Einheiten
                Satz = "Einheiten"
                ' Same −90° mapping for the grey section headings. For example, "Einheiten" at
                ' (−97, 190) lands 97 mm down and 190 mm from the left.
                gr.RotateTransform(-90)
                gr.DrawString(Satz, fntB18, Brushes.LightGray, New RectangleF(-t + -87, l + w + -7, w * 0.535F, 59), fmtL)
                Satz = "Personal"
                gr.DrawString(Satz, fntB18, Brushes.LightGray, New RectangleF(-t + -167, l + (w * 0.56F) + -7, w * 0.535F, 59), fmtL)
                Satz = "Material"
                gr.DrawString(Satz, fntB18, Brushes.LightGray, New RectangleF(-t + -167, l + w + -7, w * 0.535F, 59), fmtL)
                Satz = "Meldungen"
                gr.DrawString(Satz, fntB18, Brushes.LightGray, New RectangleF(-t + -269, l + w + -8, w * 0.535F, 59), fmtL)

                gr.ResetTransform()

                Satz = ""
                ' Lists one unit per line. Only entries that split into more than five Delimiter2
                ' fields are used, and their first field is cut to 18 characters.
                For i As Integer = LBound(EDok.Einheiten) To UBound(EDok.Einheiten)
                    If EDok.Einheiten(i) IsNot Nothing Then
                        Dim strarr() As String = EDok.Einheiten(i).Split(Delimiter2)
                        If UBound(strarr) > 4 Then
                            Satz = Satz & vbCrLf & Strings.Left(strarr(0), 18)
                        End If
                    End If
                Next
                ' Removes the line break that the loop puts before the first unit.
                If Satz.StartsWith(vbCrLf) Then Satz = Satz.Substring(2).Trim
                ' Units are drawn into the right-hand box, which starts at 10 + 142.1 mm; FontFit
                ' is given a 22% width × 28 mm box starting at 22 pt.
                gr.DrawString(Satz, FontFit(gr, Satz, New SizeF(w * 0.22F, 28), 22, FontStyle.Regular), Brushes.Black, New RectangleF(l + (w * 0.76F) + f, t + 59, w * 0.235F, 29), fmtL)

                gr.DrawRectangle(pFrm, l + (w * 0.76F), t + 58, w * 0.24F, 30)

                Satz = "Name und Anschrift von"
                gr.DrawString(Satz, fntN10, Brushes.Black, New RectangleF(l + 1.5F, t + 91.2F, w * 0.5F, 32), fmtL)
                Satz = "     Geschädigter       Eigentümer       Kostenträger"
                gr.DrawString(Satz, fntN9, Brushes.Black, New RectangleF(l + 1.5F, t + 96, w * 0.5F, 32), fmtL)
                ' Three 3 mm tick boxes sit in front of the three party labels on the line above.
                gr.DrawRectangle(pFrm, l + 1.5F, t + 96, 3, 3)
                gr.DrawRectangle(pFrm, l + 23.7F, t + 96, 3, 3)
                gr.DrawRectangle(pFrm, l + 43, t + 96, 3, 3)

                gr.DrawRectangle(pFrm, l, t + 90, w, 10)

                Satz = "Name, Vorname"
                gr.DrawString(Satz, fntN10u, Brushes.Black, New RectangleF(l + 1.5F, t + 103.5F, w * 0.8F, 32), fmtL)
                Satz = "Einheit"
                gr.DrawString(Satz, fntN10u, Brushes.Black, New RectangleF(l + 1.5F + (w * 0.32F), t + 103.5F, w * 0.8F, 32), fmtL)
                Satz = "Funktion"
                gr.DrawString(Satz, fntN10u, Brushes.Black, New RectangleF(l + 1.5F + (w * 0.44F), t + 103.5F, w * 0.8F, 32), fmtL)

                Satz = vbCrLf & "________________      _____     ____"
                ' Repeats line break plus underscores nine times, giving grey writing lines for
                ' personnel.
                Satz = Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz
                gr.DrawString(Satz, fntB14, Brushes.LightGray, New RectangleF(l + 1.5F, t + 103.5F, w * 0.6F, 70), fmtL)


                gr.DrawRectangle(pFrm, l, t + 102, w * 0.56F, 66)

                Satz = "Material/Gerät"
                gr.DrawString(Satz, fntN10u, Brushes.Black, New RectangleF(l + (w * 0.6F), t + 103.5F, w * 0.4F, 32), fmtL)
                Satz = "Menge"
                gr.DrawString(Satz, fntN10u, Brushes.Black, New RectangleF(l + (w * 0.88F), t + 103.5F, w * 0.42F, 32), fmtL)
                Satz = vbCrLf & "______________     _____"
                ' Nine grey writing lines for material and quantity in the right column.
                Satz = Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz
                gr.DrawString(Satz, fntB14, Brushes.LightGray, New RectangleF(l + (w * 0.6F), t + 103.5F, w * 0.4F, 70), fmtL)

                gr.DrawRectangle(pFrm, l + (w * 0.58F), t + 102, (w * 0.42F), 66)

                Satz = "Zeit"
                gr.DrawString(Satz, fntN10u, Brushes.Black, New RectangleF(l + 7.5F, t + 171.5F, w * 0.8F, 32), fmtL)

                Satz = "Meldung"
                gr.DrawString(Satz, fntN10u, Brushes.Black, New RectangleF(l + (w * 0.4F), t + 171.5F, w * 0.8F, 32), fmtL)
                Satz = vbCrLf & "_____    _____________________________________"
                ' Eleven grey lines for time and messages.
                Satz = Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz & Satz
                gr.DrawString(Satz, fntB16, Brushes.LightGray, New RectangleF(l + 1.5F, t + 171.5F, w * 0.96F, 100), fmtL)
                ' The message box runs 100 mm from t+170, ending 280 mm from the top edge.
                gr.DrawRectangle(pFrm, l, t + 170, w, 100)

            End If

        Catch ex As Exception

        End Try


    End Sub

#End Region

End Class
