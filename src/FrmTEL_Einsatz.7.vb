' Handles the incident window's links to other services and forms: it fetches a static map image
' of the incident target, asks a directions service for the road distance from the station, and
' opens the order, phone-lookup and message forms filled in from the incident. The incident ID is
' kept in the form's Tag and is the key into EinsatzColl. Each handler that reads incident data
' checks Contains on that key first and skips its incident work if the key is missing. The vehicle
' context menu reads its vehicle ID from mnuFzg.Tag and rebuilds its status checks, recent
' messages and map and SDS entries each time it opens. The message items reuse that Tag as the
' recipient.
Imports System.ComponentModel
Imports System.IO
Imports System.Globalization

Partial Public Class FrmTEL_Einsatz
    Inherits Form

    ''' <summary>
    ''' Downloads a width x height static map centred on the target with a marker on it, and stores
    ''' the result in MapImage. Every coordinate is formatted with the en-US culture, so the decimal
    ''' separator is always a dot, even on a machine whose culture uses a comma, which would break
    ''' the query string. With "0.00000", for example, 7.123456 becomes "7.12346". If both download
    ''' attempts fail, no exception leaves the method.
    ''' </summary>
    Private Sub GetMapImage(WbWidth As Integer, WbHeight As Integer, ZielE As Double, ZielN As Double)
        'via OpenStreetMaps 

        Dim url = "http://osm-dev.example/?module=map&center=" _
                & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," _
                & ZielN.ToString("0.00000", New CultureInfo("en-US")) _
                & "&zoom=17&width=" & WbWidth.ToString() & "&height=" & WbHeight.ToString() _
                & "&points=" & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," _
                & ZielN.ToString("0.00000", New CultureInfo("en-US")) _
                & ",pointImagePattern:sight"

        ' The OpenStreetMap static map takes center and markers as latitude,longitude, so ZielN
        ' comes first here. The size is given as WIDTHxHEIGHT, for example 800x600.
        url = "http://staticmap.openstreetmap.de/staticmap.php?center=" _
               & ZielN.ToString("0.00000", New CultureInfo("en-US")) & "," _
               & ZielE.ToString("0.00000", New CultureInfo("en-US")) _
               & "&zoom=17&size=" & WbWidth.ToString() & "x" & WbHeight.ToString() _
               & "&maptype=mapnik&markers=" & ZielN.ToString("0.00000", New CultureInfo("en-US")) _
               & "," & ZielE.ToString("0.00000", New CultureInfo("en-US")) _
               & ",ol-marker"

        'example:
        'http://staticmap.openstreetmap.de/staticmap.php?center=40.714728,-73.998672&zoom=17&size=2000x1800&maptype=mapnik&markers=40.714728,-73.998672,ol-marker

        '**** MapBox (alternative)

        url = ("https://api.mapbox.com/v4/mapbox.streets/pin-m-square-stroked+FF0000(" _
                & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," _
                & ZielN.ToString("0.00000", New CultureInfo("en-US")) & ")/" _
                & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," _
                & ZielN.ToString("0.00000", New CultureInfo("en-US")) _
                & ",17/" _
                & WbWidth.ToString() & "x" & WbHeight.ToString() _
                & ".png?access_token=" & MapBoxKey)

        ' The Mapbox static API takes longitude,latitude, so ZielE comes first, both for the red
        ' pin and for the map centre. The zoom is 16 and the access token is appended last. The
        ' download below fetches url exactly as it stands after this assignment.
        url = ("https://api.mapbox.com/styles/v1/mapbox/streets-v11/static/pin-m-square-stroked+FF0000(" _
                & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," _
                & ZielN.ToString("0.00000", New CultureInfo("en-US")) & ")/" _
                & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," _
                & ZielN.ToString("0.00000", New CultureInfo("en-US")) _
                & ",16/" _
                & WbWidth.ToString() & "x" & WbHeight.ToString() _
                & "?access_token=" & MapBoxKey)

        ' The first attempt uses Timeout 5000; if it throws, the catch repeats the same request
        ' with the longer Timeout 8000.
        Try
            If MapImage IsNot Nothing Then
                ' The previous bitmap is released before it is replaced, so repeated calls do not
                ' pile up unreleased GDI+ images.
                MapImage.Dispose()
            End If
            ' DoEvents lets the UI repaint before the blocking download starts.
            My.Application.DoEvents()

            Dim c_client As New CGWebClient
            c_client.Headers.Add("referer: https://www.openstreetmap.org/")
            c_client.Timeout = 5000
            c_client.Proxy = HTTPProxy

            Dim data = c_client.DownloadData(url)
            ' The MemoryStream is left open on purpose, because a GDI+ Bitmap built from a stream
            ' needs that stream for as long as the bitmap lives.
            Dim s = New MemoryStream(data)
            MapImage = New Bitmap(s)
        Catch ex As Exception
            ' This is the retry path: the same steps as above with a longer timeout. A second
            ' failure is swallowed, and the method returns without a new image.
            Try
                If MapImage IsNot Nothing Then
                    MapImage.Dispose()
                End If
                My.Application.DoEvents()

                Dim c_client As New CGWebClient
                c_client.Headers.Add("referer: https://www.openstreetmap.org/")
                c_client.Timeout = 8000
                c_client.Proxy = HTTPProxy

                Dim data = c_client.DownloadData(url)
                Dim s = New MemoryStream(data)
                MapImage = New Bitmap(s)
            Catch ex2 As Exception
            End Try
        End Try
    End Sub
 
    ''' <summary>
    ''' Opens the orders form for the incident whose ID is in Tag. If an order with that ID already
    ''' exists in AuftrColl, it is activated as it is. Otherwise a new order is built from the
    ''' incident's units, the latest valid order time, its address and its text, and OK is
    ''' highlighted in yellow until the user saves.
    ''' </summary>
    Private Sub btnAuftrag_Click(sender As Object, e As EventArgs) Handles btnAuftrag.Click
        Dim EID As String = Tag.ToString
        If (EinsatzColl.Contains(EID)) Then
            Dim C As EDokuClass
            C = DirectCast(EinsatzColl(EID), EDokuClass)

            FrmEDokuAuftraege.Show()
            ' The fields are cleared first, so values from the previously shown order do not leak
            ' into this one.
            FrmEDokuAuftraege.AuftragFelderLoeschen()

            If AuftrColl.Contains(EID) Then
                ' Auftrag ist bereits vorhanden
                FrmEDokuAuftraege.AuftragInBearb = DirectCast(AuftrColl(EID), EDokuAuftragClass)
                FrmEDokuAuftraege.AktiviereAuftrag(EID)
            Else
                FrmEDokuAuftraege.AuftragInBearb = New EDokuAuftragClass
                FrmEDokuAuftraege.AuftragInBearb.AuftrID = EID
                FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErfasst = DateAndTime.Now
                ' A year after 2006 serves as the test for a real timestamp; any earlier value
                ' leaves the field blank.
                If FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErfasst.Year > 2006 Then
                    FrmEDokuAuftraege.txtZeitErfasst.Text = FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm")
                Else
                    FrmEDokuAuftraege.txtZeitErfasst.Text = ""
                End If

                Dim strEinheiten As String = ""
                ' used starts and ends with commas so that each unit can be matched as ",NAME,".
                ' With units HLF and DLK, used becomes ",HLF,DLK,", and the recipient "LF" does
                ' not match inside "HLF".
                Dim used As String = ","
                Dim Ecount As Integer = 0
                For l = LBound(C.Einheiten) To UBound(C.Einheiten)
                    If (C.Einheiten(l) IsNot Nothing AndAlso C.Einheiten(l) <> "") Then
                        Dim tmp = GetElem(C.Einheiten(l), 0, Delimiter2)
                        used = used & tmp & ","
                        strEinheiten = strEinheiten & tmp & ", "
                        Ecount = Ecount + 1
                        ' Field 13 of the unit record holds an order time. Each unit with a valid
                        ' time overwrites the previous one, so the last such unit in the array
                        ' decides AuftrZeitErteilt.
                        Dim ErtSt As String = GetElem(C.Einheiten(l), 13, Delimiter2)
                        If ErtSt <> "" Then
                            If XDate(ErtSt).Year > 2006 Then
                                FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErteilt = XDate(ErtSt)
                                If FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErteilt.Year > 2006 Then
                                    FrmEDokuAuftraege.txtZeitErteilt.Text = FrmEDokuAuftraege.AuftragInBearb.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm")
                                Else
                                    FrmEDokuAuftraege.txtZeitErteilt.Text = ""
                                End If
                            End If
                        End If
                    End If
                Next l

                Dim first As Integer = -1
                For l = 0 To FrmEDokuAuftraege.clbAuftragEmpf.Items.Count - 1
                    ' Recipient list entries are trimmed before matching, so padded item text
                    ' still matches the unit names collected above.
                    If used.Contains("," & FrmEDokuAuftraege.clbAuftragEmpf.Items(l).ToString.Trim & ",") Then
                        FrmEDokuAuftraege.clbAuftragEmpf.SetItemChecked(l, True)
                        If first < 0 Then first = l
                    End If
                Next
                ' Scrolls the list so that the first checked recipient is visible.
                If first >= 0 Then FrmEDokuAuftraege.clbAuftragEmpf.TopIndex = first
                FrmEDokuAuftraege.AuftragInBearb.AuftragGeber = "TEL"
                FrmEDokuAuftraege.cmbAuftragSender.Text = "TEL"
                ' Every name was appended with ", ". Trim drops the last space and the EndsWith
                ' test drops the last comma, so "HLF, DLK, " becomes "HLF, DLK".
                strEinheiten = strEinheiten.Trim
                If strEinheiten.EndsWith(",") Then
                    strEinheiten = Strings.Left(strEinheiten, strEinheiten.Length - 1)
                End If
                FrmEDokuAuftraege.AuftragInBearb.AuftrEinheiten = strEinheiten.Trim
                FrmEDokuAuftraege.grpBeauftrEinheiten.Text = "Beauftragte Einheiten (" & FrmEDokuAuftraege.clbAuftragEmpf.CheckedItems.Count.ToString & ")"
                Dim auftrEinh As String = ""
                ' The unit list goes into the text only when there are two or more units. That
                ' gives "Einsatzauftrag (HLF, DLK): …", while a single unit gives "Einsatzauftrag:
                ' …".
                If Ecount > 1 Then
                    auftrEinh = " (" & strEinheiten & ")"
                End If
                FrmEDokuAuftraege.AuftragInBearb.AuftrText = "Einsatzauftrag" & auftrEinh & ": " & C.StichwortText & " - " & Trim(C.Ort & ", " & C.Strasse & " " & C.Hausnummer)
                If C.Text.Trim <> "" Then
                    FrmEDokuAuftraege.AuftragInBearb.AuftrText &= " / " & C.Text.Trim
                End If
                FrmEDokuAuftraege.txtAuftrag.Text = FrmEDokuAuftraege.AuftragInBearb.AuftrText
                FrmEDokuAuftraege.btnOkay.Enabled = True
                FrmEDokuAuftraege.btnOkay.BackColor = Color.Yellow
            End If
            FrmEDokuAuftraege.AuftragFelderAktiv(True)
            FrmEDokuAuftraege.AuftragSelected = EID
            FrmEDokuAuftraege.BringToFront()
            FrmEDokuAuftraege.txtAuftrag.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the phone-lookup form and fills it with the address typed in this window. It disables
    ''' the result buttons and clears the old results, because no search has run yet, and passes the
    ''' incident ID from Tag so the lookup can be tied back to this incident.
    ''' </summary>
    Private Sub btnShowTelefon_Click(sender As Object, e As EventArgs)
        FrmEDokuTelefon.Show()
        FrmEDokuTelefon.btnClipboard.Enabled = False
        FrmEDokuTelefon.btnEigent.Enabled = False
        FrmEDokuTelefon.btnGesch.Enabled = False
        FrmEDokuTelefon.btnKostentr.Enabled = False
        FrmEDokuTelefon.lstErgebnis.Items.Clear()
        FrmEDokuTelefon.BringToFront()

        FrmEDokuTelefon.txtOrt.Text = cmbOrt.Text.Trim
        FrmEDokuTelefon.txtStrasse.Text = cmbStrasse.Text.Trim
        FrmEDokuTelefon.txtNr.Text = txtHausnr.Text.Trim
        FrmEDokuTelefon.txtName.Text = ""
        FrmEDokuTelefon.txtVorname.Text = ""
        FrmEDokuTelefon.EinsatzIDTelefon = Me.Tag.ToString

    End Sub

    ''' <summary>
    ''' Asks the Google Directions service for the road distance from the station address AdrWache
    ''' to the incident. The result is shown in kilometres, stored on the incident and sent out
    ''' through FrmEDoku.SendeUpdate. Nothing happens if the incident has no place or no station
    ''' address is set.
    ''' </summary>
    Private Sub btnGetEntfernung_Click(sender As Object, e As EventArgs) Handles btnGetEntfernung.Click
        'Entfernung Google-Berechnung
        Dim EID As String = Tag.ToString
        If (EinsatzColl.Contains(EID)) Then
            Dim C As EDokuClass
            C = DirectCast(EinsatzColl(EID), EDokuClass)

            If C.Ort.Trim <> "" And AdrWache <> "" Then
                Dim srct = AdrWache
                Dim dest = C.Strasse & " " & C.Hausnummer & ", " & C.Ort
                ' When the incident has coordinates, "lat,lon" replaces the street address as the
                ' destination, which spares the service from geocoding the address text. The test
                ' requires ZielN > 0 and ZielE not zero.
                If (C.ZielN > 0 And C.ZielE <> 0) Then
                    dest = C.ZielN.ToString("0.00000", New CultureInfo("en-US")) & "," & C.ZielE.ToString("0.00000", New CultureInfo("en-US"))
                End If
                Dim url = "https://maps.googleapis.com/maps/api/directions/json?sensor=false&origin=" & FixURL(srct) & "&destination=" & FixURL(dest)
                Dim rueck As String = ""
                Dim res As String = ""
                ' Two download attempts are made, first with Timeout 3300 and then with 2500. If
                ' both fail, rueck stays empty, the status test below fails and no distance is
                ' written.
                Try
                    Try
                        ' Download the Web page and read it into a string
                        Dim client = New CGWebClient
                        client.Timeout = 3300
                        client.Proxy = HTTPProxy
                        rueck = client.DownloadString(url)
                        client.Dispose()
                    Catch ex As Exception
                        Try
                            ' Download again if first attempt fails
                            Dim client = New CGWebClient
                            client.Timeout = 2500
                            client.Proxy = HTTPProxy
                            rueck = client.DownloadString(url)
                            client.Dispose()
                        Catch ex2 As Exception
                        End Try
                    End Try
                    ' The response text is checked for an OK status and for both distance and
                    ' duration before it is parsed. The metre value is then taken from the text
                    ' between "distance" and "duration".
                    If rueck.Contains("""status"" : ""OK""") AndAlso rueck.Contains("distance") AndAlso rueck.Contains("duration") Then
                        Dim Meter As Integer = Val(XtractFirstLeer(XtractFirst(rueck, "distance", "duration"), """value"" :", "}"))
                        If Meter > 0 Then
                            ' Metres are converted to kilometres with one decimal: 12345 gives
                            ' 12.3. Format uses the current culture, so on a German system the
                            ' result reads "12,3".
                            res = Format(Meter / 1000, "0.0")
                            txtEntfernung.Text = res
                            C.Entfernung = res
                            FrmEDoku.SendeUpdate(C.EID, 25, res, "", "")
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' While the MDI option mniUntereinsPosGleich is checked, every incident window (found by its
    ''' ToString text, which contains the form's type name) is moved to this window's position. Each
    ''' window that moves raises its own event with the same value, so the cascade settles once all
    ''' windows sit at the same place.
    ''' </summary>
    Private Sub FrmTEL_Einsatz_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        For Each cf As Form In FrmTEL_MDI.MdiChildren
            If FrmTEL_MDI.mniUntereinsPosGleich.Checked Then
                If cf.ToString.Contains("FrmTEL_Einsatz") Then
                    cf.Location = Me.Location
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does the same as the location handler, but for size: with the option checked, every incident
    ''' window takes this window's size.
    ''' </summary>
    Private Sub FrmTEL_Einsatz_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        For Each cf As Form In FrmTEL_MDI.MdiChildren
            If FrmTEL_MDI.mniUntereinsPosGleich.Checked Then
                If cf.ToString.Contains("FrmTEL_Einsatz") Then
                    cf.Size = Me.Size
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the vehicle context menu for the vehicle ID in mnuFzg.Tag. If the Tag is missing or
    ''' is "-", the menu is cancelled and does not open.
    ''' </summary>
    Private Sub mnuFzg_Opening(sender As Object, e As CancelEventArgs) Handles mnuFzg.Opening
        If mnuFzg.Tag Is Nothing Then
            mnuFzg.Close()
            e.Cancel = True
            Exit Sub
        End If
        If mnuFzg.Tag.ToString = "-" Then
            mnuFzg.Close()
            e.Cancel = True
            Exit Sub
        End If
        Dim FzgID = mnuFzg.Tag.ToString
        mnuFzgMeldungen.DropDownItems.Clear()

        ' Metadaten des Einsatzes lesen
        If (EinsatzColl.Contains(Me.Tag.ToString)) Then
            Dim C As EDokuClass
            C = DirectCast(EinsatzColl(Me.Tag.ToString), EDokuClass)

            ' ********** Status **********
            Dim Stat As Integer = StatusAktuell(C, FzgID)

            ' Status11 = Einsatzbereit
            If Stat = 11 Then
                mniFzgStatus11.Checked = True
                mniFzgStatus11.Enabled = False
            Else
                mniFzgStatus11.Checked = False
                mniFzgStatus11.Enabled = True
            End If
            ' Status12 = Gruppe geladen
            If Stat = 12 Then
                mniFzgStatus12.Checked = True
                mniFzgStatus12.Enabled = False
            Else
                mniFzgStatus12.Checked = False
                mniFzgStatus12.Enabled = True
            End If
            ' Status1 = Einsatz übernommen
            If Stat = 1 Then
                mniFzgStatus1.Checked = True
                mniFzgStatus1.Enabled = False
            Else
                mniFzgStatus1.Checked = False
                mniFzgStatus1.Enabled = True
            End If
            ' Status2 = Anfahrt
            If Stat = 2 Then
                mniFzgStatus2.Checked = True
                mniFzgStatus2.Enabled = False
            Else
                mniFzgStatus2.Checked = False
                mniFzgStatus2.Enabled = True
            End If
            ' Status3 = am Einsatzort
            If Stat = 3 Then
                mniFzgStatus3.Checked = True
                mniFzgStatus3.Enabled = False
            Else
                mniFzgStatus3.Checked = False
                mniFzgStatus3.Enabled = True
            End If
            ' Status4 = Transport
            If Stat = 4 Then
                mniFzgStatus4.Checked = True
                mniFzgStatus4.Enabled = False
            Else
                mniFzgStatus4.Checked = False
                mniFzgStatus4.Enabled = True
            End If
            ' Status7 = am Zielort
            If Stat = 7 Then
                mniFzgStatus7.Checked = True
                mniFzgStatus7.Enabled = False
            Else
                mniFzgStatus7.Checked = False
                mniFzgStatus7.Enabled = True
            End If
            ' Status8 = Sprechw.
            If Stat = 8 Then
                mniFzgStatus8.Checked = True
                mniFzgStatus8.Enabled = False
            Else
                mniFzgStatus8.Checked = False
                mniFzgStatus8.Enabled = True
            End If

            ' ********** Meldungen **********
            Dim MSG As String = ""
            Dim MSGcount As Integer = 0
            ' Messages are scanned from the highest index down. Only records with at least seven
            ' fields are used, and only if their first field does not start with "-" and the
            ' vehicle is the sender (field 4) or the recipient (field 5).
            For l = UBound(C.Meldungen) To LBound(C.Meldungen) Step -1
                If C.Meldungen(l) IsNot Nothing AndAlso C.Meldungen(l).Trim <> "" Then
                    Dim MSGarr() As String = C.Meldungen(l).Split(Delimiter2)
                    If UBound(MSGarr) > 5 AndAlso Not MSGarr(0).StartsWith("-") Then
                        Try
                            ' At most 15 entries are added. With 20 matching messages, the count
                            ' stops at 17, entries 1 to 15 are shown, and "(...)" is appended
                            ' because 17 > 15. If the time field cannot be converted, the
                            ' exception skips that message before it is counted.
                            If MSGcount < 17 And (FzgID = MSGarr(4) Or FzgID = MSGarr(5)) Then
                                Dim Zeit As Date = MSGarr(0)
                                MSG = Zeit.ToString("HH:mm dd.MM.") & "  " & MSGarr(2) & " " & MSGarr(4) & ">>" & MSGarr(5) & ": " & MSGarr(6)
                                MSGcount = MSGcount + 1
                                If MSGcount < 16 Then
                                    Dim item0 As New ToolStripMenuItem(MSG)
                                    item0.Enabled = False
                                    mnuFzgMeldungen.DropDownItems.Add(item0)
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next

            If MSGcount > 15 Then
                Dim item0 As New ToolStripMenuItem("(...)")
                item0.Enabled = False
                mnuFzgMeldungen.DropDownItems.Add(item0)
            End If

            ' ********** Karte **********
            mniFzgKarteGPS.Enabled = False
            ' The GPS map item is enabled when any vehicle with this name or radio call sign has a
            ' position with non-zero X and positive Y.
            For l = LBound(Fzg) To UBound(Fzg)
                If Fzg(l) IsNot Nothing Then
                    If ((Fzg(l).Name = FzgID Or Fzg(l).Funkrufname = FzgID) AndAlso Fzg(l).Position.X <> 0) And Fzg(l).Position.Y > 0 Then
                        mniFzgKarteGPS.Enabled = True
                        mniFzgKarteGPS.Tag = FzgID
                    End If
                End If
            Next
            mniFzgKarteLage.Enabled = False
            For Each EO As edObjektClass In edToDrawColl
                ' The situation-map item is enabled for an exact short-name match, or for any
                ' drawn object whose remark contains the ID as a substring.
                If EO.NameKurz = FzgID Or EO.Bemerkung.Contains(FzgID) Then
                    mniFzgKarteLage.Enabled = True
                    mniFzgKarteLage.Tag = FzgID
                End If
            Next

            If mniFzgKarteGPS.Enabled = True Or mniFzgKarteLage.Enabled = True Then
                mnuFzgKarte.Enabled = True
            Else
                mnuFzgKarte.Enabled = False
            End If

            ' ********** SDS **********
            If (TC And TCfeature.TMO) = TCfeature.TMO Then
                Dim gefFuG As Boolean = False

                For Each F As FahrzeugClass In FMScoll
                    If F.Funkrufname = FzgID AndAlso ((F.ISSI1.Length > 3) Or (F.ISSI2.Length > 3) Or (F.ISSI3.Length > 3)) Then
                        gefFuG = True
                        mniFzgSDS.Tag = F.FMS
                    End If
                Next
                mniFzgSDS.Enabled = gefFuG
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the five "message to" items. The clicked item's text becomes the message
    ''' type and the vehicle in mnuFzg.Tag becomes the recipient. Any exception is swallowed, so a
    ''' failure leaves the message form as it was.
    ''' </summary>
    Private Sub mniFzgMeldungAn_Click(sender As Object, e As EventArgs) Handles mniFzgMeldungAn0.Click, mniFzgMeldungAn1.Click, mniFzgMeldungAn2.Click, mniFzgMeldungAn3.Click, mniFzgMeldungAn4.Click
        Try
            ' A maximised incident window is restored to normal size first, so the message form is
            ' not hidden behind it.
            If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal

            Dim M As ToolStripItem = DirectCast(sender, ToolStripMenuItem)
            Dim MT As String = M.Text

            ' The section is always the first entry of EDAkt.Abschnitte, shown with the prefix "0:
            ' ".
            Dim AbschnittText As String = "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2).Trim
            Dim CurrentUser As String = "TEL"

            ' A vehicle ID of two characters or fewer is not accepted, so a "-" Tag never starts a
            ' message.
            If M.Text IsNot Nothing AndAlso mnuFzg.Tag.ToString.Length > 2 AndAlso EinsatzColl.Contains(Me.Tag.ToString) Then
                Dim EDo As EDokuClass = DirectCast(EinsatzColl(Me.Tag.ToString), EDokuClass)
                Dim EinsatzText As String = EDo.StichwortText & ": " & EDo.Ort & ", " & EDo.Strasse & " " & EDo.Hausnummer & " (" & EDo.ZeitBeginn.ToString("dd.MM. HH:mm") & ")"
                FrmTEL_Meldung.cmbEinsatz.Text = EinsatzText
                ' The combo entry whose text equals the built incident text is selected; if
                ' several match, the last one wins.
                For Each s In FrmTEL_Meldung.cmbEinsatz.Items
                    If s.ToString = EinsatzText Then
                        FrmTEL_Meldung.cmbEinsatz.SelectedItem = s
                    End If
                Next
                FrmTEL_Meldung.Show()
                FrmTEL_Meldung.Tag = Me.Tag
                FrmTEL_Meldung.cmbMeldungSender.Text = CurrentUser
                FrmTEL_Meldung.cmbMeldungEmpf.Text = mnuFzg.Tag.ToString
                FrmTEL_Meldung.cmbMeldungAbschnitt.Text = AbschnittText
                FrmTEL_Meldung.cmbMeldungTyp.Text = M.Text.Trim
                FrmTEL_Meldung.cmbMeldungText.Text = ""
                ' The current date and time are filled in at the moment the form opens.
                FrmTEL_Meldung.txtZeit.Text = DateAndTime.Now.ToString("HH:mm:ss")
                FrmTEL_Meldung.txtDatum.Text = DateAndTime.Now.ToString("dd.MM.yy")
                FrmTEL_Meldung.chkZeitAktuell.Checked = False
                FrmTEL_Meldung.BringToFront()
                FrmTEL_Meldung.cmbMeldungText.Focus()
                FrmTEL_Meldung.cmbMeldungText.SelectionStart = FrmEDokuMeldungEdit.txtMeldungText.Text.Length
                FrmTEL_Meldung.cmbMeldungText.SelectionLength = 0
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
