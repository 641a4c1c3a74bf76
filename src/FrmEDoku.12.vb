' Event handlers for the incident documentation form. Edits in text boxes, radio buttons and the
' cost checkbox are copied into the shared record EDAkt, and SendeUpdate is called with a number
' that identifies the changed field. Buttons open, restore and raise companion forms, and hover
' handlers fill the shared ToolTip1 with context text. The distance to the target comes from the
' Google Directions web service; if the first request throws, a second one runs with a shorter
' timeout, and the metre value is cut out of the JSON text. Geocoding stores the coordinates of
' the result whose district matches EDAkt.Ort.
Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

#Region "Felder"

#End Region

#Region "Events"

    ''' <summary>
    ''' Errors while setting the tooltip are caught and ignored, so a failing hover never interrupts
    ''' the user.
    ''' </summary>
    Private Sub btnZeitEndeNow_MouseHover(sender As Object, e As EventArgs) Handles btnZeitEndeNow.MouseHover
        Try
            ToolTip1.ToolTipTitle = "Jetzt!"
            ToolTip1.SetToolTip(sender, "Auf aktuelle Zeit setzen")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the title and puts the generic caption back on this button, so the custom hint
    ''' appears only while MouseHover has just set it.
    ''' </summary>
    Private Sub btnZeitEndeNow_MouseLeave(sender As Object, e As EventArgs) Handles btnZeitEndeNow.MouseLeave
        Try
            ToolTip1.ToolTipTitle = ""
            ToolTip1.SetToolTip(sender, "Einsatzdokumentation")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnMaterial_Click(sender As Object, e As EventArgs) Handles btnMaterial.Click
        ' A minimized material form is restored straight to Normal, with no saved window state
        ' from settings.
        FrmEDokuMat.Show()
        If FrmEDokuMat.WindowState = FormWindowState.Minimized Then FrmEDokuMat.WindowState = FormWindowState.Normal
        FrmEDokuMat.BringToFront()
    End Sub

    Private Sub btnPersonal_Click(sender As Object, e As EventArgs) Handles btnPersonal.Click
        ' Holding Shift while clicking opens the unit personnel form instead of the personnel
        ' form.
        If Not My.Computer.Keyboard.ShiftKeyDown Then
            FrmEDokuPersonal.Show()
            ' A minimized form is first restored to the window state saved in settings. If that
            ' saved state is itself Minimized, the next line falls back to Normal, so the form
            ' always ends up visible.
            If FrmEDokuPersonal.WindowState = FormWindowState.Minimized Then FrmEDokuPersonal.WindowState = My.Settings.FrmEDokuPersonalWindow
            If FrmEDokuPersonal.WindowState = FormWindowState.Minimized Then FrmEDokuPersonal.WindowState = FormWindowState.Normal
            FrmEDokuPersonal.BringToFront()
        Else
            FrmEDokuPersEinh.Show()
            If FrmEDokuPersEinh.WindowState = FormWindowState.Minimized Then FrmEDokuPersEinh.WindowState = My.Settings.FrmEDokuPersEinhWindow
            If FrmEDokuPersEinh.WindowState = FormWindowState.Minimized Then FrmEDokuPersEinh.WindowState = FormWindowState.Normal
            FrmEDokuPersEinh.BringToFront()
        End If
    End Sub

    Private Sub btnAbschnitt_Click(sender As Object, e As EventArgs) Handles btnAbschnitt.Click
        ' The sections form is shown and raised without any check of its minimized state.
        FrmEDokuAbschnitte.Show()
        FrmEDokuAbschnitte.BringToFront()
    End Sub

    Private Sub btnAuftraege_Click(sender As Object, e As EventArgs) Handles btnAuftraege.Click
        FrmEDokuAuftraege.Show()
        If FrmEDokuAuftraege.WindowState = FormWindowState.Minimized Then FrmEDokuAuftraege.WindowState = My.Settings.FrmEDokuAuftraegeWindow
        If FrmEDokuAuftraege.WindowState = FormWindowState.Minimized Then FrmEDokuAuftraege.WindowState = FormWindowState.Normal
        FrmEDokuAuftraege.BringToFront()
    End Sub

    Private Sub MenuDrucken_Click(sender As Object, e As EventArgs) Handles MenuDrucken.Click, btnDrucken.Click
        ' Messages are refreshed first, and only then is a new print dialog created and shown.
        ' Nothing happens for an inactive record.
        If EDAkt.Aktiv Then
            MeldungenRefresh()

            Dim lEDDrucken As New FrmEDokuDrucken
            lEDDrucken.DialogDarstellen()
        End If
    End Sub

    Private Sub txtLage_Leave(sender As Object, e As EventArgs) Handles txtLage.Leave
        ' Pattern shared by the leave handlers: the raw box text is compared with the stored
        ' value, so an unchanged field sends nothing. The text goes through DelimX, is stored
        ' trimmed, and a field code is sent (20 here). The comparison uses the untrimmed text, so
        ' added trailing spaces alone count as a change.
        If txtLage.Text <> EDAkt.Lage Then
            txtLage.Text = DelimX(txtLage.Text)
            EDAkt.Lage = txtLage.Text.Trim
            SendeUpdate(20)
        End If
    End Sub

    Private Sub txtMaßnahmen_Leave(sender As Object, e As EventArgs) Handles txtMaßnahmen.Leave
        If txtMaßnahmen.Text <> EDAkt.Massnahmen Then
            txtMaßnahmen.Text = DelimX(txtMaßnahmen.Text)
            EDAkt.Massnahmen = txtMaßnahmen.Text.Trim
            SendeUpdate(21)
        End If
    End Sub

    Private Sub txtEigentümer_Leave(sender As Object, e As EventArgs) Handles txtEigentümer.Leave
        If txtEigentümer.Text <> EDAkt.AdrEigentuemer Then
            txtEigentümer.Text = DelimX(txtEigentümer.Text)
            EDAkt.AdrEigentuemer = txtEigentümer.Text.Trim
            SendeUpdate(22)
        End If
    End Sub

    Private Sub txtGeschädigter_Leave(sender As Object, e As EventArgs) Handles txtGeschädigter.Leave
        If txtGeschädigter.Text <> EDAkt.AdrGeschaedigter Then
            txtGeschädigter.Text = DelimX(txtGeschädigter.Text)
            EDAkt.AdrGeschaedigter = txtGeschädigter.Text.Trim
            SendeUpdate(23)
        End If
    End Sub

    Private Sub txtKostenträger_Leave(sender As Object, e As EventArgs) Handles txtKostenträger.Leave
        If txtKostenträger.Text <> EDAkt.AdrKostentraeger Then
            txtKostenträger.Text = DelimX(txtKostenträger.Text)
            EDAkt.AdrKostentraeger = txtKostenträger.Text.Trim
            SendeUpdate(24)
        End If
        ' Once a payer is entered, the orange-red warning set by the cost checkbox is removed by
        ' copying the owner box's normal background.
        If txtKostenträger.Text <> "" Then txtKostenträger.BackColor = txtEigentümer.BackColor
    End Sub

    Private Sub txtKennzeichen_Leave(sender As Object, e As EventArgs) Handles txtKennzeichen.Leave
        If txtKennzeichen.Text <> EDAkt.KfzKostentraeger Then
            txtKennzeichen.Text = DelimX(txtKennzeichen.Text)
            EDAkt.KfzKostentraeger = txtKennzeichen.Text.Trim
            SendeUpdate(26)
        End If
    End Sub

    Private Sub rbnSoSi_CheckedChanged(sender As Object, e As EventArgs) Handles rbnSoSiNein.CheckedChanged, rbnSoSiKA.CheckedChanged, rbnSoSiJa.CheckedChanged
        ' Maps the radio buttons to 0 (KA or none checked), 1 (Nein) and 2 (Ja). All three buttons
        ' share this handler, and comparing with EDAkt.SoSiFahrt keeps repeated events with the
        ' same result from sending update 101 again.
        Dim iSoSi As Integer = 0
        If rbnSoSiNein.Checked Then iSoSi = 1
        If rbnSoSiJa.Checked Then iSoSi = 2
        If EDAkt.SoSiFahrt <> iSoSi Then
            EDAkt.SoSiFahrt = iSoSi
            SendeUpdate(101)
        End If
    End Sub

    ''' <summary>
    ''' Wired to Click rather than CheckedChanged, so only user clicks run it, not code that sets
    ''' Checked.
    ''' </summary>
    Private Sub chkKostenpfl_CheckedChanged(sender As Object, e As EventArgs) Handles chkKostenpfl.Click
        Dim iKost As Integer = 0
        If chkKostenpfl.Checked Then iKost = 1 Else iKost = 0
        If EDAkt.Kostenpflichtig <> iKost Then
            EDAkt.Kostenpflichtig = iKost
            SendeUpdate(19)
        End If
        If chkKostenpfl.Checked Then
            ' Setting cost-bearing while no payer is entered marks the payer box orange-red and
            ' switches to the second tab page.
            If txtKostenträger.Text.Trim = "" Then
                txtKostenträger.BackColor = Color.OrangeRed
                tabEinsatzbericht.SelectTab(1)
            End If
        Else
            txtKostenträger.BackColor = txtEigentümer.BackColor
        End If
    End Sub

    Private Sub btnEinsaetze_Click(sender As Object, e As EventArgs) Handles btnEinsaetze.Click
        FrmEDokuEListe.Show()
        If FrmEDokuEListe.WindowState = FormWindowState.Minimized Then FrmEDokuEListe.WindowState = FormWindowState.Normal
        FrmEDokuEListe.BringToFront()
        FrmEDokuEListe.Opacity = 100
    End Sub

    Private Sub txtEinsatzNr_Enter(sender As Object, e As EventArgs) Handles txtEinsatzNr.Enter
        If Not My.Computer.Keyboard.ShiftKeyDown Then
            ' Entering an empty number box fills in the next automatic number unless Shift is
            ' held. The value is stored only when Leave runs.
            If txtEinsatzNr.Text.Trim = "" And EDAutoEinsatzNrNaechste <> "" Then
                txtEinsatzNr.Text = EDAutoEinsatzNrNaechste
            End If
        End If
    End Sub

    ''' <summary>
    ''' When both values exist, the second block overwrites the title and text, so the
    ''' automatic-number hint wins.
    ''' </summary>
    Private Sub txtEinsatzNr_MouseHover(sender As Object, e As EventArgs) Handles lblEinsatzNr.MouseHover, txtEinsatzNr.MouseHover
        If EDMaxENrVal <> "" Then
            ToolTip1.ToolTipTitle = "Letzte Einsatznummer: " & EDMaxENrVal
            ToolTip1.SetToolTip(sender, EDMaxENrText)
        End If
        If EDAutoEinsatzNr <> "" Then
            ToolTip1.ToolTipTitle = "Höchste Einsatznummer: " & EDMaxAutoENrFull
            ToolTip1.SetToolTip(sender, EDMaxAutoENrText)
        End If
    End Sub

    Private Sub txtEinsatzNr_Leave(sender As Object, e As EventArgs) Handles txtEinsatzNr.Leave
        If txtEinsatzNr.Text <> EDAkt.EinsatzNr Then
            EDAkt.EinsatzNr = DelimX(txtEinsatzNr.Text.Trim)
            SendeUpdate(10)
            ' A number beginning with "----" closes the form after the update has been sent.
            ' DoEvents and the short sleep let pending UI messages run before Close.
            If EDAkt.EinsatzNr.StartsWith("----") Then
                My.Application.DoEvents()
                Sleep(10)
                Me.Close()
            End If
        End If
        ' When EDEinsatzNrPflicht is above zero, an empty number is highlighted orange. In every
        ' other case the box gets the default window colour.
        If EDEinsatzNrPflicht > 0 Then
            If txtEinsatzNr.Text.Trim = "" Then
                txtEinsatzNr.BackColor = Color.Orange
            Else
                txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
            End If
        Else
            txtEinsatzNr.BackColor = Color.FromKnownColor(KnownColor.Window)
        End If
    End Sub

    Private Sub txtEntfernung_Leave(sender As Object, e As EventArgs) Handles txtEntfernung.Leave
        If txtEntfernung.Text <> EDAkt.Entfernung Then
            EDAkt.Entfernung = DelimX(txtEntfernung.Text.Trim)
            SendeUpdate(25)
        End If
        ' Always resets the background to the colour of txtZeitEnde, removing any highlight,
        ' whether or not the value changed.
        txtEntfernung.BackColor = txtZeitEnde.BackColor
    End Sub

    Private Sub txtAlarmschleifen_Leave(sender As Object, e As EventArgs) Handles txtAlarmschleifen.Leave
        If txtAlarmschleifen.Text <> EDAkt.Alarmschleifen Then
            EDAkt.Alarmschleifen = DelimX(txtAlarmschleifen.Text.Trim)
            SendeUpdate(27)
        End If
    End Sub

    Private Sub txtWetter_Leave(sender As Object, e As EventArgs) Handles txtWetter.Leave
        If txtWetter.Text <> EDAkt.Wetter Then
            EDAkt.Wetter = DelimX(txtWetter.Text.Trim)
            SendeUpdate(102)
        End If
    End Sub

    Private Sub txtMeldender_Leave(sender As Object, e As EventArgs) Handles txtMeldenderTelefon.Leave, txtMeldenderName.Leave
        ' Shared by both caller boxes. A change in either one stores both values and sends them
        ' together under code 103.
        If txtMeldenderName.Text <> EDAkt.MeldenderName Or txtMeldenderTelefon.Text <> EDAkt.MeldenderTelefon Then
            EDAkt.MeldenderName = DelimX(txtMeldenderName.Text.Trim)
            EDAkt.MeldenderTelefon = DelimX(txtMeldenderTelefon.Text.Trim)
            SendeUpdate(103)
        End If
    End Sub

    Private Sub chkAbschnitt1_MouseHover(sender As Object, e As EventArgs) Handles chkAbschnitt0.MouseHover, chkAbschnitt4.MouseHover, chkAbschnitt3.MouseHover, chkAbschnitt2.MouseHover, chkAbschnitt1.MouseHover
        Dim lToolTip As String = ""
        Dim lText As String
        ' The checkbox Tag holds the section index, for example Tag "2" selects
        ' EDAkt.Abschnitte(2). A non-numeric Tag gives Val 0, which selects section 0.
        Dim lNr As Integer = CInt(Val(CType(sender, CheckBox).Tag))

        ToolTip1.ToolTipTitle = ""
        ' Section entries are split by Delimiter2. Element 1 becomes the tooltip title, and
        ' elements 3 and 4, when not blank, become body lines.
        If GetElem(EDAkt.Abschnitte(lNr), 1, Delimiter2).Trim <> "" Then
            ToolTip1.ToolTipTitle = GetElem(EDAkt.Abschnitte(lNr), 1, Delimiter2).Trim
        End If

        lText = GetElem(EDAkt.Abschnitte(lNr), 3, Delimiter2).Trim
        If lText <> "" Then lToolTip = lToolTip & lText & vbCrLf
        lText = GetElem(EDAkt.Abschnitte(lNr), 4, Delimiter2).Trim
        If lText <> "" Then lToolTip = lToolTip & lText & vbCrLf

        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(i) IsNot Nothing Then
                If EDAkt.Einheiten(i).Contains(Delimiter2) Then
                    ' Units are matched by prefix: a unit whose element 2 begins with "3" is
                    ' listed under section 3 by its element 0. Null entries and entries without
                    ' Delimiter2 are skipped first, so GetElem only sees split strings.
                    If GetElem(EDAkt.Einheiten(i), 2, Delimiter2).StartsWith(lNr.ToString) Then
                        lToolTip = lToolTip & GetElem(EDAkt.Einheiten(i), 0, Delimiter2) & vbCrLf
                    End If
                End If
            End If
        Next

        ToolTip1.SetToolTip(sender, lToolTip)
    End Sub

    Private Sub btnGetEntfernung_Click(sender As Object, e As EventArgs) Handles btnGetEntfernung.Click
        ' Requires an active record, a non-empty place and a station address before any request is
        ' built.
        If EDAkt.Aktiv = 1 And EDAkt.Ort.Trim <> "" And AdrWache <> "" Then
            Dim url As String
            Dim AdrWache As String = ModGlobals.AdrWache
            Dim ZielAdr As String = EDAkt.Strasse & " " & EDAkt.Hausnummer & ", " & EDAkt.Ort
            ' When target coordinates are set, they replace the street address. They are formatted
            ' with en-US culture so the decimal point is always "." — for example 50.123456
            ' becomes "50.12346".
            If EDAkt.ZielN > 0 And EDAkt.ZielE <> 0 Then
                ZielAdr = EDAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & "," & EDAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US"))
            End If

            url = "https://maps.googleapis.com/maps/api/directions/json?sensor=false" & _
                "&origin=" & FixURL(AdrWache) & _
                "&destination=" & FixURL(ZielAdr) & _
                "&key=" & GoogleGeoCodeAPIKey
            Dim result As String = ""
            Dim lEntfernungTxt As String = ""

            Try
                ' The first attempt uses a 3000 ms timeout. Any exception triggers a second
                ' attempt at 1500 ms. If that also fails, the status line is written and result
                ' stays "", so the checks below simply fail.
                Try
                    Dim http As New CGWebClient
                    http.Timeout = 3000
                    http.Proxy = HTTPProxy
                    result = http.DownloadString(url)
                    http.Dispose()
                Catch ex As Exception
                    Try
                        Dim http As New CGWebClient
                        http.Timeout = 1500
                        http.Proxy = HTTPProxy
                        result = http.DownloadString(url)
                        http.Dispose()
                    Catch ex1 As Exception
                        StatusInfo("GetEntf: " & ex.ToString)
                    End Try
                End Try
                ' The test looks for the literal text "status" : "OK" with spaces around the
                ' colon, so it depends on the exact layout of the response, and it also needs both
                ' distance and duration to be present.
                If result.Contains(Chr(34) & "status" & Chr(34) & " : " & Chr(34) & "OK" & Chr(34)) AndAlso result.Contains("distance") AndAlso result.Contains("duration") Then
                    ' Takes the text between the first "distance" and "duration", then the number
                    ' after "value" : up to "}", in metres. For example 12345 becomes 12.345,
                    ' which formats as "12.3" (or "12,3" under a German culture).
                    Dim lEntf As Integer = CInt(Val(XtractFirstLeer(XtractFirst(result, "distance", "duration"), Chr(34) & "value" & Chr(34) & " :", "}")))
                    ' A zero or unparsable value gives 0 and leaves the field and the record
                    ' unchanged.
                    If lEntf > 0 Then
                        lEntfernungTxt = Format(lEntf / 1000, "0.0")
                        txtEntfernung.Text = lEntfernungTxt
                        EDAkt.Entfernung = lEntfernungTxt
                        ' Uses the same code 25 as manual entry in txtEntfernung_Leave.
                        SendeUpdate(25)
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnGetEntfernung_MouseHover(sender As Object, e As EventArgs) Handles btnGetEntfernung.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Entfernung zum Ziel Online anfragen")
    End Sub

    ''' <summary>
    ''' Convenience overload that builds "street number, place" and delegates to the single-address
    ''' version.
    ''' </summary>
    Public Function GetEntf(lStrasse As String, lHausnummer As String, lOrt As String) As String
        Return GetEntf(lStrasse & " " & lHausnummer & ", " & lOrt)
    End Function

    ''' <summary>
    ''' Same request and parsing as the button handler, but with timeouts of 2500 ms and then 1800
    ''' ms. Returns kilometres as text, or "" on any failure or zero distance, and never touches
    ''' EDAkt or the form.
    ''' </summary>
    Public Function GetEntf(AddrNach As String) As String
        Dim url As String
        Dim AdrWache As String = ModGlobals.AdrWache

        url = "https://maps.googleapis.com/maps/api/directions/json?sensor=false" & _
            "&origin=" & FixURL(AdrWache) & _
            "&destination=" & FixURL(AddrNach) & _
            "&key=" & GoogleGeoCodeAPIKey
        Dim result As String = ""
        Dim lEntfernungTxt As String = ""

        Try
            Try
                Dim http As New CGWebClient
                http.Timeout = 2500
                http.Proxy = HTTPProxy
                result = http.DownloadString(url)
                http.Dispose()
            Catch ex As Exception
                Try
                    Dim http As New CGWebClient
                    http.Timeout = 1800
                    http.Proxy = HTTPProxy
                    result = http.DownloadString(url)
                    http.Dispose()
                Catch ex1 As Exception
                    StatusInfo("GetEntf: " & ex1.ToString)
                End Try
            End Try
            If result.Contains(Chr(34) & "status" & Chr(34) & " : " & Chr(34) & "OK" & Chr(34)) AndAlso result.Contains("distance") AndAlso result.Contains("duration") Then
                Dim lEntf As Integer = CInt(Val(XtractFirstLeer(XtractFirst(result, "distance", "duration"), Chr(34) & "value" & Chr(34) & " :", "}")))
                If lEntf > 0 Then
                    lEntfernungTxt = Format(lEntf / 1000, "0.0")
                    Return lEntfernungTxt
                End If
            End If
        Catch ex As Exception

        End Try

        Return ""
    End Function

    Private Sub btnGeoCode_Click(sender As Object, e As EventArgs) Handles btnGeoCode.Click
        If EDAkt.Aktiv = 1 And EDAkt.Ort.Trim <> "" Then
            ' The map centre from Form1 is passed to GeoCodev3 with the address built from street,
            ' house number and place.
            Dim lCenter As PointF = Form1.GetCenterLatLon()
            Dim lBounds As String
            lBounds = "&bounds=" & Format(lCenter.Y - 0.7F, "").Replace(",", ".") & "," & Format(lCenter.X - 0.8F, "").Replace(",", ".") & "|" & Format(lCenter.Y + 0.7F, "").Replace(",", ".") & "," & Format(lCenter.X + 0.8F, "").Replace(",", ".")
            Dim res As String = GeoCodev3(EDAkt.Strasse & " " & EDAkt.Hausnummer & ", " & EDAkt.Ort, lCenter)
            Try

                ' Results prefixed with "ERR:" are shown in the status line. Only an XML response
                ' containing an OK status is decoded.
                If res.StartsWith("ERR:") Then StatusInfo(res)
                If res.Contains("<status>OK</status>") Then
                    Dim GeoLocResults() As GeoLocation = MapAPIClass.DecodeGeoLocResult(res)
                    If Not GeoLocResults(0) Is Nothing Then
                        Dim iGeoRes As Integer = 0
                        ' Picks the last result whose district equals EDAkt.Ort, ignoring case,
                        ' and falls back to index 0. Example: districts ["A","Ort","Ort"] give
                        ' index 2.
                        For i As Integer = LBound(GeoLocResults) To UBound(GeoLocResults)
                            If EDAkt.Ort.ToLower = GeoLocResults(i).Ortsteil.ToLower Then
                                iGeoRes = i
                            End If
                        Next i
                        ' The stored coordinates are what btnGetEntfernung uses in place of the
                        ' street address, and update 18 sends them along with the precision.
                        EDAkt.ZielN = GeoLocResults(iGeoRes).CoordN
                        EDAkt.ZielE = GeoLocResults(iGeoRes).CoordE
                        EDAkt.ZielPrecision = GeoLocResults(iGeoRes).Precision
                        SendeUpdate(18)
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnGeoCode_MouseHover(sender As Object, e As EventArgs) Handles btnGeoCode.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Koordinaten bei OSM anfragen")
    End Sub

    Private Sub cmbMeldungSender_Enter(sender As Object, e As EventArgs) Handles cmbMeldungSender.Enter
        ' Keeps the combo text as it was on entry. TempMeldText is overwritten every time the box
        ' gains focus.
        TempMeldText = cmbMeldungSender.Text
    End Sub

#End Region

End Class
