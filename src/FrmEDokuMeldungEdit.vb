' Backs a window for entering one Meldung: time, date, type, sender, recipient, section and free
' text are collected and handed to FrmEDoku.MeldungAdd, either by the add button or by Ctrl+Enter
' in the text box. Window size, position, top-most state and the current-time checkbox are
' restored on Load and written back on FormClosing through My.Settings. While the checkbox is on,
' Timer1 keeps the time and date boxes at the current time; otherwise the Leave handlers normalize
' typed values with German culture parsing. Leaving the sender or recipient box derives a section
' from EDAkt.Einheiten and EDAkt.Abschnitte, and the recipient can reveal btnSDSsenden, which
' prefills FrmSDS with the message. Fonts are scaled to the group box heights once MEisloaded has
' been set near the end of Load.
Imports System.Globalization


Public Class FrmEDokuMeldungEdit

    ''' <summary>
    ''' Stays False until Load has filled the controls, so ResizeAll does nothing before then.
    ''' </summary>
    Dim MEisloaded As Boolean = False
    ''' <summary>
    ''' Recipient text captured when cmbMeldungEmpf gets focus; both Leave handlers compare against
    ''' it to skip the section lookup when nothing changed.
    ''' </summary>
    Dim TempMeldText As String = ""
    ''' <summary>
    ''' Public value passed as the last argument to FrmEDoku.MeldungAdd by the add button; it is
    ''' reset to an empty string after each add and when btnClose hides the form.
    ''' </summary>
    Public MeldAuftrID As String = ""

    ''' <summary>
    ''' Persists the window layout and the current-time checkbox to user settings; it is called from
    ''' FormClosing, so hiding the form through btnClose does not save.
    ''' </summary>
    Private Sub SettingsSave()
        My.Settings.FrmEDokuMeldungEditWindow = Me.WindowState
        If Me.WindowState = vbNormal Then
            My.Settings.FrmEDokuMeldungEditHeight = Me.Height
            My.Settings.FrmEDokuMeldungEditWidth = Me.Width
        End If
        My.Settings.FrmEDokuMeldungEditLastPosition = Me.Location
        My.Settings.FrmEDokuMeldungEditTopMost = Me.TopMost
        My.Settings.FrmEDokuMeldungEditZeitChecked = Me.chkZeitAktuell.Checked
        My.Settings.Save()
    End Sub
    Public Sub SettingsLoad()

        Me.WindowState = My.Settings.FrmEDokuMeldungEditWindow
        Me.Height = My.Settings.FrmEDokuMeldungEditHeight
        Me.Width = My.Settings.FrmEDokuMeldungEditWidth
        ' An X of -1 means no position has been stored yet: the form keeps its current location
        ' and that location becomes the stored one; otherwise the saved point goes through
        ' SetOnScreen before being applied.
        If My.Settings.FrmEDokuMeldungEditLastPosition.X = -1 Then
            My.Settings.FrmEDokuMeldungEditLastPosition = Me.Location
        Else
            Me.Location = SetOnScreen(My.Settings.FrmEDokuMeldungEditLastPosition)
        End If
        Me.TopMost = My.Settings.FrmEDokuMeldungEditTopMost
        ' Setting Checked here raises chkZeitAktuell_CheckedChanged when the value differs, which
        ' enables or disables the time and date boxes to match.
        Me.chkZeitAktuell.Checked = My.Settings.FrmEDokuMeldungEditZeitChecked

    End Sub



    ''' <summary>
    ''' Saves settings on each real close; FormClosing is raised by Close but not by Hide.
    ''' </summary>
    Private Sub FrmEDokuMeldungEdit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SettingsSave()
    End Sub

    Private Sub FrmEDokuMeldungEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SettingsLoad()

        ' Start values use the same formats as the rest of the form: HH:mm:ss and dd.MM.yy.
        txtZeit.Text = Now.ToString("HH:mm:ss")
        txtDatum.Text = Now.ToString("dd.MM.yy")

        Try
            ' The type list is replaced only when the preset string contains at least one
            ' semicolon; a single value without one leaves the existing items untouched. Split
            ' keeps empty pieces, so "A;B;" adds three items, the last one empty. Any exception is
            ' swallowed, leaving whatever items were added so far.
            If edVorgabenMeldungsTyp.Contains(";") Then
                Dim tt() As String
                tt = Split(edVorgabenMeldungsTyp, ";")
                Me.cmbMeldungTyp.Items.Clear()
                For i As Integer = LBound(tt) To UBound(tt)
                    Me.cmbMeldungTyp.Items.Add(tt(i))
                Next
            End If
        Catch ex As Exception

        End Try

        Me.Refresh()
        ' Must be set before ResizeAll below, which returns without doing anything while this flag
        ' is False.
        MEisloaded = True

        ' The pin image reflects the TopMost value restored by SettingsLoad: Pin_rot when on top,
        ' Pin_weiss otherwise, the same mapping btnStayOnTop_Click uses.
        If Me.TopMost Then
            btnStayOnTop.Image = My.Resources.Pin_rot
        Else
            btnStayOnTop.Image = My.Resources.Pin_weiss
        End If

        MeldungVorgabenLaden()
        FrmEDoku.SetzeListen()
        ResizeAll()
    End Sub

    Private Sub MeldungVorgabenLaden()

    End Sub

    ''' <summary>
    ''' Scales a combo box font to tSize / 1.51 points, keeping family and style; sizes of 5 or less
    ''' are ignored. With a group box 50 pixels high, ResizeAll passes 21 and the font becomes about
    ''' 13.9 points. The old font is disposed when the Using block ends, after the control already
    ''' holds the new one.
    ''' </summary>
    Private Sub ResizeCombo(ByVal tSize As Integer, ByRef lCmb As ComboBox)
        'Combos in Meldungsliste anpassen
        If tSize > 5 Then
            Using f As Font = lCmb.Font
                lCmb.Font = New Font(f.FontFamily, CSng(tSize / 1.51), f.Style)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Same scaling as ResizeCombo, applied to a text box.
    ''' </summary>
    Private Sub ResizeText(ByVal tSize As Integer, ByRef lTxt As TextBox)
        If tSize > 5 Then
            Using f As Font = lTxt.Font
                lTxt.Font = New Font(f.FontFamily, CSng(tSize / 1.51), f.Style)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Each input's font follows the height of its surrounding group box minus 29 pixels, so a
    ''' group box must be taller than 34 pixels before its control changes.
    ''' </summary>
    Private Sub ResizeAll()
        If MEisloaded Then
            ResizeCombo(grpTyp.Height - 29, cmbMeldungTyp)
            ResizeCombo(grpSender.Height - 29, cmbMeldungSender)
            ResizeCombo(grpEmpf.Height - 29, cmbMeldungEmpf)
            ResizeCombo(grpAbschnitt.Height - 29, cmbMeldungAbschnitt)

            ResizeText(grpZeit.Height - 29, txtZeit)
            ResizeText(grpDatum.Height - 29, txtDatum)

            ' The message text box takes the font object of cmbMeldungTyp instead of being scaled
            ' itself, so it always matches the type combo.
            txtMeldungText.Font = cmbMeldungTyp.Font
        End If
    End Sub

    ''' <summary>
    ''' Fonts are recalculated only when a resize drag ends, not on every size change; the
    ''' SizeChanged handler below is empty.
    ''' </summary>
    Private Sub FrmEDokuMeldungEdit_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        ResizeAll()
    End Sub
    ''' <summary>
    ''' When checked, the time and date boxes cannot be edited and Timer1 overwrites them; their
    ''' Leave handlers check Enabled and then do nothing.
    ''' </summary>
    Private Sub chkZeitAktuell_CheckedChanged(sender As Object, e As EventArgs) Handles chkZeitAktuell.CheckedChanged
        If Me.chkZeitAktuell.Checked Then
            Me.txtZeit.Enabled = False
            Me.txtDatum.Enabled = False
        Else
            Me.txtZeit.Enabled = True
            Me.txtDatum.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Updates only in current-time mode, so values typed while the checkbox is off are kept.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        If Me.chkZeitAktuell.Checked Then
            Me.txtZeit.Text = Now.ToString("HH:mm:ss")
            Me.txtDatum.Text = Now.ToString("dd.MM.yy")
        End If
    End Sub

    Private Sub FrmEDokuMeldungEdit_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
    End Sub

    ''' <summary>
    ''' Toggles the top-most state and the matching pin image. When the form goes on top, a visible
    ''' FrmQuickButton is also made top-most and brought forward; turning top-most off leaves
    ''' FrmQuickButton as it is.
    ''' </summary>
    Private Sub btnStayOnTop_Click(sender As Object, e As EventArgs) Handles btnStayOnTop.Click
        Me.TopMost = Not (Me.TopMost)
        If Me.TopMost Then
            btnStayOnTop.Image = My.Resources.Pin_rot
        Else
            btnStayOnTop.Image = My.Resources.Pin_weiss
        End If
        If Me.TopMost Then
            If FrmQuickButton.Visible Then
                FrmQuickButton.TopMost = True
                FrmQuickButton.BringToFront()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Normalizes a typed time with German culture rules, so "9:05" becomes "09:05:00". An empty or
    ''' unparsable entry is replaced by the current time. Nothing happens while the box is disabled
    ''' in current-time mode.
    ''' </summary>
    Private Sub txtZeit_Leave(sender As Object, e As EventArgs) Handles txtZeit.Leave
        If Me.txtZeit.Enabled Then
            If Me.txtZeit.Text <> "" Then
                Try
                    Dim zeitTemptxt As DateTime = DateTime.Parse(Me.txtZeit.Text, New CultureInfo("de-DE"))
                    Me.txtZeit.Text = zeitTemptxt.ToString("HH:mm:ss")
                Catch ex As Exception
                    Me.txtZeit.Text = Now.ToString("HH:mm:ss")
                End Try
            Else
                Me.txtZeit.Text = Now.ToString("HH:mm:ss")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Date counterpart of txtZeit_Leave: parses with de-DE rules, rewrites as dd.MM.yy and falls
    ''' back to today's date when the box is empty or the text cannot be parsed.
    ''' </summary>
    Private Sub txtDatum_Leave(sender As Object, e As EventArgs) Handles txtDatum.Leave
        If Me.txtDatum.Enabled Then
            If Me.txtDatum.Text <> "" Then
                Try
                    Dim zeitTemptxt As DateTime = DateTime.Parse(Me.txtDatum.Text, New CultureInfo("de-DE"))
                    Me.txtDatum.Text = zeitTemptxt.ToString("dd.MM.yy")
                Catch ex As Exception
                    Me.txtDatum.Text = Now.ToString("dd.MM.yy")
                End Try
            Else
                Me.txtDatum.Text = Now.ToString("dd.MM.yy")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Hides instead of closing, so the instance and its field contents remain for the next Show;
    ''' MeldAuftrID is cleared so a later entry is not tied to it.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        MeldAuftrID = ""
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Whitespace-only message text adds nothing. Otherwise type, sender, recipient and text are
    ''' passed through DelimX and written back into the controls, so the form shows exactly what is
    ''' submitted.
    ''' </summary>
    Private Sub btnMeldungAdd_Click(sender As Object, e As EventArgs) Handles btnMeldungAdd.Click
        If Me.txtMeldungText.Text.Trim <> "" Then
            Me.cmbMeldungEmpf.Text = DelimX(Me.cmbMeldungEmpf.Text)
            Me.cmbMeldungSender.Text = DelimX(Me.cmbMeldungSender.Text)
            Me.txtMeldungText.Text = DelimX(Me.txtMeldungText.Text)
            Me.cmbMeldungTyp.Text = DelimX(Me.cmbMeldungTyp.Text)
            ' Time and date are normalized here even when their boxes are disabled, with the same
            ' rules and fallbacks as the Leave handlers, so MeldungAdd gets the HH:mm:ss and
            ' dd.MM.yy formats.
            If Me.txtZeit.Text <> "" Then
                Try
                    Dim zeitTemptxt As DateTime = DateTime.Parse(Me.txtZeit.Text, New CultureInfo("de-DE"))
                    Me.txtZeit.Text = zeitTemptxt.ToString("HH:mm:ss")
                Catch ex As Exception
                    Me.txtZeit.Text = Now.ToString("HH:mm:ss")
                End Try
            Else
                Me.txtZeit.Text = Now.ToString("HH:mm:ss")
            End If
            If Me.txtDatum.Text <> "" Then
                Try
                    Dim zeitTemptxt As DateTime = DateTime.Parse(Me.txtDatum.Text, New CultureInfo("de-DE"))
                    Me.txtDatum.Text = zeitTemptxt.ToString("dd.MM.yy")
                Catch ex As Exception
                    Me.txtDatum.Text = Now.ToString("dd.MM.yy")
                End Try
            Else
                Me.txtDatum.Text = Now.ToString("dd.MM.yy")
            End If
            ' The timestamp is date, one space, then time, in the form "dd.MM.yy HH:mm:ss"; the
            ' other fields are trimmed and MeldAuftrID goes last.
            FrmEDoku.MeldungAdd(Me.txtDatum.Text.Trim & " " & Me.txtZeit.Text.Trim, Me.cmbMeldungTyp.Text.Trim, Me.cmbMeldungSender.Text.Trim, Me.cmbMeldungEmpf.Text.Trim, Me.cmbMeldungAbschnitt.Text.Trim, Me.txtMeldungText.Text.Trim, Me.MeldAuftrID)
            ' FrmEDoku.MeldungenRefresh is called only when the current-time checkbox is off.
            If Me.chkZeitAktuell.Checked = False Then
                FrmEDoku.MeldungenRefresh()
            End If
            ' Sets the shared edChangedMeldungen to 1 after each add, as the Ctrl+Enter path does
            ' too.
            edChangedMeldungen = 1

            ' Only the message text and MeldAuftrID are cleared; time, type, sender, recipient and
            ' section stay for the next entry.
            Me.txtMeldungText.Text = ""
            Me.MeldAuftrID = ""
        End If
    End Sub

    ''' <summary>
    ''' Looks up the section when the sender text differs from TempMeldText. Each non-empty
    ''' EDAkt.Einheiten entry containing Delimiter2 is split; field 0 is compared with the trimmed
    ''' recipient and sender, and field 2 is taken as the section. The sender's match is written
    ''' straight into cmbMeldungAbschnitt, and when several entries match, the last one wins.
    ''' </summary>
    Private Sub cmbMeldungSender_Leave(sender As Object, e As EventArgs) Handles cmbMeldungSender.Leave
        If cmbMeldungSender.Text <> TempMeldText Then
            Dim tmpAbschnittD As String
            Dim tmpAbschnittA As String
            tmpAbschnittD = ""
            tmpAbschnittA = ""

            For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(i) IsNot Nothing Then
                    If EDAkt.Einheiten(i).Contains(Delimiter2) AndAlso GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = Me.cmbMeldungEmpf.Text.Trim Then
                        tmpAbschnittA = GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
                    End If
                    If EDAkt.Einheiten(i).Contains(Delimiter2) AndAlso GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = Me.cmbMeldungSender.Text.Trim Then
                        tmpAbschnittD = GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
                        Me.cmbMeldungAbschnitt.Text = GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
                    End If
                End If

            Next
            ' A section starting with "0:" gives way: if the sender's section starts with "0:" and
            ' the recipient has a non-empty section that does not, the recipient's is used.
            ' Example: sender section "0: X" and recipient section "2: Y" give "2: Y".
            If tmpAbschnittD.StartsWith("0:") And Not tmpAbschnittA.StartsWith("0:") And tmpAbschnittA <> "" Then
                Me.cmbMeldungAbschnitt.Text = tmpAbschnittA
            End If
            ' If the section still starts with "0:", a recipient equal to "AL-" plus field 0 of
            ' EDAkt.Abschnitte(1) to (4) sets the section to that index, a colon, a space and the
            ' name. Example: field 0 of Abschnitte(2) is "Nord" and the recipient is "AL-Nord",
            ' giving "2: Nord".
            If Me.cmbMeldungAbschnitt.Text.StartsWith("0:") And Me.cmbMeldungEmpf.Text.StartsWith("AL-") Then
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If
            ' Runs only if the recipient check left the section at a "0:" value, so a recipient
            ' match takes precedence over a sender match.
            If Me.cmbMeldungAbschnitt.Text.StartsWith("0:") And Me.cmbMeldungSender.Text.StartsWith("AL-") Then
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the recipient text on entry for the change check in both Leave handlers.
    ''' </summary>
    Private Sub cmbMeldungEmpf_Enter(sender As Object, e As EventArgs) Handles cmbMeldungEmpf.Enter
        TempMeldText = cmbMeldungEmpf.Text
    End Sub

    ''' <summary>
    ''' Mirror of cmbMeldungSender_Leave with the roles swapped: the recipient's match is written
    ''' into the section directly, and the sender's section is used only when the recipient's starts
    ''' with "0:" and the sender's is non-empty and does not.
    ''' </summary>
    Private Sub cmbMeldungEmpf_Leave(sender As Object, e As EventArgs) Handles cmbMeldungEmpf.Leave
        If cmbMeldungEmpf.Text <> TempMeldText Then
            Dim tmpAbschnittD As String
            Dim tmpAbschnittA As String
            tmpAbschnittD = ""
            tmpAbschnittA = ""

            For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(i) IsNot Nothing Then
                    If EDAkt.Einheiten(i).Contains(Delimiter2) AndAlso GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = Me.cmbMeldungEmpf.Text.Trim Then
                        tmpAbschnittA = GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
                        Me.cmbMeldungAbschnitt.Text = GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
                    End If
                    If EDAkt.Einheiten(i).Contains(Delimiter2) AndAlso GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = Me.cmbMeldungSender.Text.Trim Then
                        tmpAbschnittD = GetElem(EDAkt.Einheiten(i), 2, Delimiter2)
                    End If
                End If

            Next
            If tmpAbschnittA.StartsWith("0:") And Not tmpAbschnittD.StartsWith("0:") And tmpAbschnittD <> "" Then
                Me.cmbMeldungAbschnitt.Text = tmpAbschnittD
            End If
            If Me.cmbMeldungAbschnitt.Text.StartsWith("0:") And Me.cmbMeldungEmpf.Text.StartsWith("AL-") Then
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If Me.cmbMeldungEmpf.Text = "AL-" & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If
            If Me.cmbMeldungAbschnitt.Text.StartsWith("0:") And Me.cmbMeldungSender.Text.StartsWith("AL-") Then
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "1: " & GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                End If
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "2: " & GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                End If
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "3: " & GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                End If
                If Me.cmbMeldungSender.Text = "AL-" & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then
                    Me.cmbMeldungAbschnitt.Text = "4: " & GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
                End If
            End If

            ' When the TMO bit is set in TC, btnSDSsenden is shown only if some FahrzeugClass
            ' entry in FMScoll has the recipient text as Funkrufname and at least one ISSI longer
            ' than 3 characters; the button's Tag receives that entry's FMS value, the last match
            ' winning.
            If (TC And TCfeature.TMO) = TCfeature.TMO Then
                Dim found As Boolean = False
                For Each fahrzeug As FahrzeugClass In FMScoll
                    If fahrzeug.Funkrufname = Me.cmbMeldungEmpf.Text AndAlso (fahrzeug.ISSI1.Length > 3 Or fahrzeug.ISSI2.Length > 3 Or fahrzeug.ISSI3.Length > 3) Then
                        found = True
                        Me.btnSDSsenden.Tag = fahrzeug.FMS
                    End If

                Next
                Me.btnSDSsenden.Visible = found
            End If

        End If

    End Sub

    ''' <summary>
    ''' Ctrl+Enter with non-blank text submits the same fields as the add button, but without
    ''' DelimX, without rewriting time and date and without MeldAuftrID; the text box is cleared
    ''' afterwards.
    ''' </summary>
    Private Sub txtMeldungText_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMeldungText.KeyDown
        If e.KeyValue = Keys.Enter And e.Control = True And Me.txtMeldungText.Text.Trim <> "" Then
            FrmEDoku.MeldungAdd(Me.txtDatum.Text.Trim & " " & Me.txtZeit.Text.Trim, Me.cmbMeldungTyp.Text.Trim, Me.cmbMeldungSender.Text.Trim, Me.cmbMeldungEmpf.Text.Trim, Me.cmbMeldungAbschnitt.Text.Trim, Me.txtMeldungText.Text.Trim)
            If Me.chkZeitAktuell.Checked = False Then
                FrmEDoku.MeldungenRefresh()
            End If
            edChangedMeldungen = 1
            Me.txtMeldungText.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Only the two texts are exchanged; the section is not recomputed, since setting Text raises
    ''' no Leave event.
    ''' </summary>
    Private Sub btnSEtauschen_Click(sender As Object, e As EventArgs) Handles btnSEtauschen.Click
        Dim tempText As String = Me.cmbMeldungSender.Text
        Me.cmbMeldungSender.Text = Me.cmbMeldungEmpf.Text
        Me.cmbMeldungEmpf.Text = tempText
    End Sub

    ''' <summary>
    ''' Repeats the btnSDSsenden visibility check from cmbMeldungEmpf_Leave when an item is picked
    ''' from the list, with any exception swallowed.
    ''' </summary>
    Private Sub cmbMeldungEmpf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMeldungEmpf.SelectedIndexChanged
        Try
            If (TC And TCfeature.TMO) = TCfeature.TMO Then
                Dim found As Boolean = False

                For Each fahrzeug As FahrzeugClass In FMScoll
                    If fahrzeug.Funkrufname = Me.cmbMeldungEmpf.Text AndAlso (fahrzeug.ISSI1.Length > 3 Or fahrzeug.ISSI2.Length > 3 Or fahrzeug.ISSI3.Length > 3) Then
                        found = True
                        Me.btnSDSsenden.Tag = fahrzeug.FMS
                    End If

                Next
                Me.btnSDSsenden.Visible = found
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets FrmSDS.ZielKennung from the button's Tag, which the recipient checks fill in whenever
    ''' they make the button visible, then calls UpdateISSI and shows FrmSDS.
    ''' </summary>
    Private Sub btnSDSsenden_Click(sender As Object, e As EventArgs) Handles btnSDSsenden.Click
        FrmSDS.ZielKennung = Me.btnSDSsenden.Tag.ToString
        FrmSDS.UpdateISSI()
        FrmSDS.Show()
        Dim SDStext As String = ""
        ' The text is the type, a colon and a space, then the trimmed message; with no type only
        ' the message is used.
        If (cmbMeldungTyp.Text.Trim <> "") Then
            SDStext = cmbMeldungTyp.Text & ": "
        End If
        SDStext &= txtMeldungText.Text.Trim


        ' When the text exceeds the current MaxLength, the limit is set to 600 and chkVerkettet is
        ' checked. Anything still beyond the limit is cut, so a 700-character text is sent as its
        ' first 600 characters.
        If SDStext.Length > FrmSDS.txtSDStext.MaxLength Then
            FrmSDS.txtSDStext.MaxLength = 600
            FrmSDS.chkVerkettet.Checked = True
        End If
        If SDStext.Length > FrmSDS.txtSDStext.MaxLength Then
            SDStext = SDStext.Substring(0, FrmSDS.txtSDStext.MaxLength)
        End If

        FrmSDS.txtSDStext.Text = SDStext
        FrmSDS.BringToFront()
        FrmSDS.txtSDStext.Focus()
        ' The caret is put after the last character with nothing selected, ready for further
        ' typing.
        FrmSDS.txtSDStext.SelectionStart = FrmSDS.txtSDStext.Text.Length
        FrmSDS.txtSDStext.SelectionLength = 0

    End Sub
End Class
