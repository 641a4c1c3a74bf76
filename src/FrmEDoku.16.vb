' Handles the menu, button, timer and list events of the main documentation form: it opens and
' raises the secondary windows, prefills the message editor from this form's fields and watches
' task due times. Many handlers read the shared EDAkt record and its Aktiv, EID and address
' fields, and the timer walks the shared AuftrColl collection. The due-time timer and
' mnuTermineUeberwachen work as a pair: the menu check enables the timer, and an unchecked menu
' makes the next tick switch the timer off. The message list handlers treat subitem 5 as the
' message text for tooltip, clipboard and speech output.
Imports MITARO.ModGlobals
Imports MITARO.ModGet
Imports MITARO.ModMySQL
Imports MITARO.ModComm

Imports MITARO.Module1
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Math
Imports WMPLib


Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    Delegate Sub StatusInfoDelegate(ByVal T As String)
    Delegate Sub StatusClientDelegate(ByVal T As String, ByVal Colr As Color)
    Delegate Sub IconsUpdateDelegate(ByVal S As String, ByVal SendUpdate As  Boolean, ByVal Action As  String)
    Delegate Sub SetzeListenDelegate()
    Delegate Sub MeldungenRefreshDelegate()
    Delegate Sub ProcDataDelegate(ByVal T As String)
    Delegate Sub delClientConnected(ByVal IP As String, ByVal Port As Integer)
    Delegate Sub delClientConnected2(ByVal IP As String, ByVal Port As Integer)
    Delegate Sub delRecData(ByVal Data As String)


    Private Sub mnuSchliessen_Click(sender As Object, e As EventArgs) Handles mnuSchliessen.Click
        Me.Close()
    End Sub

    Private Sub mnuBerechtigungen_Click(sender As Object, e As EventArgs) Handles mnuBerechtigungen.Click
        ' SendeUpdate receives the Gruppen list type only when the permissions dialog closes with
        ' OK; a cancelled dialog sends nothing.
        If FrmEDokuGruppen.ShowDialog() = DialogResult.OK Then
            SendeUpdate(MitaroListTyp.Gruppen)
        End If
    End Sub

    Private Sub btnMeldungEdit_Click(sender As Object, e As EventArgs) Handles btnMeldungEdit.Click
        ' Show comes first so the editor's controls exist before they are filled. The editor then
        ' gets the current type, section, sender, recipient and text plus the present time and
        ' date, for example 14:05:09 in HH:mm:ss.
        FrmEDokuMeldungEdit.Show()
        FrmEDokuMeldungEdit.cmbMeldungTyp.Text = Me.cmbMeldungTyp.Text
        FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Text = Me.cmbMeldungAbschnitt.Text
        FrmEDokuMeldungEdit.cmbMeldungSender.Text = Me.cmbMeldungSender.Text
        FrmEDokuMeldungEdit.cmbMeldungEmpf.Text = Me.cmbMeldungEmpf.Text
        ' The editor's text box receives the text of this form's cmbMeldungText combo, not a text
        ' box.
        FrmEDokuMeldungEdit.txtMeldungText.Text = Me.cmbMeldungText.Text
        FrmEDokuMeldungEdit.txtZeit.Text = Now.ToString("HH:mm:ss")
        FrmEDokuMeldungEdit.txtDatum.Text = Now.ToString("dd.MM.yy")
        FrmEDokuMeldungEdit.BringToFront()
    End Sub

    Private Sub mnuZeitenBeiEinheiten_CheckedChanged(sender As Object, e As EventArgs) Handles mnuZeitenBeiEinheiten.CheckedChanged
        If mnuZeitenBeiEinheiten.Checked = True Then
            ' Row 1 of the units table is 70 pixels high when the menu is checked and collapsed to
            ' 0 height otherwise. The choice is stored in the ZeitenBeiEinheiten setting.
            FrmEDokuEinheiten.tlpEinheiten.RowStyles(1).Height = 70
        Else
            FrmEDokuEinheiten.tlpEinheiten.RowStyles(1).Height = 0
        End If
        My.Settings.ZeitenBeiEinheiten = mnuZeitenBeiEinheiten.Checked
    End Sub

    Private Sub mnuFenEinsaetze_Click(sender As Object, e As EventArgs) Handles mnuFenEinsaetze.Click
        Call FrmEDokuEListe.Show()
        Call FrmEDokuEListe.BringToFront()
        FrmEDokuEListe.Opacity = 100
    End Sub

    Private Sub mnuFenAbschnitte_Click(sender As Object, e As EventArgs) Handles mnuFenAbschnitte.Click
        Call FrmEDokuAbschnitte.Show()
        Call FrmEDokuAbschnitte.BringToFront()
    End Sub

    Private Sub mnuFenEinheiten_Click(sender As Object, e As EventArgs) Handles mnuFenEinheiten.Click
        Call FrmEDokuEinheiten.Show()
        Call FrmEDokuEinheiten.BringToFront()
    End Sub

    Private Sub mnuFenLage_Click(sender As Object, e As EventArgs) Handles mnuFenLage.Click
        Call FrmEDokuLage.Show()
        Call FrmEDokuLage.BringToFront()
    End Sub

    Private Sub mnuFenMeldungEdit_Click(sender As Object, e As EventArgs) Handles mnuFenMeldungEdit.Click
        ' Gives the editor the same prefill as btnMeldungEdit_Click, so both entry points open it
        ' with matching content.
        Call FrmEDokuMeldungEdit.Show()
        FrmEDokuMeldungEdit.cmbMeldungTyp.Text = Me.cmbMeldungTyp.Text
        FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Text = Me.cmbMeldungAbschnitt.Text
        FrmEDokuMeldungEdit.cmbMeldungSender.Text = Me.cmbMeldungSender.Text
        FrmEDokuMeldungEdit.cmbMeldungEmpf.Text = Me.cmbMeldungEmpf.Text
        FrmEDokuMeldungEdit.txtMeldungText.Text = Me.cmbMeldungText.Text
        FrmEDokuMeldungEdit.txtZeit.Text = Now.ToString("HH:mm:ss")
        FrmEDokuMeldungEdit.txtDatum.Text = Now.ToString("dd.MM.yy")
        Call FrmEDokuMeldungEdit.BringToFront()
    End Sub

    Private Sub mnuFenPersonal_Click(sender As Object, e As EventArgs) Handles mnuFenPersonal.Click
        Call FrmEDokuPersonal.Show()
        Call FrmEDokuPersonal.BringToFront()
    End Sub

    Private Sub mnuFenPatienten_Click(sender As Object, e As EventArgs) Handles mnuFenPatienten.Click
        Call FrmEDokuPatienten.Show()
        Call FrmEDokuPatienten.BringToFront()
    End Sub

    Private Sub mnuFenMaterial_Click(sender As Object, e As EventArgs) Handles mnuFenMaterial.Click
        Call FrmEDokuMat.Show()
        Call FrmEDokuMat.BringToFront()
    End Sub

    Private Sub mnuFenTelefon_Click(sender As Object, e As EventArgs) Handles mnuFenTelefon.Click
        Call FrmEDokuTelefon.Show()
        Call FrmEDokuTelefon.BringToFront()
        ' The telephone window gets the current EID only while EDAkt.Aktiv is positive; otherwise
        ' its id is set to an empty string.
        If EDAkt.Aktiv > 0 Then MITARO.FrmEDokuTelefon.EinsatzIDTelefon = EDAkt.EID Else MITARO.FrmEDokuTelefon.EinsatzIDTelefon = ""
    End Sub

    Private Sub mnuFenPersEinh_Click(sender As Object, e As EventArgs) Handles mnuFenPersEinh.Click
        Call FrmEDokuPersEinh.Show()
        Call FrmEDokuPersEinh.BringToFront()
    End Sub

    Private Sub mnuFenAufträge_Click(sender As Object, e As EventArgs) Handles mnuFenAufträge.Click
        Call FrmEDokuAuftraege.Show()
        Call FrmEDokuAuftraege.BringToFront()
    End Sub

    Private Sub mnuFenNachrichten_Click(sender As Object, e As EventArgs) Handles mnuFenNachrichten.Click

    End Sub

    Private Sub BtnShowTelefon_Click(sender As Object, e As EventArgs) Handles BtnShowTelefon.Click
        Call FrmEDokuTelefon.Show()
        ' The four action buttons are disabled and old results cleared before the address is
        ' prefilled, so nothing from an earlier search stays active. Unlike mnuFenTelefon_Click,
        ' this passes EDAkt.EID whatever the value of Aktiv.
        FrmEDokuTelefon.btnClipboard.Enabled = False
        FrmEDokuTelefon.btnEigent.Enabled = False
        FrmEDokuTelefon.btnGesch.Enabled = False
        FrmEDokuTelefon.btnKostentr.Enabled = False
        FrmEDokuTelefon.lstErgebnis.Items.Clear()
        Call FrmEDokuTelefon.BringToFront()
        MITARO.FrmEDokuTelefon.txtOrt.Text = EDAkt.Ort
        MITARO.FrmEDokuTelefon.txtStrasse.Text = EDAkt.Strasse
        MITARO.FrmEDokuTelefon.txtNr.Text = EDAkt.Hausnummer
        MITARO.FrmEDokuTelefon.txtName.Text = ""
        MITARO.FrmEDokuTelefon.txtVorname.Text = ""
        MITARO.FrmEDokuTelefon.EinsatzIDTelefon = EDAkt.EID
    End Sub

    Private Sub TimerTerminCheck_Tick(sender As Object, e As EventArgs) Handles TimerTerminCheck.Tick
        ' The flag is cleared on every tick and set again only if some open task is past its due
        ' time. A task counts when its finish year is before 2009 and its due year after 2009, so
        ' the year 2009 itself matches neither test.
        edAuftraegeTerminFaellig = False
        If mnuTermineUeberwachen.Checked = False Then
            ' The unchecked menu also switches the timer off here, after the flag has already been
            ' cleared.
            TimerTerminCheck.Enabled = False
            Exit Sub
        End If
        If EDAkt.Aktiv = 1 AndAlso AuftrColl.Count > 0 Then
            For Each Auftr As EDokuAuftragClass In AuftrColl
                If Auftr.AuftrZeitBeendet.Year < 2009 AndAlso Auftr.AuftrZeitTermin.Year > 2009 Then
                    If Now.Subtract(Auftr.AuftrZeitTermin).TotalSeconds >= 0 Then
                        edAuftraegeTerminFaellig = True
                        ' The alert fires only while the overdue time fits within one timer
                        ' interval in whole seconds. With an interval of 60000 ms the limit is 60
                        ' s: a task due 30 s ago sets the flag and raises the window, while one
                        ' due 90 s ago only sets the flag. Integer division makes 1500 ms a 1 s
                        ' window.
                        If Now.Subtract(Auftr.AuftrZeitTermin).TotalSeconds <= TimerTerminCheck.Interval \ 1000 Then
                            Call FrmEDokuAuftraege.Show()
                            ' Lets the newly shown window handle its pending messages before its
                            ' state and filter are changed.
                            Call My.Application.DoEvents()
                            If FrmEDokuAuftraege.WindowState = FormWindowState.Minimized Then
                                FrmEDokuAuftraege.WindowState = FormWindowState.Normal
                            End If
                            FrmEDokuAuftraege.rbnOffen.Checked = True
                            Call FrmEDokuAuftraege.BringToFront()
                            ' Plays the configured sound file when one is set, otherwise a 1000 Hz
                            ' beep lasting 50 ms.
                            If edTerminSound <> "" Then
                                Call Sound.PlaySound(edTerminSound, 1, &H20000)
                            Else
                                Console.Beep(1000, 50)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub mnuTermineUeberwachen_Click(sender As Object, e As EventArgs) Handles mnuTermineUeberwachen.Click
        ' The timer's Enabled state follows the menu check. On uncheck, the local button colour is
        ' reset, and the QuickButton button's colour, text and layout are reset only when that
        ' window is visible.
        If mnuTermineUeberwachen.Checked Then TimerTerminCheck.Enabled = True Else TimerTerminCheck.Enabled = False
        If mnuTermineUeberwachen.Checked = False Then
                btnAuftraege.BackColor = Color.FromKnownColor(KnownColor.Control)
                If FrmQuickButton.Visible Then
                    FrmQuickButton.btnAufträge.BackColor = Color.FromKnownColor(KnownColor.Control)
                    FrmQuickButton.btnAufträge.Text = ""
                    FrmQuickButton.btnAufträge.TextImageRelation = TextImageRelation.Overlay
                End If
        End If
    End Sub

    Private Sub btnDrucken_MouseHover(sender As Object, e As EventArgs) Handles btnDrucken.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Drucken")
    End Sub


    Private Function GetFzgAbschnitt(ByVal EinheitName As String) As String
        ' Entries of EDAkt.Einheiten are strings split by Delimiter2: field 0 is compared with the
        ' name and field 2 is returned from the first match. Null entries and entries without the
        ' delimiter are skipped. With no match, the result is "0: " followed by field 0 of
        ' Abschnitte(0).
        For i = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Contains(Delimiter2) AndAlso GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = EinheitName Then
                Return GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
            End If
        Next
        Return "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2)
    End Function

    Private Sub mniAnsichtNavigationsleiste_Click(sender As Object, e As EventArgs) Handles mniAnsichtNavigationsleiste.Click
        ' Acts as a toggle. Showing the window also sets TopMost, which keeps it above the other
        ' windows.
        If FrmQuickButton.Visible Then
            FrmQuickButton.Visible = False
        Else
            FrmQuickButton.Visible = True
            FrmQuickButton.BringToFront()
            FrmQuickButton.TopMost = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by the menu item and btnTEL. A minimized window is restored to Normal so BringToFront
    ''' makes it visible.
    ''' </summary>
    Private Sub mnuFenTEL_Click(sender As Object, e As EventArgs) Handles mnuFenTEL.Click, btnTEL.Click
        Call FrmTEL_MDI.Show()
        If FrmTEL_MDI.WindowState = FormWindowState.Minimized Then FrmTEL_MDI.WindowState = FormWindowState.Normal
        Call FrmTEL_MDI.BringToFront()
    End Sub

    ''' <summary>
    ''' The sender's Tag is the value passed to Form1.SetzeEigeneKennung, and items without a Tag
    ''' are ignored. Any exception is swallowed, including the conversion error thrown when the
    ''' sender isn't a ToolStripMenuItem.
    ''' </summary>
    Private Sub mniEigeneID_Click(sender As Object, e As EventArgs)
        Try
            Dim mni As ToolStripMenuItem = sender
            If mni.Tag IsNot Nothing Then
                Form1.SetzeEigeneKennung(mni.Tag.ToString)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnGetWeather_Click(sender As Object, e As EventArgs) Handles btnGetWeather.Click
        ' Acts only while EDAkt.Aktiv is positive. The target coordinates are passed when both are
        ' nonzero; otherwise 0, 0 is passed.
        If EDAkt.Aktiv > 0 Then
            If EDAkt.ZielN <> 0 AndAlso EDAkt.ZielE <> 0 Then
                Form1.GetWetterAsync(EDAkt.ZielN, EDAkt.ZielE, True)
            Else
                Form1.GetWetterAsync(0, 0, True)
            End If
        End If
    End Sub

    Private Sub mnuEinsatzImportieren_Click(sender As Object, e As EventArgs) Handles mnuEinsatzImportieren.Click
        If FrmEDokuEinsImport.ShowDialog() = DialogResult.OK Then
            ' The sign of Ret selects the message: positive means success, 0 means no data found
            ' and negative means an error. The success hint about the Einsätze menu appears only
            ' when the import mode is below 2.
            Dim Ret As Integer = EinsatzImport(My.Settings.ImportFilename, edEinsatzImportModus, edEinsatzImportZeitstempel)
            If Ret > 0 Then
                If edEinsatzImportModus < 2 Then
                    MessageBox.Show("Verwenden sie das 'Einsätze' Menü um zu dem neu angelegten Einsatz zu wechseln.", "Einsatz erfolgreich importiert!", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                End If
            ElseIf Ret = 0 Then
                MessageBox.Show("Keine Daten zum Importieren gefunden.", "Einsatz Import fehlgeschlagen!", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ElseIf Ret < 0 Then
                MessageBox.Show("Es ist ein Fehler aufgetreten.", "Einsatz Import fehlgeschlagen!", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    Private Sub lblClientStatus_Click(sender As Object, e As EventArgs) Handles lblClientStatus.Click
        ' Selects the third tab (index 2) before the modal login dialog opens.
        FrmLogin.tabAnmelden.SelectedIndex = 2
        FrmLogin.ShowDialog()
    End Sub

    Private Sub mnuFenLive_Click(sender As Object, e As EventArgs) Handles mnuFenLive.Click
        Call FrmLive.Show()
        ' A minimized window is first given the saved state. If that saved state is itself
        ' Minimized, the next line forces Normal.
        If FrmLive.WindowState = FormWindowState.Minimized Then FrmLive.WindowState = My.Settings.FrmLiveWindow
        If FrmLive.WindowState = FormWindowState.Minimized Then FrmLive.WindowState = FormWindowState.Normal
        Call FrmLive.BringToFront()
    End Sub

    Private Sub mnuFenSDS_Click(sender As Object, e As EventArgs) Handles mnuFenSDS.Click
        Call FrmSDS.Show()
        If FrmSDS.WindowState = FormWindowState.Minimized Then FrmSDS.WindowState = FormWindowState.Normal
        Call FrmSDS.BringToFront()
    End Sub

    Private Sub btnSEtauschen_Click(sender As Object, e As EventArgs) Handles btnSEtauschen.Click
        ' The temporary copy keeps the sender text while the recipient text overwrites it.
        Dim TMP As String = Me.cmbMeldungSender.Text
        Me.cmbMeldungSender.Text = Me.cmbMeldungEmpf.Text
        Me.cmbMeldungEmpf.Text = TMP
    End Sub


    Private Sub TimerMeldungRefresh_Tick(sender As Object, e As EventArgs) Handles TimerMeldungRefresh.Tick
        ' The timer disables itself before refreshing, so each enabling leads to exactly one
        ' MeldungenRefresh call.
        TimerMeldungRefresh.Enabled = False
        MeldungenRefresh()
    End Sub

    Private Sub lvwMeldungen_MouseHover(sender As Object, e As EventArgs) Handles lvwMeldungen.MouseHover

    End Sub

    Private Sub lvwMeldungen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwMeldungen.SelectedIndexChanged
        ' Acts only on a single selection. StripAmpersands is False so an & in the message text
        ' shows literally instead of being removed.
        If lvwMeldungen.SelectedItems.Count = 1 Then
            ToolTip1.ToolTipTitle = ""
            ToolTip1.StripAmpersands = False
            ToolTip1.SetToolTip(lvwMeldungen, lvwMeldungen.SelectedItems(0).SubItems(5).Text)
            ToolTip1.Show(lvwMeldungen.SelectedItems(0).SubItems(5).Text, Me)
        End If
    End Sub

    Private Sub lvwMeldungen_KeyDown(sender As Object, e As KeyEventArgs) Handles lvwMeldungen.KeyDown
        Try
            ' Ctrl+C without Shift or Alt copies only the message text of the single selected row.
            If e.KeyValue = Keys.C And e.Control = True And e.Shift = False And e.Alt = False Then
                If lvwMeldungen.SelectedItems.Count = 1 Then
                    Clipboard.Clear()
                    Clipboard.SetDataObject(lvwMeldungen.SelectedItems(0).SubItems(5).Text)
                End If
            End If
            ' Ctrl+O beeps and then speaks an SSML text built by MeldungTTS from subitems 1, 3 and
            ' 5. The async flag keeps the UI responsive during speech, and any exception here is
            ' swallowed.
            If e.KeyValue = Keys.O And e.Control = True And e.Shift = False And e.Alt = False Then
                If lvwMeldungen.SelectedItems.Count = 1 Then
                    Console.Beep(800, 100)
                    tts.Speak("<speak version='1.0' xmlns='http://www.w3.org/2001/10/synthesis' xml:lang='de-DE' gender='female'><prosody rate='0.9'>" & MeldungTTS(lvwMeldungen.SelectedItems(0).SubItems(1).Text, lvwMeldungen.SelectedItems(0).SubItems(3).Text, lvwMeldungen.SelectedItems(0).SubItems(5).Text) & "</prosody></speak>", SpeechLib.SpeechVoiceSpeakFlags.SVSFlagsAsync)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mniClipboard_Click(sender As Object, e As EventArgs) Handles mniClipboard.Click
        Try
            Dim CBText As String = ""
            ' Takes every row, not just the selection, and writes its six fields separated by
            ' semicolons, one line per row. A row with fewer than six subitems throws inside the
            ' loop, so the catch is reached before the clipboard is cleared.
            For Each LVI As ListViewItem In lvwMeldungen.Items
                CBText &= LVI.Text & ";" & LVI.SubItems(1).Text & ";" & LVI.SubItems(2).Text & ";" & LVI.SubItems(3).Text & ";" & LVI.SubItems(4).Text & ";" & LVI.SubItems(5).Text & vbNewLine
            Next
            Clipboard.Clear()
            Clipboard.SetDataObject(CBText)
        Catch ex As Exception
        End Try
    End Sub

End Class
