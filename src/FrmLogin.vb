''' <summary>
''' A form for editing connection settings for two server pairs, showing a summary of the TETRA
''' devices in TCdev. One pair (with user, password and key) feeds the FrmEDoku clients cl and cl2;
''' the other pair feeds the Form1 clients cl and cl2. On load each combo box is filled from start
''' and saved values, with the current global shown as its text. Saving parses the "address:port"
''' text, optionally writes My.Settings, updates the shared globals, and disconnects each connected
''' client whose settings changed, restarting the owning form's connection timer. The start-settings
''' buttons only refill the controls, so nothing takes effect until save.
''' </summary>
Public Class FrmLogin

    ''' <summary>
    ''' Each combo box gets up to two list entries, the start value first and then the saved
    ''' settings value, both as "address:port". An entry is skipped when its address is empty or its
    ''' port is not positive. The current global value then becomes the editable text, so it shows
    ''' even when it matches no list entry. Clearing the lists first keeps repeated loads from
    ''' duplicating entries.
    ''' </summary>
    Private Sub FrmLogin_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cmbEdServer1.Items.Clear()
        cmbEdServer2.Items.Clear()
        If (EDStartServer1Adr <> "") And (EDStartServer1Port > 0) Then
            cmbEdServer1.Items.Add(EDStartServer1Adr & ":" & EDStartServer1Port.ToString)
        End If
        If (My.Settings.edServer1Adr <> "") And (My.Settings.edServer1Port > 0) Then
            cmbEdServer1.Items.Add(My.Settings.edServer1Adr & ":" & My.Settings.edServer1Port.ToString)
        End If
        If (EDServer1Adr <> "") And (EDServer1Port > 0) Then
            cmbEdServer1.Text = EDServer1Adr & ":" & EDServer1Port.ToString
        End If
        If (EDStartServer2Adr <> "") And (EDStartServer2Port > 0) Then
            cmbEdServer2.Items.Add(EDStartServer2Adr & ":" & EDStartServer2Port.ToString)
        End If
        If (My.Settings.edServer2Adr <> "") And (My.Settings.edServer2Port > 0) Then
            cmbEdServer2.Items.Add(My.Settings.edServer2Adr & ":" & My.Settings.edServer2Port.ToString)
        End If
        If (EDServer2Adr <> "") And (EDServer2Port > 0) Then
            cmbEdServer2.Text = EDServer2Adr & ":" & EDServer2Port.ToString
        End If
        txtEdPasswort.Text = EDPasswort
        txtEdUser.Text = EDUserName
        chkEdSpeichern.Checked = My.Settings.edSrvUseSettings
        txtEdServerKey.Text = edServerKey
        cmbServer1.Items.Clear()
        cmbServer2.Items.Clear()
        If (StartServer1Adr <> "") And (StartServer1Port > 0) Then
            cmbServer1.Items.Add(StartServer1Adr & ":" & StartServer1Port.ToString)
        End If
        If (My.Settings.Server1Adr <> "") And (My.Settings.Server1Port > 0) Then
            cmbServer1.Items.Add(My.Settings.Server1Adr & ":" & My.Settings.Server1Port.ToString)
        End If
        If (Server1Adr <> "") And (Server1Port > 0) Then
            cmbServer1.Text = Server1Adr & ":" & Server1Port.ToString
        End If
        If (StartServer2Adr <> "") And (StartServer2Port > 0) Then
            cmbServer2.Items.Add(StartServer2Adr & ":" & StartServer2Port.ToString)
        End If
        If (My.Settings.Server2Adr <> "") And (My.Settings.Server2Port > 0) Then
            cmbServer2.Items.Add(My.Settings.Server2Adr & ":" & My.Settings.Server2Port.ToString)
        End If
        If (Server2Adr <> "") And (Server2Port > 0) Then
            cmbServer2.Text = Server2Adr & ":" & Server2Port.ToString
        End If
        txtServerKey.Text = AAFServerKey
        chkSpeichern.Checked = My.Settings.SrvUseSettings
        txtKennung.Text = EigeneKennung
        'TETRAcontrol
        lblTETRA.Text = ""
        ' Builds one segment per device: index, GSSIname in brackets, TMO for Mode 0 or DMO for
        ' Mode 1 (other modes add nothing), then a tag for each of LIP, RC, CallOut and
        ' HomeDisplay that is positive. Example: Idx 1, name "A", Mode 1, LIP 2 gives "1:[A] DMO
        ' LIP  ".
        For Each dvc As TETRAgeraetClass In TCdev
            lblTETRA.Text &= dvc.Idx.ToString & ":[" & dvc.GSSIname & "] "
            If dvc.Mode = 0 Then lblTETRA.Text &= "TMO"
            If dvc.Mode = 1 Then lblTETRA.Text &= "DMO"
            If dvc.LIP > 0 Then lblTETRA.Text &= " LIP"
            If dvc.RC > 0 Then lblTETRA.Text &= " RC"
            If dvc.CallOut > 0 Then lblTETRA.Text &= " CO"
            If dvc.HomeDisplay > 0 Then lblTETRA.Text &= " HMD"
            lblTETRA.Text &= "  "
        Next
        ' With an empty TCdev the label stays empty and gets this fallback text.
        If (lblTETRA.Text.Trim = "") Then lblTETRA.Text = "Nicht verfügbar"
    End Sub

    Private Sub FrmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs in two independent halves, first the EDoku pair and then the Form1 pair. Each half
    ''' parses the texts, optionally persists them, compares them with the globals to set per-server
    ''' change flags, and then disconnects the affected clients.
    ''' </summary>
    Private Sub btnSpeichern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSpeichern.Click
        Dim EDSrv1 As String = ""
        Dim EDSrv2 As String = ""
        Dim EDPort1 As Integer = 12001
        Dim EDPort2 As Integer = 12001
        If cmbEdServer1.Text.Contains(":") Then
            Dim strArr() As String = Split(cmbEdServer1.Text, ":")
            EDSrv1 = strArr(0).Trim
            EDPort1 = Val(strArr(1))
            If EDPort1 < 1 Or EDPort1 > 65534 Then EDPort1 = 12001
        Else
            If cmbEdServer1.Text.Trim <> "" Then EDSrv1 = cmbEdServer1.Text.Trim
        End If
        If cmbEdServer2.Text.Contains(":") Then
            Dim strArr() As String = Split(cmbEdServer2.Text, ":")
            EDSrv2 = strArr(0).Trim
            EDPort2 = Val(strArr(1))
            If EDPort2 < 1 Or EDPort2 > 65534 Then EDPort2 = 12001
        Else
            If cmbEdServer2.Text.Trim <> "" Then EDSrv2 = cmbEdServer2.Text.Trim
        End If
        ' The checkbox state is always stored. Addresses, user, password and key go into
        ' My.Settings only when it is checked; otherwise the old saved values remain and only the
        ' globals below change.
        My.Settings.edSrvUseSettings = chkEdSpeichern.Checked
        If chkEdSpeichern.Checked = True Then
            My.Settings.edServer1Adr = EDSrv1
            My.Settings.edServer1Port = EDPort1
            My.Settings.edServer2Adr = EDSrv2
            My.Settings.edServer2Port = EDPort2
            My.Settings.edUsername = txtEdUser.Text.Trim
            My.Settings.edPasswort = txtEdPasswort.Text
            My.Settings.edServerKey = txtEdServerKey.Text
        End If
        ' Each flag marks a client to reconnect. An address or port change marks only its own
        ' server, while a password, user or key change marks both, because both EDoku clients use
        ' those values.
        Dim Server1Changed As Boolean = False
        Dim Server2Changed As Boolean = False
        If (EDSrv1 <> EDServer1Adr) Then
            EDServer1Adr = EDSrv1
            Server1Changed = True
        End If
        If (EDPort1 <> EDServer1Port) Then
            EDServer1Port = EDPort1
            Server1Changed = True
        End If
        If (EDSrv2 <> EDServer2Adr) Then
            EDServer2Adr = EDSrv2
            Server2Changed = True
        End If
        If (EDPort2 <> EDServer2Port) Then
            EDServer2Port = EDPort2
            Server2Changed = True
        End If
        If (EDPasswort <> txtEdPasswort.Text) Then
            EDPasswort = txtEdPasswort.Text
            Server1Changed = True
            Server2Changed = True
        End If
        If (EDUserName <> txtEdUser.Text.Trim) Then
            EDUserName = txtEdUser.Text.Trim
            Server1Changed = True
            Server2Changed = True
        End If
        If (edServerKey <> txtEdServerKey.Text.Trim) Then
            edServerKey = txtEdServerKey.Text.Trim
            Server1Changed = True
            Server2Changed = True
        End If
        ' Any change empties the cached EListe and records the change in EDListeChanged with a
        ' timestamp. If FrmEDoku is open, its data and fields are cleared. Its timer is then
        ' disabled and re-enabled, which restarts the countdown with the 450 ms interval.
        If Server1Changed Or Server2Changed Then
            Array.Clear(EListe, 0, EListe.Length)
            EDListeChanged = 1
            edChangedEliste = Now
            If FrmEDoku.Visible Then
                FrmEDoku.EinsatzDokuDatenLoeschen()
                FrmEDoku.EinsatzDokuFelderAktiv(False)
                FrmEDoku.TimerCheckConnect.Enabled = False
                FrmEDoku.TimerCheckConnect.Interval = 450
                FrmEDoku.TimerCheckConnect.Enabled = True
            End If
        End If
        ' A client is disconnected only when it exists and is connected; IsNothing is checked
        ' first, so a missing client is never dereferenced.
        If Server1Changed AndAlso Not IsNothing(FrmEDoku.cl) AndAlso FrmEDoku.cl.IsConnected Then
            FrmEDoku.cl.Disconnect()
        End If
        If Server2Changed AndAlso Not IsNothing(FrmEDoku.cl2) AndAlso FrmEDoku.cl2.IsConnected Then
            FrmEDoku.cl2.Disconnect()
        End If
        ' Same parsing rules as above for the Form1 pair, but with 12000 as the default and
        ' fallback port.
        Dim AAFSrv1 As String = ""
        Dim AAFSrv2 As String = ""
        Dim AAFPort1 As Integer = 12000
        Dim AAFPort2 As Integer = 12000
        If cmbServer1.Text.Contains(":") Then
            Dim strArr() As String = Split(cmbServer1.Text, ":")
            AAFSrv1 = strArr(0).Trim
            AAFPort1 = Val(strArr(1))
            If AAFPort1 < 1 Or AAFPort1 > 65534 Then AAFPort1 = 12000
        Else
            If cmbServer1.Text.Trim <> "" Then AAFSrv1 = cmbServer1.Text.Trim
        End If
        If cmbServer2.Text.Contains(":") Then
            Dim strArr() As String = Split(cmbServer2.Text, ":")
            AAFSrv2 = strArr(0).Trim
            AAFPort2 = Val(strArr(1))
            If AAFPort2 < 1 Or AAFPort2 > 65534 Then AAFPort2 = 12000
        Else
            If cmbServer2.Text.Trim <> "" Then AAFSrv2 = cmbServer2.Text.Trim
        End If
        My.Settings.SrvUseSettings = chkSpeichern.Checked
        If chkSpeichern.Checked = True Then
            My.Settings.Server1Adr = AAFSrv1
            My.Settings.Server1Port = AAFPort1
            My.Settings.Server2Adr = AAFSrv2
            My.Settings.Server2Port = AAFPort2
            My.Settings.SrvUsername = txtUserName.Text.Trim
            My.Settings.SrvPasswort = txtPasswort.Text
            My.Settings.EigeneKennung = txtKennung.Text.Trim
            My.Settings.AAFServerKey = txtServerKey.Text.Trim
        End If
        ' The identifier is applied on every save, but it sets no change flag, so editing only the
        ' identifier causes no reconnect.
        EigeneKennung = txtKennung.Text.Trim
        ' The flags are reset so that EDoku changes do not disconnect Form1's clients. For this
        ' pair only the addresses, ports and AAFServerKey are compared; user name and password are
        ' written to settings only.
        Server1Changed = False
        Server2Changed = False
        If (AAFSrv1 <> Server1Adr) Then
            Server1Adr = AAFSrv1
            Server1Changed = True
        End If
        If (AAFPort1 <> Server1Port) Then
            Server1Port = AAFPort1
            Server1Changed = True
        End If
        If (AAFSrv2 <> Server2Adr) Then
            Server2Adr = AAFSrv2
            Server2Changed = True
        End If
        If (AAFPort2 <> Server2Port) Then
            Server2Port = AAFPort2
            Server2Changed = True
        End If
        If (AAFServerKey <> txtServerKey.Text.Trim) Then
            AAFServerKey = txtServerKey.Text.Trim
            Server1Changed = True
            Server2Changed = True
        End If
        ' Restarts Form1's timer with a 510 ms interval, but only while Form1 is visible,
        ' mirroring the FrmEDoku branch above.
        If Server1Changed Or Server2Changed Then
            If Form1.Visible Then
                Form1.TimerCheckConnect.Enabled = False
                Form1.TimerCheckConnect.Interval = 510
                Form1.TimerCheckConnect.Enabled = True
            End If
        End If
        If Server1Changed AndAlso Not IsNothing(Form1.cl) AndAlso Form1.cl.IsConnected Then
            Form1.cl.Disconnect()
        End If
        If Server2Changed AndAlso Not IsNothing(Form1.cl2) AndAlso Form1.cl2.IsConnected Then
            Form1.cl2.Disconnect()
        End If
        ' The form closes only after both halves have run, so a save always applies both groups
        ' together.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the EDoku fields from the start values and blanks a server text that has no valid
    ''' start entry. Nothing is applied or disconnected until save is clicked.
    ''' </summary>
    Private Sub btnEdStarteinstellungen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdStarteinstellungen.Click
        If (EDStartServer1Adr <> "") And (EDStartServer1Port > 0) Then
            cmbEdServer1.Text = EDStartServer1Adr & ":" & EDStartServer1Port.ToString
        Else
            cmbEdServer1.Text = ""
        End If
        If (EDStartServer2Adr <> "") And (EDStartServer2Port > 0) Then
            cmbEdServer2.Text = EDStartServer2Adr & ":" & EDStartServer2Port.ToString
        Else
            cmbEdServer2.Text = ""
        End If
        txtEdPasswort.Text = EDStartPasswort
        txtEdUser.Text = EDStartUserName
        txtEdServerKey.Text = EDStartServerKey
    End Sub

    ''' <summary>
    ''' Same as the EDoku variant for the Form1 fields, and it also restores the start identifier.
    ''' </summary>
    Private Sub btnStarteinstellungen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStarteinstellungen.Click
        If (StartServer1Adr <> "") And (StartServer1Port > 0) Then
            cmbServer1.Text = StartServer1Adr & ":" & StartServer1Port.ToString
        Else
            cmbServer1.Text = ""
        End If
        If (StartServer2Adr <> "") And (StartServer2Port > 0) Then
            cmbServer2.Text = StartServer2Adr & ":" & StartServer2Port.ToString
        Else
            cmbServer2.Text = ""
        End If
        txtPasswort.Text = StartPasswort
        txtUserName.Text = StartUserName
        txtKennung.Text = EigeneKennungStart
        txtServerKey.Text = StartServerKey
    End Sub

    ''' <summary>
    ''' Clicking the label toggles masking of the key field, and a second click masks it again.
    ''' </summary>
    Private Sub lblServerKey_Click(sender As Object, e As EventArgs) Handles lblServerKey.Click
        txtServerKey.UseSystemPasswordChar = Not txtServerKey.UseSystemPasswordChar
    End Sub

    Private Sub lblEdServerKey_Click(sender As Object, e As EventArgs) Handles lblEdServerKey.Click
        txtEdServerKey.UseSystemPasswordChar = Not txtEdServerKey.UseSystemPasswordChar
    End Sub
End Class
