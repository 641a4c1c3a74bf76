' Runs the operation-documentation window. It restores window geometry and menu toggles from
' My.Settings on load and saves them on close. On load it fills the lookup lists and starts
' TimerCheckConnect. On close it notifies the server, closes child windows, writes the ZuSenden
' queue, clears the data and drops both clients. Each field's Leave handler compares the edited
' text with the shared EDAkt record and copies any change into it. Text fields also append a "#n#"
' marker to EDUpdatesZuSenden, and changes go out through SendeUpdate with a numeric code. The
' timer keeps the primary client cl preferred, falls back to cl2 after repeated failures, sends
' keepalives and re-sends queued ZuSenden lines.
Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The window state is always stored, but the size only when the state is 0 (Normal), so a
    ''' maximized or minimized size never overwrites the restore size. My.Settings.Save writes
    ''' everything to disk at the end. FormClosing calls this while the menu items still hold their
    ''' current check states.
    ''' </summary>
    Private Sub SettingsSave()
        My.Settings.FrmEDokuWindow = Me.WindowState
        If Me.WindowState = 0 Then
            My.Settings.FrmEDokuHeight = Me.Height
            My.Settings.FrmEDokuWidth = Me.Width
        End If
        My.Settings.FrmEDokuLastPosition = Me.Location
        My.Settings.ZeitenBeiEinheiten = mnuZeitenBeiEinheiten.Checked
        My.Settings.EDokuTermineUeberwachen = mnuTermineUeberwachen.Checked
        My.Settings.EDokuTTS = mniAnsichtTTS.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Mirrors SettingsSave. Size and location are applied before WindowState, so a form saved as
    ''' maximized still has its normal size to restore to. An X of -1 marks that no position was
    ''' ever saved; in that case the current location is written into the settings, and it is only
    ''' persisted on the next SettingsSave. Otherwise the saved point goes through SetOnScreen
    ''' before being applied.
    ''' </summary>
    Sub SettingsLoad()
        Me.Height = My.Settings.FrmEDokuHeight
        Me.Width = My.Settings.FrmEDokuWidth
        If My.Settings.FrmEDokuLastPosition.X = -1 Then
            My.Settings.FrmEDokuLastPosition = Me.Location
        Else
            Me.Location = SetOnScreen(My.Settings.FrmEDokuLastPosition)
        End If
        Me.WindowState = My.Settings.FrmEDokuWindow
        mnuZeitenBeiEinheiten.Checked = My.Settings.ZeitenBeiEinheiten
        mnuTermineUeberwachen.Checked = My.Settings.EDokuTermineUeberwachen
        mniAnsichtTTS.Checked = My.Settings.EDokuTTS
    End Sub

    ''' <summary>
    ''' Teardown order matters: settings are saved while the controls are still alive, and the queue
    ''' is written before the operation data is cleared. Exceptions are only logged and e.Cancel is
    ''' never set, so the window closes even if a step fails.
    ''' </summary>
    Private Sub FrmEDoku_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Only with an open operation, code 90 is sent with the chat user name and a "-"
            ' argument before anything is cleared. DoEvents lets pending messages run before
            ' teardown continues.
            If EDAkt.Aktiv > 0 Then
                SendeUpdate(90, ChatUserName & Delimiter2, "-")
                My.Application.DoEvents()
            End If

            SettingsSave()
            FrmEDokuEListe.Hide()
            ' The SDS menu item shows only when the TMO bit is set in TC: And-ing the mask leaves
            ' TCfeature.TMO exactly when that bit is present.
            If (TC And TCfeature.TMO) = TCfeature.TMO Then
                mnuFenSDS.Visible = True
            Else
                mnuFenSDS.Visible = False
            End If
            ' Each child window is closed only if it is currently visible.
            If FrmEDokuPersonal.Visible = True Then FrmEDokuPersonal.Close()
            If FrmEDokuEinheiten.Visible = True Then FrmEDokuEinheiten.Close()
            If FrmEDokuMat.Visible = True Then FrmEDokuMat.Close()
            If FrmEDokuAbschnitte.Visible = True Then FrmEDokuAbschnitte.Close()
            If FrmEDokuPersEinh.Visible = True Then FrmEDokuPersEinh.Close()
            If FrmTEL_MDI.Visible = True Then FrmTEL_MDI.Close()
            If FrmEDokuMeldungEdit.Visible = True Then FrmEDokuMeldungEdit.Close()
            If FrmEDokuAuftraege.Visible = True Then FrmEDokuAuftraege.Close()
            If FrmEDokuLage.Visible = True Then FrmEDokuLage.Close()
            If FrmEDokuPatienten.Visible = True Then FrmEDokuPatienten.Close()
            If FrmEDokuSendeMail.Visible = True Then FrmEDokuSendeMail.Close()
            ' The queue is written before EinsatzDokuDatenLoeschen and Aktiv is reset to 0 before
            ' the map context menu is rebuilt, so the menu reflects that no operation is open.
            ZuSendenWrite()
            EinsatzDokuDatenLoeschen()
            EDAkt.Aktiv = 0
            Form1.SetzeKontextMenuKarte()
            My.Application.DoEvents()
            ' Both clients are disconnected if present and connected, then set to Nothing. The
            ' next timer tick after a reopen therefore creates fresh instances.
            If Not IsNothing(cl) AndAlso cl.IsConnected = True Then
                cl.Disconnect()
            End If
            If Not IsNothing(cl2) AndAlso cl2.IsConnected = True Then
                cl2.Disconnect()
            End If
            cl = Nothing
            cl2 = Nothing
            Sleep(2)
        Catch ex As Exception
            ErrLogWrite("EDokuClosing:" & ex.ToString & "/" & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ""))
        End Try
    End Sub

    Private Sub FrmEDoku_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        My.Application.DoEvents()
        Me.Refresh()
        ' The tick increments the counter before testing it against 2. Starting at 1, the first
        ' failed tick gives 2 and the second gives 3, so cl2 is first tried on the second failure.
        ' Starting at 3 (ConnectedServer = 2), the first failed tick gives 4 and cl2 is tried at
        ' once.
        EDDisconnectCount = 1 'Bei Start der Doku Reconnect zeitverzögern um eine Sekunde, denn es könnte ein canceln.
        If ConnectedServer = 2 Then EDDisconnectCount = 3
        Try
            ' TouchMode 1 selects an 18-pixel list font and 2 or more a 24-pixel one; 0 keeps the
            ' designer font.
            If TouchMode = 1 Then
                Me.lvwMeldungen.Font = New Drawing.Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
            If TouchMode >= 2 Then
                Me.lvwMeldungen.Font = New Drawing.Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            End If

            ' All loads share one silent Try, so an exception in any loader skips the remaining
            ' ones without notice.
            SettingsLoad()
            FrmEDokuEListe.Show()
            EinsatzStichworteLaden()
            PersonalLaden()
            MaterialLaden()
            FunktionenLaden()
            MeldungVorgabenLaden()
            EinsatzDokuFelderAktiv(False)
            txtEigenesFzg.Text = FzgName(EigeneKennung)
            txtEigenesFzg.Tag = FzgFunkrufName(EigeneKennung)
            ZuSendenLoad()
            If Form1.TopMost = False Then FrmEDokuEListe.BringToFront()
        Catch ex As Exception
        End Try
        ' Resetting these timestamps makes the timer's 120/180/240-second idle thresholds count
        ' from opening the form, not from stale values.
        EDZeitUebernommen = Now()
        EDLastDataReceived = Now()
        EDLastDataSent = Now()
        Try
            ' The list replaces the combo items only if it contains a semicolon; a single value
            ' without ";" leaves the existing items untouched. For example "A;B" yields two items,
            ' added identically to this form and to FrmEDokuMeldungEdit.
            If edVorgabenMeldungsTyp.Contains(";") Then
                Dim mArray() As String
                mArray = Split(edVorgabenMeldungsTyp, ";")
                cmbMeldungTyp.Items.Clear()
                FrmEDokuMeldungEdit.cmbMeldungTyp.Items.Clear()
                For i = LBound(mArray) To UBound(mArray)
                    cmbMeldungTyp.Items.Add(mArray(i))
                    FrmEDokuMeldungEdit.cmbMeldungTyp.Items.Add(mArray(i))
                Next
            End If
        Catch ex As Exception
        End Try
        ' The print button is shown only when a default printer name is available.
        If DefaultPrinterName() <> "" Then
            btnDrucken.Visible = True
        Else
            btnDrucken.Visible = False
        End If
        Me.Text = "Einsatzdokumentation - " & EDDruckName
        If mnuTermineUeberwachen.Checked = True Then
            TimerTerminCheck.Enabled = True
        End If
        mniAnsichtNavigationsleiste.Checked = FrmQuickButton.Visible

        If Lic.TELModul = True Then
            mnuFenTEL.Visible = True
        Else
            mnuFenTEL.Visible = False
        End If
        Try
            ' Places are copied in only when Orte has more than two slots and the combo holds at
            ' most one item, so reopening does not refill it. Empty slots and duplicate names are
            ' skipped.
            If UBound(Orte) > 1 Then
                If cmbOrt.Items.Count <= 1 Then
                    For Each ort In Orte
                        If ort IsNot Nothing Then
                            If Not cmbOrt.Items.Contains(ort.Ort) Then cmbOrt.Items.Add(ort.Ort)
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try

        If (TC And TCfeature.TMO) = TCfeature.TMO Then
            mnuFenSDS.Visible = True
        Else
            mnuFenSDS.Visible = False
        End If
        ' The first tick uses the designer interval; the tick itself switches to 5000 ms
        ' afterwards.
        TimerCheckConnect.Enabled = True
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Enter moves focus like Tab: forward, tab stops only, into nested controls, wrapping at the
    ''' end.
    ''' </summary>
    Private Sub cmbtxtEnterAsTab_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbInfo.KeyDown, cmbStrasse.KeyDown, cmbOrt.KeyDown, txtHausnr.KeyDown, cmbStichwort.KeyDown, cmbMeldungSender.KeyDown, cmbMeldungAbschnitt.KeyDown, cmbMeldungTyp.KeyDown, cmbMeldungEmpf.KeyDown, chkKostenpfl.KeyDown, txtZeitEnde.KeyDown, txtZeitBeginn.KeyDown, txtEinsatzNr.KeyDown, txtKostenträger.KeyDown, txtGeschädigter.KeyDown, txtEigentümer.KeyDown, txtEntfernung.KeyDown, txtKennzeichen.KeyDown, txtAlarmschleifen.KeyDown, txtWetter.KeyDown, txtMeldenderTelefon.KeyDown, txtMeldenderName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' A change is ignored if the text equals the stored keyword or the combo's display form
    ''' "text*ID". Any other text is stored trimmed, marked #15# and sent with code 15.
    ''' </summary>
    Private Sub cmbStichwort_Leave(sender As Object, e As System.EventArgs) Handles cmbStichwort.Leave
        If cmbStichwort.Text <> EDAkt.StichwortText And cmbStichwort.Text <> EDAkt.StichwortText & "*" & EDAkt.StichwortID Then
            EDAkt.StichwortText = cmbStichwort.Text.Trim
            EDUpdatesZuSenden = EDUpdatesZuSenden & "#15#"
            SendeUpdate(15, EDAkt.StichwortText)
        End If
    End Sub

    ''' <summary>
    ''' A blank entry reverts to the stored place. The comparison is case-sensitive, so "berlin"
    ''' against a stored "Berlin" counts as a change.
    ''' </summary>
    Private Sub cmbOrt_Leave(sender As Object, e As System.EventArgs) Handles cmbOrt.Leave
        If cmbOrt.Text.Trim = "" Then cmbOrt.Text = EDAkt.Ort
        If cmbOrt.Text <> EDAkt.Ort Then
            Cursor.Current = Cursors.WaitCursor
            cmbStrasse.Items.Clear()
            ' The street list is rebuilt from OrteStr for exactly this place name. The scan stops
            ' at the first Nothing slot, so entries after a gap are never reached.
            For i = LBound(OrteStr) To UBound(OrteStr)
                If OrteStr(i) Is Nothing Then Exit For
                If OrteStr(i).Ort = cmbOrt.Text Then
                    If Not cmbStrasse.Items.Contains(OrteStr(i).Strasse) Then cmbStrasse.Items.Add(OrteStr(i).Strasse)
                End If
            Next

            EDAkt.Ort = cmbOrt.Text.Trim
            EDUpdatesZuSenden = EDUpdatesZuSenden & "#11#"
            SendeUpdate(11)

            ' A case-insensitive match against OrtLC normalizes the spelling and takes the place's
            ' coordinates as the target with precision 0. Code 18 sends the new target, and only
            ' the first match is used.
            For i = LBound(Orte) To UBound(Orte)
                If Orte(i) Is Nothing Then Exit For
                If LCase(cmbOrt.Text) = Orte(i).OrtLC Then

                    cmbOrt.Text = Orte(i).Ort
                    EinsatzTempZiel.X = CType(Orte(i).CoordE, Single)
                    EinsatzTempZiel.Y = CType(Orte(i).CoordN, Single)
                    EinsatzTempZielPrecision = 0
                    EDAkt.ZielN = EinsatzTempZiel.Y
                    EDAkt.ZielE = EinsatzTempZiel.X
                    EDAkt.ZielPrecision = EinsatzTempZielPrecision
                    SendeUpdate(18)
                    Exit For
                End If
            Next
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' DelimX is applied to the street before it is stored and sent with code 12.
    ''' </summary>
    Private Sub cmbStrasse_Leave(sender As Object, e As System.EventArgs) Handles cmbStrasse.Leave
        If cmbStrasse.Text.Trim = "" Then cmbStrasse.Text = EDAkt.Strasse
        If cmbStrasse.Text <> EDAkt.Strasse Then
            cmbStrasse.Text = DelimX(cmbStrasse.Text)
            Cursor.Current = Cursors.WaitCursor
            EDAkt.Strasse = cmbStrasse.Text.Trim
            EDUpdatesZuSenden = EDUpdatesZuSenden & "#12#"
            SendeUpdate(12)

            Try
                Dim GefundenStr As Integer = 0
                ' A match needs the exact place text and a case-insensitive street name, and it
                ' sets precision 1. The loop exits on a matching entry with empty Info. A match
                ' with non-empty Info keeps scanning, so a later match overwrites the coordinates.
                For i = LBound(OrteStr) To UBound(OrteStr)
                    If OrteStr(i) Is Nothing Then Exit For
                    If cmbOrt.Text = OrteStr(i).Ort And LCase(cmbStrasse.Text) = LCase(OrteStr(i).Strasse) Then
                        cmbStrasse.Text = OrteStr(i).Strasse
                        EinsatzTempZiel.X = OrteStr(i).CoordE
                        EinsatzTempZiel.Y = OrteStr(i).CoordN
                        EinsatzTempZielPrecision = 1
                        GefundenStr = 1
                        If OrteStr(i).Info = "" Then Exit For
                    End If
                Next
                ' Code 18 is sent only when some street entry matched.
                If GefundenStr = 1 Then
                    EDAkt.ZielN = EinsatzTempZiel.Y
                    EDAkt.ZielE = EinsatzTempZiel.X
                    EDAkt.ZielPrecision = EinsatzTempZielPrecision
                    SendeUpdate(18)
                End If
            Catch ex As Exception
            End Try
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' The house number passes through DelimX, is stored trimmed, marked #13# and sent with code
    ''' 13.
    ''' </summary>
    Private Sub txtHausnr_Leave(sender As Object, e As System.EventArgs) Handles txtHausnr.Leave
        If txtHausnr.Text <> EDAkt.Hausnummer Then
            txtHausnr.Text = DelimX(txtHausnr.Text)
            EDAkt.Hausnummer = txtHausnr.Text.Trim
            EDUpdatesZuSenden = EDUpdatesZuSenden & "#13#"
            SendeUpdate(13)
        End If
    End Sub

    ''' <summary>
    ''' The untrimmed text is compared but the trimmed text is stored, then sent with code 14.
    ''' </summary>
    Private Sub cmbInfo_Leave(sender As Object, e As System.EventArgs) Handles cmbInfo.Leave
        If cmbInfo.Text <> EDAkt.Text Then
            EDAkt.Text = cmbInfo.Text.Trim
            EDUpdatesZuSenden = EDUpdatesZuSenden & "#14#"
            SendeUpdate(14)
        End If
    End Sub

    ''' <summary>
    ''' Input is parsed with German culture and re-displayed in the stored format, e.g. "3.4.24
    ''' 8:05" becomes "03.04.24 08:05". Unparseable input reverts to the stored value. Code 16 is
    ''' sent without a marker in EDUpdatesZuSenden.
    ''' </summary>
    Private Sub txtZeitBeginn_Leave(sender As Object, e As System.EventArgs) Handles txtZeitBeginn.Leave
        If txtZeitBeginn.Text <> EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm") Then
            Try
                Dim dat As DateTime
                dat = DateTime.Parse(txtZeitBeginn.Text, New System.Globalization.CultureInfo("de-DE"))
                txtZeitBeginn.Text = dat.ToString("dd.MM.yy HH:mm")
                EDAkt.ZeitBeginn = dat
                SendeUpdate(16)
            Catch ex As Exception
                txtZeitBeginn.Text = EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A non-blank end time is parsed like the start time and sent with code 17.
    ''' </summary>
    Private Sub txtZeitEnde_Leave(sender As Object, e As System.EventArgs) Handles txtZeitEnde.Leave
        If txtZeitEnde.Text <> EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm") And txtZeitEnde.Text.Trim <> "" Then
            Try
                Dim dat As DateTime
                dat = DateTime.Parse(txtZeitEnde.Text, New System.Globalization.CultureInfo("de-DE"))
                txtZeitEnde.Text = dat.ToString("dd.MM.yy HH:mm")
                EDAkt.ZeitEnde = dat
                SendeUpdate(17)
            Catch ex As Exception
                txtZeitEnde.Text = EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm")
            End Try
        End If

        ' Clearing the field resets a stored end later than the start to a fixed placeholder and
        ' sends code 17. The placeholder lies before any real start, so later "end > start" checks
        ' treat the end as unset.
        If txtZeitEnde.Text.Trim = "" Then
            txtZeitEnde.Text = ""
            If EDAkt.ZeitEnde > EDAkt.ZeitBeginn Then
                EDAkt.ZeitEnde = "01.01.2000"
                SendeUpdate(17)
            End If
        End If
        ' The distance checks run only when the operation has ended and no distance is stored yet.
        ' EDKMPflicht is used as bit flags: 1 highlights the field, 2 fetches a distance via
        ' GetEntf, and 4 shows a warning. For example, 5 highlights and warns without a lookup.
        If EDAkt.ZeitEnde > EDAkt.ZeitBeginn AndAlso EDAkt.Entfernung.Trim = "" Then
            Try
                Dim strEntf As String = ""
                If EDKMPflicht And 1 Then
                    txtEntfernung.BackColor = Color.OrangeRed
                Else
                    txtEntfernung.BackColor = txtZeitEnde.BackColor
                End If
                If EDKMPflicht And 2 Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Coordinates go out as "lat,lon" with en-US culture and five decimals, so the
                    ' decimal separator is a point, e.g. 52.5 becomes "52.50000". Without
                    ' coordinates, the street address is sent instead.
                    If EDAkt.ZielN > 0 And EDAkt.ZielE <> 0 Then
                        strEntf = GetEntf(EDAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & "," & EDAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")))
                    Else
                        strEntf = GetEntf(EDAkt.Strasse & " " & EDAkt.Hausnummer & ", " & EDAkt.Ort)
                    End If
                    ' Only a non-empty lookup result is stored and sent with code 25.
                    If strEntf <> "" Then
                        txtEntfernung.Text = strEntf
                        EDAkt.Entfernung = strEntf
                        SendeUpdate(25)
                    End If
                    Me.Cursor = Cursors.Default
                End If
                If EDKMPflicht And 4 Then
                    Dim msg As String = "Bitte unbedingt die Entfernung zur Einsatzstelle eintragen! Möglichst durch Abgleich mit dem Fahrtenbuch."
                    ' When the lookup returned a value, the warning asks the user to compare it
                    ' with the logbook instead of entering it from scratch.
                    If strEntf <> "" Then
                        msg = "Bitte unbedingt die Entfernung zur Einsatzstelle eintragen! Die Entfernung wurde soeben im Internet abgefragt, der Wert sollte jedoch noch mit dem Fahrtenbuch verglichen werden."
                    End If
                    MessageBox.Show(msg, "Entfernung Eintragen!", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
            End Try
        Else
            txtEntfernung.BackColor = txtZeitEnde.BackColor
        End If
    End Sub

    ''' <summary>
    ''' The timer is disabled during the tick so blocking Connect or Send calls cannot re-enter. It
    ''' is re-enabled at 5000 ms at the end, even after an exception.
    ''' </summary>
    Private Sub TimerCheckConnect_Tick(sender As System.Object, e As System.EventArgs) Handles TimerCheckConnect.Tick
        TimerCheckConnect.Enabled = False
        Try

            ' Clients are created on demand, including after FormClosing released them.
            If IsNothing(cl) Then cl = New TCPClientVELROTEC
            If IsNothing(cl2) Then cl2 = New TCPClientVELROTEC
            If cl.IsConnected = True Then
                cl1ConnectionStart = "01.01.2000"
                lblClientStatus.BackColor = Color.FromArgb(63, 255, 63)
                ' Code 99 is sent as a keepalive once either direction has been idle for over 120
                ' seconds.
                If Now.Subtract(EDLastDataReceived).TotalSeconds > 120 Or Now.Subtract(EDLastDataSent).TotalSeconds > 120 Then
                    SendeUpdate(99)
                End If
                ' After 180 seconds without received data, cl is dropped. Resetting its start time
                ' to the placeholder lets the reconnect block below retry immediately.
                If Now.Subtract(EDLastDataReceived).TotalSeconds > 180 Then
                    cl1ConnectionStart = "01.01.2000"
                    cl.Disconnect()
                End If
                If cl2.IsConnected = True Then
                    lblClientStatus.Text = "Online 1+2"
                Else
                    lblClientStatus.Text = "Online 1"
                End If
                Dim LastConnTimeDiff As Double = Now.Subtract(clLastConnTime).TotalSeconds
                If EDAkt.Aktiv > 0 Then 'Wenn ein Einsatz geöffnet ist

                    ' While an operation is open, chat presence is re-announced with code 90 once
                    ' more than 91 seconds have passed since the last chat send.
                    If Now.Subtract(EDLastChatSent).TotalSeconds > 91 Then
                        SendeUpdate(90, ChatUserName & Delimiter2)
                    End If

                End If
            Else
                If cl2.IsConnected = True Then
                    lblClientStatus.Text = "Online 2"
                    lblClientStatus.BackColor = Color.FromArgb(63, 255, 63)
                    If Now.Subtract(EDLastDataReceived).TotalSeconds > 120 Or Now.Subtract(EDLastDataSent).TotalSeconds > 120 Then
                        SendeUpdate(99)
                    End If

                    ' On the fallback link alone, the receive timeout is 240 seconds instead of
                    ' 180.
                    If Now.Subtract(EDLastDataReceived).TotalSeconds > 240 Then
                        cl2ConnectionStart = "01.01.2000"
                        cl2.Disconnect()
                    End If
                    If Now.Subtract(clLastConnTime).TotalSeconds < 7 Then
                        'Wirklich keine Verbindung
                    End If
                Else
                    lblClientStatus.Text = "OFFLINE"
                    lblClientStatus.BackColor = Drawing.Color.Red
                End If
            End If

            ' Each tick without cl raises the counter. A reconnect to server 1 is attempted only
            ' if it is configured and the last attempt was over 10 seconds ago.
            If cl.IsConnected = False Then
                EDDisconnectCount = EDDisconnectCount + 1
                If EDServer1Adr <> "" And EDServer1Port > 0 Then
                    clLastConnTime = Now()
                    Dim ConnTimeDiff As Double = Now.Subtract(cl1ConnectionStart).TotalSeconds
                    If ConnTimeDiff > 10 Then
                        cl1ConnectionStart = Now()
                        cl.Connect(EDServer1Adr, EDServer1Port)
                    End If
                End If
                ' Server 2 is tried only after the counter exceeds 2, under the same 10-second
                ' spacing.
                If EDDisconnectCount > 2 And cl2.IsConnected = False Then
                    If EDServer2Adr <> "" And EDServer2Port > 0 Then
                        clLastConnTime = Now()
                        Dim ConnTimeDiff As Double = Now.Subtract(cl2ConnectionStart).TotalSeconds
                        If ConnTimeDiff > 10 Then
                            cl2ConnectionStart = Now()
                            cl2.Connect(EDServer2Adr, EDServer2Port)
                        End If
                    End If
                End If
            Else
                ' Once cl is connected again, the counter is reset and cl2 is dropped, so the
                ' primary stays the only link.
                EDDisconnectCount = 0
                If cl2.IsConnected = True Then
                    cl2ConnectionStart = "01.01.2000"
                    cl2.Disconnect()
                End If
            End If

            ' Each queued line is encrypted with edServerKey, terminated with CR LF and sent to
            ' every connected client, with a 5 ms pause after each send.
            If ZuSenden.Count > 0 And (cl.IsConnected = True Or cl2.IsConnected = True) Then
                For Each smsg As String In ZuSenden
                    If cl.IsConnected = True Then
                        cl.SendData(Encrypt(smsg, edServerKey) & Chr(13) & Chr(10))
                        Sleep(5)
                    End If
                    If cl2.IsConnected = True Then
                        cl2.SendData(Encrypt(smsg, edServerKey) & Chr(13) & Chr(10))
                        Sleep(5)
                    End If
                Next
                ' The status text is cleared only if the queue is empty after the sends.
                If ZuSenden.Count = 0 Then
                    StatusInfo("")
                End If
            End If
            ' The queue is written to storage on every tick, whether or not anything was sent.
            ZuSendenWrite()

            ' The own-vehicle name and radio name are refreshed on each tick.
            txtEigenesFzg.Text = FzgName(EigeneKennung)
            txtEigenesFzg.Tag = FzgFunkrufName(EigeneKennung)
        Catch ex As Exception
            StatusInfo("CheckConn: " & ex.ToString)
        End Try
        TimerCheckConnect.Interval = 5000
        TimerCheckConnect.Enabled = True
    End Sub

    ''' <summary>
    ''' The button and Enter in the message text box both add the message through MeldungAdd.
    ''' </summary>
    Private Sub btnMeldungAdd_Click(sender As Object, e As EventArgs) Handles btnMeldungAdd.Click
        MeldungAdd()
    End Sub

    Private Sub cmbMeldungText_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbMeldungText.KeyDown
        If e.KeyValue = Keys.Enter Then
            MeldungAdd()
        End If
    End Sub

End Class
