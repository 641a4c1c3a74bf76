' Provides the form for entering messages with time, date, type, section, sender, receiver and
' text, and for passing them on to the active operations and to the main log. Window size,
' position, TopMost and the live-clock checkbox are restored on Load and saved on close, and
' closing only hides the form, so one instance and its entered values are reused. Load restores
' the settings, sets MEisloaded and only then calls ResizeAll, which scales the field fonts to the
' heights of their group boxes. Entering and leaving the receiver box fills the section from the
' unit lists in EDAkt and may reveal btnSDSsenden, whose click prefills FrmSDS. Adding a message
' builds a Delimiter2-joined record for each matching operation in EinsatzColl and can also log it
' through FrmEDoku.MeldungAdd.
Imports System.Globalization
Imports System.Math

Public Class FrmTEL_Meldung
    ''' <summary>
    ''' Stays False until Load has restored the settings, so ResizeAll does nothing before then; it
    ''' is never reset, because the form is hidden rather than closed.
    ''' </summary>
    Private MEisloaded As Boolean = False
    ''' <summary>
    ''' Width and height are stored only in the Normal state, so a maximized or minimized window
    ''' does not overwrite the restored size; state and location are always stored. btnClose hides
    ''' without calling this, so only a close request persists the layout.
    ''' </summary>
    Private Sub SettingsSave()
        My.Settings.FrmEDokuMeldungEditWindow = Me.WindowState
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmEDokuMeldungEditHeight = Me.Height
            My.Settings.FrmEDokuMeldungEditWidth = Me.Width
        End If
        My.Settings.FrmEDokuMeldungEditLastPosition = Me.Location
        My.Settings.FrmEDokuMeldungEditTopMost = Me.TopMost
        My.Settings.FrmEDokuMeldungEditZeitChecked = Me.chkZeitAktuell.Checked
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' A stored X of -1 marks a position that was never saved; the current location is then written
    ''' to the settings but not saved to disk until SettingsSave. Assigning chkZeitAktuell.Checked
    ''' raises CheckedChanged when the value differs, which sets the enabled state of the time and
    ''' date boxes.
    ''' </summary>
    Sub SettingsLoad()
        Me.WindowState = My.Settings.FrmEDokuMeldungEditWindow
        Me.Height = My.Settings.FrmEDokuMeldungEditHeight
        Me.Width = My.Settings.FrmEDokuMeldungEditWidth
        If My.Settings.FrmEDokuMeldungEditLastPosition.X = -1 Then ' Erster Aufruf
            My.Settings.FrmEDokuMeldungEditLastPosition = Me.Location
        Else
            Me.Location = ModGlobals.SetOnScreen(My.Settings.FrmEDokuMeldungEditLastPosition)
        End If
        Me.TopMost = My.Settings.FrmEDokuMeldungEditTopMost
        Me.chkZeitAktuell.Checked = My.Settings.FrmEDokuMeldungEditZeitChecked
    End Sub
    ''' <summary>
    ''' Cancelling the close and hiding keeps the instance alive, so Load, which WinForms raises
    ''' only before the first display, does not run again on later Show calls.
    ''' </summary>
    Private Sub FrmTEL_Meldung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SettingsSave()
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub FrmTEL_Meldung_Load(sender As Object, e As EventArgs) Handles Me.Load
        SettingsLoad()
        ' These are the same formats the Leave handlers normalize to and that btnMeldungAdd_Click
        ' joins into the timestamp "dd.MM.yy HH:mm:ss".
        txtZeit.Text = Now.ToString("HH:mm:ss")
        txtDatum.Text = Now.ToString("dd.MM.yy")
        Me.Refresh()
        ' The flag must be set before ResizeAll below, otherwise the fonts would not be scaled on
        ' first display.
        MEisloaded = True
        MeldungVorgabenLaden()
        ResizeAll()
    End Sub
    ''' <summary>
    ''' Reads Meldungen.txt from the working directory into the message text suggestions, using the
    ''' system default encoding. The list is cleared only when the file exists, so a missing file
    ''' leaves the existing items in place. Lines are dropped if they contain either delimiter (such
    ''' text would add fields to the Delimiter2-joined record built in btnMeldungAdd_Click), start
    ''' with "#", or are two characters or shorter.
    ''' </summary>
    Private Sub MeldungVorgabenLaden()
        Dim sr As System.IO.StreamReader
        Dim tline As String = ""
        Try
            If My.Computer.FileSystem.FileExists("Meldungen.txt") Then
                cmbMeldungText.Items.Clear()
                sr = New System.IO.StreamReader("Meldungen.txt", System.Text.Encoding.Default)
                Do Until sr.EndOfStream
                    tline = sr.ReadLine
                    If Not (tline.Contains(ModGlobals.Delimiter.ToString) _
                            Or tline.Contains(ModGlobals.Delimiter2.ToString)) _
                            AndAlso Not tline.StartsWith("#") AndAlso tline.Length > 2 Then
                        cmbMeldungText.Items.Add(tline)
                    End If
                Loop
                sr.Close()
            End If
        Catch ex As Exception
            ' Any read error only goes to the main form's status output; items added before the
            ' error stay in the list.
            FrmEDoku.StatusInfo("MeldungenLaden: " & Err.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Derives the font size from the available height: for example, a group box 50 px high gives
    ''' 50 - 29 = 21, and 21 / 1.51 is about 13.9 pt. Values of 5 or less, meaning group heights of
    ''' 34 px or less, leave the current font untouched. Family and style are kept.
    ''' </summary>
    Private Sub ResizeCombo(ByVal tSize As Integer, ByRef lCmb As ComboBox)
        If tSize > 5 Then
            Using cmbfont As Font = lCmb.Font ' Schrift auslesen und nutzen für neue Schriftgröße
                lCmb.Font = New Font(cmbfont.FontFamily, CSng(tSize / 1.51), cmbfont.Style)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Same size rule as ResizeCombo, applied to a TextBox.
    ''' </summary>
    Private Sub ResizeText(ByVal tSize As Integer, ByRef lTxt As TextBox)
        If tSize > 5 Then
            Using txtfont As Font = lTxt.Font ' Schrift auslesen und nutzen für neue Schriftgröße
                lTxt.Font = New Font(txtfont.FontFamily, CSng(tSize / 1.51), txtfont.Style)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Each field is sized from its own group box, so its font follows how tall the layout made
    ''' that group.
    ''' </summary>
    Private Sub ResizeAll()
        If MEisloaded Then
            ResizeCombo(grpEinsatz.Height - 29, cmbEinsatz)
            ResizeCombo(grpTyp.Height - 29, cmbMeldungTyp)
            ResizeCombo(grpMeldung.Height - 29, cmbMeldungText)
            ResizeCombo(grpSender.Height - 29, cmbMeldungSender)
            ResizeCombo(grpEmpf.Height - 29, cmbMeldungEmpf)
            ResizeCombo(grpAbschnitt.Height - 29, cmbMeldungAbschnitt)
            ResizeText(grpZeit.Height - 29, txtZeit)
            ResizeText(grpDatum.Height - 29, txtDatum)
        End If
    End Sub
    ''' <summary>
    ''' ResizeEnd fires once when the user finishes resizing, so fonts are recalculated once and not
    ''' on every intermediate size.
    ''' </summary>
    Private Sub FrmEDokuMeldungEdit_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ResizeAll()
    End Sub

    Private Sub FrmEDokuMeldungEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' While checked, the boxes are disabled so that Timer1 can keep overwriting them, and the
    ''' Leave handlers, which test Enabled, skip their normalization.
    ''' </summary>
    Private Sub chkZeitAktuell_CheckedChanged(sender As Object, e As EventArgs) Handles chkZeitAktuell.CheckedChanged
        If chkZeitAktuell.Checked Then
            txtZeit.Enabled = False
            txtDatum.Enabled = False
        Else
            txtZeit.Enabled = True
            txtDatum.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Updates the clock only in live mode; otherwise manually entered values are left as they are.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If chkZeitAktuell.Checked Then
            txtZeit.Text = Now.ToString("HH:mm:ss")
            txtDatum.Text = Now.ToString("dd.MM.yy")
        End If
    End Sub
    ''' <summary>
    ''' Normalizes a typed time with German culture rules: for example, "9:05" becomes "09:05:00".
    ''' An empty box, or text that does not parse, is replaced by the current time without any
    ''' message.
    ''' </summary>
    Private Sub txtZeit_Leave(sender As Object, e As EventArgs) Handles txtZeit.Leave
        If txtZeit.Enabled Then
            If txtZeit.Text = "" Then
                txtZeit.Text = Now.ToString("HH:mm:ss")
            Else
                Try
                    Dim dt As DateTime = DateTime.Parse(txtZeit.Text, New CultureInfo("de-DE"))
                    txtZeit.Text = dt.ToString("HH:mm:ss")
                Catch ex As Exception
                    txtZeit.Text = Now.ToString("HH:mm:ss")
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Normalizes a typed date with German day-before-month order and reformats it to dd.MM.yy, so
    ''' a four-digit year is shortened to two digits. An empty box, or text that does not parse,
    ''' becomes today's date.
    ''' </summary>
    Private Sub txtDatum_Leave(sender As Object, e As EventArgs) Handles txtDatum.Leave
        If txtDatum.Enabled Then
            If txtDatum.Text = "" Then
                txtDatum.Text = Now.ToString("dd.MM.yy")
            Else
                Try
                    Dim dt As DateTime = DateTime.Parse(txtDatum.Text, New CultureInfo("de-DE"))
                    txtDatum.Text = dt.ToString("dd.MM.yy")
                Catch ex As Exception
                    txtDatum.Text = Now.ToString("dd.MM.yy")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only hides, so settings are not saved here, unlike a close through FormClosing.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Does nothing unless there is message text. The four fields are passed through DelimX before
    ''' being joined. The timestamp comes from the date and time boxes, so a manually entered time
    ''' is used when the live clock is off. Distribution happens only when EDAkt.Aktiv &gt; 0 and
    ''' IsTELEinsatz &gt;= 5; otherwise the click just clears the text. Sender, receiver, type and
    ''' section stay filled for the next message.
    ''' </summary>
    Private Sub btnMeldungAdd_Click(sender As Object, e As EventArgs) Handles btnMeldungAdd.Click
        If cmbMeldungText.Text.Trim <> "" Then
            cmbMeldungEmpf.Text = DelimX(cmbMeldungEmpf.Text)
            cmbMeldungSender.Text = DelimX(cmbMeldungSender.Text)
            cmbMeldungText.Text = DelimX(cmbMeldungText.Text)
            cmbMeldungTyp.Text = DelimX(cmbMeldungTyp.Text)
            Dim tstamp As String = Now.ToString("dd.MM.yy") & " " & Now.ToString("HH:mm:ss")
            tstamp = txtDatum.Text.Trim & " " & txtZeit.Text.Trim
            Dim tText As String = ""
            Dim tOrt As String = ""
            ' Meldung dem entsprechenden Einsatz bzw. allen zufügen:
            If EDAkt.Aktiv > 0 AndAlso EDAkt.IsTELEinsatz >= 5 Then
                ' Es ist ein Einsatz dabei, die EinsatzColl durchlaufen:
                For Each CE As EDokuClass In EinsatzColl ' Alle durchlaufen!
                    ' Only operations whose EID is listed in EDAkt.TELeinsaetze are considered.
                    If EDAkt.TELeinsaetze.Contains(CE.EID) Then
                        ' The label rebuilt here must match the one shown in cmbEinsatz exactly,
                        ' "Stichwort: Ort, Strasse Hausnummer (dd.MM. HH:mm)"; with "ALLE" every
                        ' listed operation gets the message. The stored record is timestamp,
                        ' EigeneID, type, section, sender, receiver, text and tText, and
                        ' SendeUpdate receives the same fields without the first two.
                        If cmbEinsatz.Text = "ALLE" Or cmbEinsatz.Text = CE.StichwortText & ": " & CE.Ort & ", " & CE.Strasse & " " & CE.Hausnummer & " (" & CE.ZeitBeginn.ToString("dd.MM. HH:mm") & ")" Then
                            CE.MeldungNeu = tstamp & Delimiter2 & EigeneID & Delimiter2 & cmbMeldungTyp.Text.Trim & Delimiter2 & cmbMeldungAbschnitt.Text.Trim & Delimiter2 & cmbMeldungSender.Text.Trim & Delimiter2 & cmbMeldungEmpf.Text.Trim & Delimiter2 & cmbMeldungText.Text.Trim & Delimiter2 & tText
                            FrmEDoku.SendeUpdate(CE.EID, 51, cmbMeldungTyp.Text.Trim & Delimiter2 & cmbMeldungAbschnitt.Text.Trim & Delimiter2 & cmbMeldungSender.Text.Trim & Delimiter2 & cmbMeldungEmpf.Text.Trim & Delimiter2 & cmbMeldungText.Text.Trim & Delimiter2 & tText, "+", tstamp)
                        End If
                        ' The street prefix is taken only for an exact single-operation match with
                        ' a non-empty street, for example "[Hauptstr. 5] "; with "ALLE" it stays
                        ' empty.
                        If cmbEinsatz.Text = CE.StichwortText & ": " & CE.Ort & ", " & CE.Strasse & " " & CE.Hausnummer & " (" & CE.ZeitBeginn.ToString("dd.MM. HH:mm") & ")" Then
                            If Not CE.Strasse.Trim = "" Then
                                tOrt = "[" & Trim(CE.Strasse.Trim & " " & CE.Hausnummer.Trim) & "] "
                            End If
                        End If
                    End If
                Next
                ' The main log gets the message, prefixed with the street of the matched operation
                ' if there is one, only when the checkbox is set or the TEL-Einsatz entry is
                ' selected; edChangedMeldungen is set to 1 at the same time.
                If chkAnTelEinsatz.Checked Or cmbEinsatz.Text = "TEL-Einsatz" Then
                    ' Auch an ALLE TEL-Einsätze mitsenden
                    FrmEDoku.MeldungAdd(txtDatum.Text.Trim & " " & txtZeit.Text.Trim, cmbMeldungTyp.Text.Trim, cmbMeldungSender.Text.Trim, cmbMeldungEmpf.Text.Trim, cmbMeldungAbschnitt.Text.Trim, tOrt & cmbMeldungText.Text.Trim)
                    edChangedMeldungen = 1
                End If
            End If
            cmbMeldungText.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills the section from the entries in EDAkt.Einheiten, which are Delimiter2-joined with the
    ''' unit name in field 0 and the section text in field 2. The sender's section is written
    ''' directly. If it starts with "0:" and the receiver has a section not starting with "0:", the
    ''' receiver's section wins. An empty receiver result never clears the box.
    ''' </summary>
    Private Sub cmbMeldungSender_Leave(sender As Object, e As EventArgs) Handles cmbMeldungSender.Leave
        If cmbMeldungSender.Text <> TempMeldText Then
            Dim tSen As String = ""
            Dim tDat As String = ""
            For Mel = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(Mel) IsNot Nothing Then
                    If EDAkt.Einheiten(Mel).Contains(Delimiter2) Then
                        If GetElem(EDAkt.Einheiten(Mel), 0, Delimiter2) = cmbMeldungEmpf.Text.Trim Then
                            tDat = GetElem(EDAkt.Einheiten(Mel), 2, Delimiter2)
                        End If
                        If GetElem(EDAkt.Einheiten(Mel), 0, Delimiter2) = cmbMeldungSender.Text.Trim Then
                            tSen = GetElem(EDAkt.Einheiten(Mel), 2, Delimiter2)
                            cmbMeldungAbschnitt.Text = GetElem(EDAkt.Einheiten(Mel), 2, Delimiter2)
                        End If
                    End If
                End If
            Next
            If tSen.StartsWith("0:") And tDat.StartsWith("0:") = False And tDat <> "" Then
                cmbMeldungAbschnitt.Text = tDat
            End If
            ' Prüfung nötig, ob Meldung für ANDEREN, UNTERGEORDNETEN einsatzabschnitt:
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungEmpf.Text.StartsWith("AL-") Then
                If cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If cmbMeldungEmpf.Text = "AL-" & GetElem((EDAkt.Abschnitte(4)), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungSender.Text.StartsWith("AL-") Then
                If cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If cmbMeldungSender.Text = "AL-" & GetElem((EDAkt.Abschnitte(4)), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Receiver text captured on Enter, so that the Leave handlers recompute the section only after
    ''' the text has actually changed.
    ''' </summary>
    Private TempMeldText As String = ""
    Private Sub cmbMeldungEmpf_Enter(sender As Object, e As EventArgs) Handles cmbMeldungEmpf.Enter
        TempMeldText = cmbMeldungEmpf.Text
    End Sub
    ''' <summary>
    ''' Mirror of the sender logic: the receiver's section is written directly, and the sender's
    ''' section replaces it when the receiver's starts with "0:" and the sender's is non-empty and
    ''' does not. Then the same AL- rule is applied, receiver first.
    ''' </summary>
    Private Sub cmbMeldungEmpf_Leave(sender As Object, e As EventArgs) Handles cmbMeldungEmpf.Leave
        If cmbMeldungEmpf.Text <> TempMeldText Then
            Dim tSen As String = ""
            Dim tDat As String = ""
            For Mel = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(Mel) IsNot Nothing Then
                    If EDAkt.Einheiten(Mel).Contains(Delimiter2) Then
                        If GetElem(EDAkt.Einheiten(Mel), 0, Delimiter2) = cmbMeldungEmpf.Text.Trim Then
                            tDat = GetElem(EDAkt.Einheiten(Mel), 2, Delimiter2)
                            cmbMeldungAbschnitt.Text = GetElem(EDAkt.Einheiten(Mel), 2, Delimiter2)
                        End If
                        If GetElem(EDAkt.Einheiten(Mel), 0, Delimiter2) = cmbMeldungSender.Text.Trim Then
                            tSen = GetElem(EDAkt.Einheiten(Mel), 2, Delimiter2)
                        End If
                    End If
                End If
            Next
            If tDat.StartsWith("0:") And tSen.StartsWith("0:") = False And tSen <> "" Then
                cmbMeldungAbschnitt.Text = tSen
            End If
            ' Prüfung nötig, ob Meldung für ANDEREN, UNTERGEORDNETEN einsatzabschnitt:
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungEmpf.Text.StartsWith("AL-") Then
                If cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If cmbMeldungEmpf.Text = "AL-" & GetElem((EDAkt.Abschnitte(4)), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungSender.Text.StartsWith("AL-") Then
                If cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If cmbMeldungSender.Text = "AL-" & GetElem((EDAkt.Abschnitte(4)), 0, Delimiter2) Then
                    cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If
            ' Runs only when the TMO bit is set in tc. The button appears if a vehicle in FMScoll
            ' has this receiver as Funkrufname and at least one ISSI longer than 3 characters; Tag
            ' keeps that vehicle's FMS value for btnSDSsenden_Click, with the last match winning.
            ' Visibility is left unchanged when the bit is not set.
            If (tc And TCfeature.TMO) = TCfeature.TMO Then
                Dim hasISSI As Boolean = False
                For Each lFZ As FahrzeugClass In FMScoll
                    If lFZ.Funkrufname = cmbMeldungEmpf.Text Then
                        If (lFZ.ISSI1.Length > 3) Or lFZ.ISSI2.Length > 3 Or lFZ.ISSI3.Length > 3 Then
                            hasISSI = True
                            btnSDSsenden.Tag = lFZ.FMS
                        End If
                    End If
                Next
                btnSDSsenden.Visible = hasISSI
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter logs straight to the main form: it passes only the time (no date), adds no
    ''' street prefix and sends no updates to operations. The main list is refreshed here only when
    ''' the live clock is off.
    ''' </summary>
    Private Sub cmbMeldungText_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbMeldungText.KeyDown
        ' Enter!
        If e.KeyValue = 13 And cmbMeldungText.Text.Trim <> "" Then
            FrmEDoku.MeldungAdd(txtZeit.Text.Trim, cmbMeldungTyp.Text.Trim, cmbMeldungSender.Text.Trim, cmbMeldungEmpf.Text.Trim, cmbMeldungAbschnitt.Text.Trim, cmbMeldungText.Text.Trim)
            If Not chkZeitAktuell.Checked Then
                FrmEDoku.MeldungenRefresh()
            End If
            edChangedMeldungen = 1
            cmbMeldungText.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The add button is enabled only while an operation is selected. In TEL mode the sender and
    ''' receiver lists are rebuilt: presets first, in their stored order, then unit names sorted and
    ''' deduplicated.
    ''' </summary>
    Private Sub cmbEinsatz_TextChanged(sender As Object, e As EventArgs) Handles cmbEinsatz.TextChanged
        Dim lEIN As String()
        If cmbEinsatz.Text.Trim = "" Then
            btnMeldungAdd.Enabled = False
        Else
            btnMeldungAdd.Enabled = True
        End If
        If EDAkt.Aktiv > 0 AndAlso EDAkt.IsTELEinsatz >= 5 Then
            cmbMeldungSender.Items.Clear()
            cmbMeldungEmpf.Items.Clear()

            ' A preset value without any ";" adds nothing, because it is split only when it
            ' contains at least one separator.
            If edVorgabenSenderEmpf.Contains(";") Then
                Dim VorSE() As String = Split(edVorgabenSenderEmpf, ";")
                For VS = LBound(VorSE) To UBound(VorSE)
                    cmbMeldungEmpf.Items.Add(VorSE(VS))
                    cmbMeldungSender.Items.Add(VorSE(VS))
                Next
            End If

            Dim tEinheiten As String = ""
            ' TEL mode takes units from EDAkt; otherwise units come from every listed operation
            ' matching the selection by the same label format used in btnMeldungAdd_Click.
            If chkAnTelEinsatz.Checked Or cmbEinsatz.Text = "TEL-Einsatz" Then ' nur TEL-Einsatz-Einheiten
                For Mel = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                    If Not EDAkt.Einheiten(Mel) Is Nothing AndAlso Not EDAkt.Einheiten(Mel).Trim = "" Then
                        tEinheiten = tEinheiten & GetElem(EDAkt.Einheiten(Mel), 0, Delimiter2) & Delimiter2
                    End If
                Next
            Else
                For Each EDC As EDokuClass In EinsatzColl
                    If EDAkt.TELeinsaetze.Contains(EDC.EID) Then
                        If cmbEinsatz.Text = "ALLE" Or cmbEinsatz.Text = EDC.StichwortText & ": " & EDC.Ort & ", " & EDC.Strasse & " " & EDC.Hausnummer & " (" & EDC.ZeitBeginn.ToString("dd.MM. HH:mm") & ")" Then
                            For Mel = LBound(EDC.Einheiten) To UBound(EDC.Einheiten)
                                If Not EDC.Einheiten(Mel) Is Nothing AndAlso Not EDC.Einheiten(Mel).Trim = "" Then
                                    tEinheiten = tEinheiten & GetElem(EDC.Einheiten(Mel), 0, Delimiter2) & Delimiter2
                                End If
                            Next
                        End If
                    End If
                Next
            End If
            ' Each name is followed by Delimiter2, so the split leaves an empty last element; the
            ' Trim test below skips it. Checking the receiver list also keeps units from repeating
            ' a preset.
            lEIN = Split(tEinheiten, Delimiter2)
            Array.Sort(lEIN)
            For Einh = LBound(lEIN) To UBound(lEIN)
                If Not lEIN(Einh) Is Nothing AndAlso Not lEIN(Einh).Trim = "" Then
                    If Not cmbMeldungEmpf.Items.Contains(lEIN(Einh)) Then
                        cmbMeldungEmpf.Items.Add(lEIN(Einh))
                        cmbMeldungSender.Items.Add(lEIN(Einh))
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same ISSI check as in cmbMeldungEmpf_Leave, so picking a receiver from the list updates the
    ''' button without leaving the box.
    ''' </summary>
    Private Sub cmbMeldungEmpf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMeldungEmpf.SelectedIndexChanged
        If (tc And TCfeature.TMO) = TCfeature.TMO Then
            Dim hasISSI As Boolean = False
            For Each lFZ As FahrzeugClass In FMScoll
                If lFZ.Funkrufname = cmbMeldungEmpf.Text Then
                    If (lFZ.ISSI1.Length > 3) Or lFZ.ISSI2.Length > 3 Or lFZ.ISSI3.Length > 3 Then
                        hasISSI = True
                        btnSDSsenden.Tag = lFZ.FMS
                    End If
                End If
            Next
            btnSDSsenden.Visible = hasISSI
        End If
    End Sub
    ' Neue Statusmeldung senden:
    Private Sub btnSDSsenden_Click(sender As Object, e As EventArgs) Handles btnSDSsenden.Click
        ' Relies on Tag having been set by the ISSI check that made the button visible. The SDS
        ' text is "Typ: text", or just the text if there is no type, cut to the target box's
        ' MaxLength, with the caret placed at its end.
        FrmSDS.ZielKennung = btnSDSsenden.Tag.ToString
        FrmSDS.UpdateISSI()
        FrmSDS.Show()
        Dim tText As String = ""
        If Not cmbMeldungTyp.Text.Trim = "" Then
            tText = cmbMeldungTyp.Text & ": "
        End If
        tText = tText & cmbMeldungText.Text.Trim
        If tText.Length > FrmSDS.txtSDStext.MaxLength Then tText = tText.Substring(0, FrmSDS.txtSDStext.MaxLength)
        FrmSDS.txtSDStext.Text = tText
        FrmSDS.BringToFront()
        FrmSDS.txtSDStext.Focus()
        FrmSDS.txtSDStext.SelectionStart = FrmSDS.txtSDStext.Text.Length
        FrmSDS.txtSDStext.SelectionLength = 0
        ' Me.Tag has to hold the key of an operation in EinsatzColl; otherwise no NBX text or
        ' route is passed to FrmSDS.
        If EinsatzColl.Contains(Me.Tag.ToString) Then
            Dim lED As EDokuClass = EinsatzColl.Item(Me.Tag.ToString)
            Dim NBXt As String = ""
            'Wenn UNI-NBX vorhanden ist diese eintragen:
            If Not lED.StichwortText = "" Then NBXt = NBXt & lED.StichwortText.Trim & "<BR>"
            If Not lED.Ort = "" Then NBXt = NBXt & lED.Ort.Trim & "<BR>"
            If Not lED.Strasse = "" Then
                NBXt = NBXt & lED.Strasse.Trim
                If Not lED.Hausnummer = "" Then NBXt = NBXt & " " & lED.Hausnummer.Trim
            End If
            If Not lED.Text = "" Then NBXt = NBXt & "<BR>" & lED.Text.Trim
            FrmSDS.NBXText = NBXt
            Dim tRouteUNI As String = ""
            ' The numeric ZielN converts to True when it is non-zero, so no route is built without
            ' a latitude. Coordinates become integer millionths padded to 8 digits: for example,
            ' 50.123456 and 8.5 give "50123456E08500000", and a negative longitude uses "W" with
            ' the absolute value. "Ort*" and the street follow, and the result is cut to 140
            ' characters.
            If lED.ZielN Then
                tRouteUNI = tRouteUNI & CInt(lED.ZielN * 1000000).ToString("00000000")
                If lED.ZielE >= 0 Then
                    tRouteUNI = tRouteUNI & "E" & CInt(lED.ZielE * 1000000).ToString("00000000")
                Else
                    tRouteUNI = tRouteUNI & "W" & CInt(Abs(lED.ZielE) * 1000000).ToString("00000000")
                End If
                If Not lED.Ort = "" Then tRouteUNI = tRouteUNI & lED.Ort.Trim & "*"
                If Not lED.Strasse = "" Then
                    tRouteUNI = tRouteUNI & lED.Strasse.Trim
                    If Not lED.Hausnummer = "" Then tRouteUNI = tRouteUNI & " " & lED.Hausnummer.Trim
                End If
                If tRouteUNI.Length > 140 Then tRouteUNI = tRouteUNI.Substring(0, 140)
                FrmSDS.NBXRoute = tRouteUNI
            End If
        End If
    End Sub
End Class
