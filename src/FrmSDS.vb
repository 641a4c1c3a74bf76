''' <summary>
''' Lets the user compose an SDS text and send it to one radio identity (ISSI) of a vehicle from
''' FMScoll, by handing a delimited ":TC:" command to Form1.SendeAAF. UpdateISSI fills the recipient
''' list, and choosing a vehicle loads up to three ISSIs into radio buttons whose Tag holds the
''' number. The checked button copies that number into lblISSI, which is the target actually sent.
''' UpdateControls decides whether btnSenden is enabled, and Timer1 re-runs it after a send. The
''' option checkboxes clear each other and set MaxTextLen, while the two NBX buttons prefill the
''' text with "$GPSN" or "$MSG" commands built from EinsatzAkt or from preset NBXRoute/NBXText.
''' </summary>
Public Class FrmSDS
    Public Delegate Sub delUpdateISSI()

    Dim LetzterText As String = ""
    Dim LetzteISSI As String = ""
    ''' <summary>
    ''' UpdateControls compares against these values; starting one day back means the 5-second send
    ''' lock has already expired when the form opens.
    ''' </summary>
    Dim LetzteZeit As Date = Now.AddDays(-1)
    ''' <summary>
    ''' Compared with each vehicle's FMS in UpdateISSI so the matching vehicle is preselected in the
    ''' recipient box.
    ''' </summary>
    Public ZielKennung As String = ""
    Public MaxTextLen As Integer = 140
    Public NBXText As String = ""
    Public NBXRoute As String = ""


    Private Sub FrmSDS_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' The NBX buttons are shown only when the global TETRAcontrolNBX flag is set.
    ''' </summary>
    Private Sub FrmSDS_Load(sender As Object, e As EventArgs) Handles Me.Load
        UpdateISSI()
        UpdateControls()
        If TETRAcontrolNBX Then
            btnNBXRoute.Visible = True
            btnNBXText.Visible = True
        Else
            btnNBXRoute.Visible = False
            btnNBXText.Visible = False
        End If
    End Sub

    Public Sub UpdateISSI()
        ' May be called from a non-UI thread, so it re-invokes itself through the delegate on the
        ' form's thread before touching controls.
        If Me.InvokeRequired Then
            Dim d As New delUpdateISSI(AddressOf UpdateISSI)
            Me.Invoke(d)
        Else
            ' TC is a bit set of features. A feature's checkbox is also unchecked when hidden, so
            ' a hidden option can never change SDStyp in btnSenden_Click.
            If (TC And TCfeature.HomeDisplay) = TCfeature.HomeDisplay Then

                chkHomeDisplay.Visible = True
            Else
                chkHomeDisplay.Visible = False
                chkHomeDisplay.Checked = False
            End If
            If (TC And TCfeature.CallOut) = TCfeature.CallOut Then
                chkCallout.Visible = True
            Else
                chkCallout.Visible = False
                chkCallout.Checked = False
            End If
            cmbSDSEmpf.Items.Clear()
            For Each fzg As FahrzeugClass In FMScoll
                ' Only vehicles whose ISSI1 is exactly 7 characters are offered as recipients.
                If fzg.ISSI1.Length = 7 Then
                    cmbSDSEmpf.Items.Add(fzg.Funkrufname)
                    If ZielKennung = fzg.FMS Then cmbSDSEmpf.Text = fzg.Funkrufname
                End If
            Next
        End If
    End Sub

    Private Sub cmbSDSEmpf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSDSEmpf.SelectedIndexChanged
        For Each fzg As FahrzeugClass In FMScoll
            ' Vehicles are matched by display name; if several share a name, the last match
            ' decides the radio buttons.
            If fzg.Funkrufname = cmbSDSEmpf.Text Then
                If fzg.ISSI1 <> "" Then
                    rbnISSI1.Text = fzg.ISSI1name
                    rbnISSI1.Tag = fzg.ISSI1
                    rbnISSI1.Enabled = True
                    ' Set directly because setting rbnISSI1.Checked raises no CheckedChanged when
                    ' it is already checked, which would leave lblISSI stale.
                    lblISSI.Text = fzg.ISSI1
                    rbnISSI1.Checked = True
                Else
                    rbnISSI1.Tag = ""
                    rbnISSI1.Text = "Nicht verfügbar"
                    rbnISSI1.Enabled = False
                End If
                If fzg.ISSI2 <> "" Then
                    rbnISSI2.Text = fzg.ISSI2name
                    rbnISSI2.Tag = fzg.ISSI2
                    rbnISSI2.Enabled = True
                Else
                    rbnISSI2.Tag = ""
                    rbnISSI2.Text = "Nicht verfügbar"
                    rbnISSI2.Enabled = False
                End If
                If fzg.ISSI3 <> "" Then
                    rbnISSI3.Text = fzg.ISSI3name
                    rbnISSI3.Tag = fzg.ISSI3
                    rbnISSI3.Enabled = True
                Else
                    rbnISSI3.Tag = ""
                    rbnISSI3.Text = "Nicht verfügbar"
                    rbnISSI3.Enabled = False
                End If
            End If
        Next

        UpdateControls()
    End Sub

    Private Sub rbnISSI1_CheckedChanged(sender As Object, e As EventArgs) Handles rbnISSI1.CheckedChanged
        If rbnISSI1.Checked Then
            ' Tag is Nothing until a vehicle has been chosen; unavailable slots hold "" but are
            ' disabled, so they cannot be checked here.
            If Not IsNothing(rbnISSI1.Tag) Then
                Dim tmpISSI As String = rbnISSI1.Tag.ToString
                lblISSI.Text = tmpISSI
                UpdateControls()
            End If
        End If
    End Sub

    Private Sub rbnISSI2_CheckedChanged(sender As Object, e As EventArgs) Handles rbnISSI2.CheckedChanged
        If rbnISSI2.Checked Then
            If Not IsNothing(rbnISSI2.Tag) Then
                Dim tmpISSI As String = rbnISSI2.Tag.ToString
                lblISSI.Text = tmpISSI
                UpdateControls()
            End If
        End If
    End Sub

    Private Sub rbnISSI3_CheckedChanged(sender As Object, e As EventArgs) Handles rbnISSI3.CheckedChanged
        If rbnISSI3.Checked Then
            If Not IsNothing(rbnISSI3.Tag) Then
                Dim tmpISSI As String = rbnISSI3.Tag.ToString
                lblISSI.Text = tmpISSI
                UpdateControls()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when sending must be blocked: empty text, the same ISSI and text as
    ''' LetzteISSI/LetzterText, or fewer than 5 seconds since LetzteZeit.
    ''' </summary>
    Public Function UpdateControls() As Boolean
        UpdateControls = False
        If txtSDStext.TextLength = 0 Then UpdateControls = True
        If lblISSI.Text = LetzteISSI And txtSDStext.Text = LetzterText Then UpdateControls = True
        If Now.Subtract(LetzteZeit).TotalSeconds < 5 Then UpdateControls = True
        ' Shows the remaining characters, e.g. MaxLength 108 with 30 typed gives "SDS Text (78)".
        grpMeldung.Text = "SDS Text (" & (txtSDStext.MaxLength - txtSDStext.TextLength).ToString & ")"
        If UpdateControls Then
            btnSenden.Enabled = False
        Else
            ' Restores the caption that btnSenden_Click replaced with "Sende...".
            btnSenden.Text = "SDS Senden"
            btnSenden.Enabled = True
        End If
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Keeps ticking while sending is blocked and stops itself as soon as UpdateControls has
        ' re-enabled the button.
        If UpdateControls() Then
            Timer1.Enabled = True
        Else
            Timer1.Enabled = False
        End If
    End Sub

    Private Sub txtSDStext_TextChanged(sender As Object, e As EventArgs) Handles txtSDStext.TextChanged
        UpdateControls()
    End Sub

    Private Sub btnSenden_Click(sender As Object, e As EventArgs) Handles btnSenden.Click
        Dim SDSsend As Boolean = False
        ' Needs some text and a target number longer than 5 characters; otherwise only the error
        ' box below appears.
        If txtSDStext.TextLength > 0 And lblISSI.Text.Length > 5 Then
            Dim TCgeraet As String = "0"
            Dim Flash As String = "3"
            For Each TCGer As TETRAgeraetClass In TCdev
                ' Picks the Idx of the first device in mode 0; "0" means no such device was found.
                If TCGer.Mode = 0 And TCgeraet = "0" Then TCgeraet = TCGer.Idx.ToString
            Next
            If TCgeraet <> "0" Then SDSsend = True
            btnSenden.Text = "Sende..."
            btnSenden.Enabled = False
            ' Later checks override earlier ones, so precedence is Callout, HomeDisplay,
            ' Verkettet, Flash, then default 130. With Flash and Callout both checked the type is
            ' 195 and Flash becomes "2".
            Dim SDStyp As String = "130"
            If chkFlash.Checked Then SDStyp = "137"
            If chkVerkettet.Checked Then SDStyp = "138"
            If chkHomeDisplay.Checked Then SDStyp = "220"
            If chkCallout.Checked Then
                SDStyp = "195"
                If chkFlash.Checked Then
                    Flash = "2"
                End If

            End If
            ' Field order: command, device, ISSI, SDS type, two zero fields, text, flash value.
            Form1.SendeAAF(":TC:" & Delimiter & "SDS" & Delimiter & TCgeraet & Delimiter & lblISSI.Text & Delimiter & SDStyp & Delimiter & "0" & Delimiter & "0" & Delimiter & txtSDStext.Text & Delimiter & Flash)
            Timer1.Enabled = True
        End If
        If SDSsend = False Then MessageBox.Show("SDS kann nicht gesendet werden (kein Gerät verfügbar).", "TETRAcontrol", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub chkHomeDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles chkHomeDisplay.CheckedChanged
        If chkHomeDisplay.Checked = True Then
            ' Home display limits the text to 24 characters. Unchecking the other boxes runs their
            ' own handlers, which may change MaxTextLen again.
            MaxTextLen = 24
            chkCallout.Checked = False
            chkFlash.Checked = False
            chkVerkettet.Checked = False
        Else
            MaxTextLen = 108
        End If
        ' Cut before MaxLength is set, because MaxLength only limits typing, not text already in
        ' the box.
        If txtSDStext.Text.Length > MaxTextLen Then
            txtSDStext.Text = txtSDStext.Text.Substring(0, MaxTextLen)
        End If
        txtSDStext.MaxLength = MaxTextLen
        UpdateControls()
    End Sub

    Private Sub chkCallout_CheckedChanged(sender As Object, e As EventArgs) Handles chkCallout.CheckedChanged
        If chkCallout.Checked = True Then
            chkHomeDisplay.Checked = False
            chkVerkettet.Checked = False
            ' With Callout the Flash option selects the urgent value "2" in btnSenden_Click, hence
            ' the new label.
            chkFlash.Text = "Dringend"
        Else
            chkFlash.Text = "Flash SDS"
        End If
    End Sub

    Private Sub chkFlash_CheckedChanged(sender As Object, e As EventArgs) Handles chkFlash.CheckedChanged
        If chkFlash.Checked = True Then
            chkHomeDisplay.Checked = False
            chkVerkettet.Checked = False
            ' Unchecking Flash leaves MaxTextLen as it was.
            MaxTextLen = 108
        End If
        If txtSDStext.Text.Length > MaxTextLen Then
            txtSDStext.Text = txtSDStext.Text.Substring(0, MaxTextLen)
        End If
        txtSDStext.MaxLength = MaxTextLen
    End Sub

    Private Sub chkVerkettet_CheckedChanged(sender As Object, e As EventArgs) Handles chkVerkettet.CheckedChanged
        If chkVerkettet.Checked = True Then
            chkHomeDisplay.Checked = False
            chkCallout.Checked = False
            chkFlash.Checked = False
            ' Chained SDS allows up to 600 characters. When unchecked, the limit falls back to 24
            ' or 108 depending on Home display.
            MaxTextLen = 600
        Else
            If chkHomeDisplay.Checked Then
                MaxTextLen = 24
            Else
                MaxTextLen = 108
            End If
        End If
        If txtSDStext.Text.Length > MaxTextLen Then
            txtSDStext.Text = txtSDStext.Text.Substring(0, MaxTextLen)
        End If
        txtSDStext.MaxLength = MaxTextLen
    End Sub

    Private Sub btnNBXRoute_Click(sender As Object, e As EventArgs) Handles btnNBXRoute.Click
        Dim NBXcmd As String = "$GPSN"
        If NBXRoute = "" Then
            'Route generieren
            If EinsatzAkt.ZielN = 0 Then Exit Sub
            ' Degrees are scaled to millionths and padded to 8 digits, e.g. 8.5 becomes
            ' "08500000". "$GPSN" (5) + latitude (8) + "E"/"W" (1) + longitude (8) makes 22
            ' characters.
            NBXcmd &= CInt(EinsatzAkt.ZielN * 1000000).ToString("00000000")
            If EinsatzAkt.ZielE >= 0 Then
                NBXcmd &= "E" & CInt(EinsatzAkt.ZielE * 1000000).ToString("00000000")
            Else
                NBXcmd &= "W" & CInt(Math.Abs(EinsatzAkt.ZielE) * 1000000).ToString("00000000")
            End If
            ' "*" separates the place from the street part.
            If EinsatzAkt.Ort <> "" Then NBXcmd &= EinsatzAkt.Ort.Trim & "*"
            If EinsatzAkt.StrasseNummer <> "" Then NBXcmd &= EinsatzAkt.StrasseNummer.Trim
            If NBXcmd.Length > 140 Then
                NBXcmd = NBXcmd.Substring(0, 140)
            End If
            txtSDStext.Text = NBXcmd
            ' Selects everything after the 22-character coordinate prefix, so the user sees and
            ' can edit the address part.
            If NBXcmd.Length > 22 Then
                txtSDStext.HideSelection = False
                txtSDStext.SelectionStart = 22
                txtSDStext.SelectionLength = txtSDStext.Text.Length - 22
                txtSDStext.Select()
            End If
            ' Unchecking a box that was checked runs its handler, which may cut the new text to
            ' that handler's limit.
            chkCallout.Checked = False
            chkFlash.Checked = False
            chkHomeDisplay.Checked = False
        Else
            'Route kopieren
            txtSDStext.Text = NBXcmd & NBXRoute
            If txtSDStext.Text.Length > 22 Then
                txtSDStext.HideSelection = False
                txtSDStext.SelectionStart = 22
                txtSDStext.SelectionLength = txtSDStext.Text.Length - 22
                txtSDStext.Select()
            End If
            chkCallout.Checked = False
            chkFlash.Checked = False
            chkHomeDisplay.Checked = False
        End If
    End Sub

    Private Sub btnNBXText_Click(sender As Object, e As EventArgs) Handles btnNBXText.Click
        Dim NBXcmd As String = "$MSG"
        If NBXText = "" Then
            ' Keyword, place, street and free text are joined with "<BR>" line breaks. Empty parts
            ' are skipped.
            If EinsatzAkt.StichwortText <> "" Then NBXcmd &= EinsatzAkt.StichwortText.Trim & "<BR>"
            If EinsatzAkt.Ort <> "" Then NBXcmd &= EinsatzAkt.Ort.Trim & "<BR>"
            If EinsatzAkt.StrasseNummer <> "" Then NBXcmd &= EinsatzAkt.StrasseNummer.Trim
            If EinsatzAkt.Text <> "" Then NBXcmd &= "<BR>" & EinsatzAkt.Text.Trim
        Else
            NBXcmd &= NBXText
        End If
        ' Collapses adjacent break pairs left when a middle part is missing, e.g. "A<BR><BR>B"
        ' becomes "A<BR>B".
        NBXcmd = NBXcmd.Trim.Replace("<BR><BR>", "<BR>")
        If NBXcmd.Length > 140 Then
            NBXcmd = NBXcmd.Substring(0, 140)
        End If
        ' Trimmed again because the 140-character cut may end on a space.
        NBXcmd = NBXcmd.Trim()
        txtSDStext.Text = NBXcmd
        ' Selects the message body after the 4-character "$MSG" prefix.
        If NBXcmd.Length > 4 Then
            txtSDStext.Select(4, txtSDStext.Text.Length - 4)
            txtSDStext.HideSelection = False
            txtSDStext.SelectionStart = 4
            txtSDStext.SelectionLength = txtSDStext.Text.Length - 4
            txtSDStext.Select()
        End If
        ' Chained mode is left untouched, so its 600-character limit stays in force if set.
        chkCallout.Checked = False
        chkFlash.Checked = False
        chkHomeDisplay.Checked = False
    End Sub
End Class
