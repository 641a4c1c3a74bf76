' Opens the partial incident form's vehicle context menu actions and the mail button, each handing
' incident data to another form. The vehicle the menu was opened for is read from mnuFzg.Tag or
' the clicked item's Tag, and the incident key from Me.Tag, which indexes EinsatzColl. Message and
' SDS actions prefill shared form instances and bring them to the front. Map actions turn off the
' map's target-centering and move the map to the vehicle's coordinates. Status actions write the
' chosen status through SetzeEinhStatus and SetzeEinhStatusEDakt.
Partial Public Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The clicked item's text becomes the message type. The section is taken from element 0 of the
    ''' first section entry. The message form is filled only when mnuFzg.Tag is longer than two
    ''' characters and Me.Tag names an incident in EinsatzColl. Any exception is caught and ignored,
    ''' so a failure leaves the message form partly filled.
    ''' </summary>
    Private Sub mniFzgMeldungVon_Click(sender As Object, e As System.EventArgs) Handles mniFzgMeldungVon0.Click, mniFzgMeldungVon1.Click, mniFzgMeldungVon2.Click, mniFzgMeldungVon3.Click, mniFzgMeldungVon4.Click
        Try
            Dim FzgMenuItem As ToolStripItem = DirectCast(sender, ToolStripMenuItem)
            If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal
            Dim FWTyp As String = FzgMenuItem.Text
            Dim Abschn As String
            ' With a section entry whose first element is "Nord", this yields "0: Nord".
            Abschn = "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2).Trim
            Dim Empf As String = "TEL"
            If FWTyp IsNot Nothing Then
                If mnuFzg.Tag.ToString.Length > 2 AndAlso EinsatzColl.Contains(Me.Tag.ToString) Then
                    Dim ED = CType(EinsatzColl(Me.Tag.ToString), EDokuClass)
                    ' Builds the same label text as the incident combo's items so the matching
                    ' entry can be found and selected in the loop below.
                    Dim Meldungtext = ED.StichwortText & ": " & ED.Ort & ", " & ED.Strasse & " " & ED.Hausnummer & " (" & ED.ZeitBeginn.ToString("dd.MM. HH:mm") & ")"
                    FrmTEL_Meldung.cmbEinsatz.Text = Meldungtext
                    For Each itm In FrmTEL_Meldung.cmbEinsatz.Items
                        If itm.ToString = Meldungtext Then
                            FrmTEL_Meldung.cmbEinsatz.SelectedItem = itm
                        End If
                    Next
                    FrmTEL_Meldung.Show()
                    FrmTEL_Meldung.Tag = Me.Tag
                    FrmTEL_Meldung.cmbMeldungEmpf.Text = Empf
                    FrmTEL_Meldung.cmbMeldungSender.Text = mnuFzg.Tag.ToString
                    FrmTEL_Meldung.cmbMeldungAbschnitt.Text = Abschn
                    FrmTEL_Meldung.cmbMeldungTyp.Text = FWTyp.Trim
                    FrmTEL_Meldung.cmbMeldungText.Text = ""
                    ' The timestamp is the moment of the click. chkZeitAktuell is cleared so this
                    ' time is kept rather than replaced with the current time.
                    FrmTEL_Meldung.txtZeit.Text = Now.ToString("HH:mm:ss")
                    FrmTEL_Meldung.txtDatum.Text = Now.ToString("dd.MM.yy")
                    FrmTEL_Meldung.chkZeitAktuell.Checked = False
                    FrmTEL_Meldung.BringToFront()
                    FrmTEL_Meldung.cmbMeldungText.Focus()
                    FrmTEL_Meldung.cmbMeldungText.SelectionStart = FrmEDokuMeldungEdit.txtMeldungText.Text.Length
                    FrmTEL_Meldung.cmbMeldungText.SelectionLength = 0
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The menu item's Tag holds the status number, parsed with Val so leading digits count and
    ''' non-numeric text gives 0. A vehicle Tag of at least two characters is required here.
    ''' </summary>
    Private Sub mniFzgStatus_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mniFzgStatus1.Click, _
        mniFzgStatus2.Click, _
        mniFzgStatus3.Click, _
        mniFzgStatus4.Click, _
        mniFzgStatus7.Click, _
        mniFzgStatus8.Click, _
        mniFzgStatus11.Click, _
        mniFzgStatus12.Click
        Dim PrefItem = DirectCast(sender, ToolStripMenuItem)
        If PrefItem.Tag IsNot Nothing AndAlso mnuFzg.Tag IsNot Nothing AndAlso mnuFzg.Tag.ToString.Length > 1 Then
            ' The status is written twice: once for the incident keyed by Me.Tag, once in the
            ' current incident data via SetzeEinhStatusEDakt.
            SetzeEinhStatus(Me.Tag.ToString, mnuFzg.Tag.ToString, CInt(Val(PrefItem.Tag.ToString)))
            SetzeEinhStatusEDakt(mnuFzg.Tag.ToString, CInt(Val(PrefItem.Tag.ToString)))
        End If
    End Sub


    Private Sub mniFzgKarteGPS_Click(sender As Object, e As System.EventArgs) Handles mniFzgKarteGPS.Click
        Dim FzgMenuItem As ToolStripMenuItem = sender
        If FzgMenuItem.Tag IsNot Nothing Then
            Dim FzgName As String = FzgMenuItem.Tag.ToString
            For i = LBound(Fzg) To UBound(Fzg)
                ' A vehicle matches by Name or Funkrufname, and only when its X is nonzero and Y
                ' is positive. Every match recenters the map, so with several matches the last one
                ' wins.
                If Fzg(i) IsNot Nothing AndAlso (Fzg(i).Name = FzgName Or Fzg(i).Funkrufname = FzgName) AndAlso (Not Fzg(i).Position.X = 0 And Fzg(i).Position.Y > 0) Then
                    Form1.CenterZiel = False
                    Form1.btnCenterZiel.FlatStyle = FlatStyle.Standard
                    Form1.btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
                    ' Position.Y is passed as latitude and Position.X as longitude.
                    Form1.CenterMapLatLon(CSng(Fzg(i).Position.Y), CSng(Fzg(i).Position.X), True)
                    Form1.BringToFront()
                    Form1.Focus()
                End If
            Next
        End If
    End Sub
    Private Sub mniFzgKarteLage_Click(sender As Object, e As System.EventArgs) Handles mniFzgKarteLage.Click
        Dim FzgMenuItem As ToolStripMenuItem = sender
        If FzgMenuItem.Tag IsNot Nothing Then
            Dim FzgName As String = FzgMenuItem.Tag.ToString
            For Each OD As edObjektClass In edToDrawColl
                ' Matches a drawn object by exact short name or by the vehicle name appearing
                ' anywhere in its remark, so short names can match several objects.
                If OD.NameKurz = FzgName Or OD.Bemerkung.Contains(FzgName) Then
                    Form1.CenterZiel = False
                    Form1.btnCenterZiel.FlatStyle = FlatStyle.Standard
                    Form1.btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Form1.CenterMapLatLon(OD.CoordN, OD.CoordE, True)
                    Form1.BringToFront()
                    Form1.Focus()
                End If
            Next
        End If
    End Sub

    Private Sub btnMail_Click(sender As System.Object, e As System.EventArgs) Handles btnMail.Click
        If Me.Tag IsNot Nothing Then
            FrmEDokuSendeMail.MailEID = Me.Tag.ToString
            ' The subject combines the vendor name, after one substring substitution, with the
            ' incident keyword.
            FrmEDokuSendeMail.txtBetreff.Text = AppVendor.Replace("dravaZa", "e:LION") & " Einsatzinformation (" & cmbStichwort.Text & ")"
            FrmEDokuSendeMail.ShowDialog()
        End If
    End Sub

    Private Sub mniFzgSDS_Click(sender As System.Object, e As System.EventArgs) Handles mniFzgSDS.Click
        Dim FzgMenuItem As ToolStripMenuItem = sender
        If FzgMenuItem.Tag IsNot Nothing Then
            Dim FzgName As String = FzgMenuItem.Tag.ToString
            FrmSDS.ZielKennung = FzgName
            FrmSDS.UpdateISSI()
            FrmSDS.Show()
            Dim t As String = ""

            ' Fields are joined with "*". For keyword "B3", place "Dorf", street "Hauptstr",
            ' number "5" and no info, this gives "B3*Dorf*Hauptstr 5*". TrimEnd then strips it to
            ' "B3*Dorf*Hauptstr 5". With every field empty only "*" remains, which trims to "".
            If cmbStichwort.Text.Trim <> "" Then
                t = cmbStichwort.Text & "*"
            End If
            If cmbOrt.Text.Trim <> "" Then
                t &= cmbOrt.Text.Trim & "*"
            End If
            If cmbStrasse.Text <> "" Then
                t &= cmbStrasse.Text.Trim
            End If
            If txtHausnr.Text <> "" Then
                t &= " " & txtHausnr.Text.Trim
            End If
            t &= "*"

            If cmbInfo.Text.Trim <> "" Then t &= cmbInfo.Text.Trim
            If t.EndsWith("*") Then t = t.TrimEnd("*"c)

            If txtEinsatzNr.Text.Trim <> "" Then t &= "*E-Nr:" & txtEinsatzNr.Text.Trim
            ' Text longer than the SDS box's MaxLength is cut so it fits. The same cut text is
            ' also stored as NBXText.
            If t.Length > FrmSDS.txtSDStext.MaxLength Then t = t.Substring(0, FrmSDS.txtSDStext.MaxLength)
            FrmSDS.txtSDStext.Text = t
            FrmSDS.BringToFront()
            FrmSDS.txtSDStext.Focus()
            FrmSDS.txtSDStext.SelectionStart = FrmSDS.txtSDStext.Text.Length
            FrmSDS.txtSDStext.SelectionLength = 0
            FrmSDS.NBXText = t

            'NBXRoute
            Dim EinsatzTag As String = Me.Tag.ToString
            If EinsatzColl.Contains(EinsatzTag) Then
                Dim ED As EDokuClass = EinsatzColl(EinsatzTag)
                ' A route is built only when the target latitude is nonzero. Degrees become
                ' millionths padded to eight digits: ZielN 52.5 gives "52500000", ZielE 13.4 gives
                ' "E13400000", and ZielE -3.2 gives "W03200000".
                If ED.ZielN <> 0 Then
                    Dim z As String = ""
                    z &= CInt(ED.ZielN * 1000000.0).ToString("00000000")
                    If ED.ZielE >= 0 Then
                        z &= "E" & CInt(ED.ZielE * 1000000.0).ToString("00000000")
                    Else
                        z &= "W" & CInt(Math.Abs(ED.ZielE) * 1000000.0).ToString("00000000")
                    End If

                    ' Place, street and number are appended straight after the coordinates, with
                    ' "*" separating place from street.
                    If ED.Ort <> "" Then z &= ED.Ort.Trim & "*"
                    If ED.Strasse <> "" Then z &= ED.Strasse.Trim
                    If ED.Hausnummer <> "" Then z &= " " & ED.Hausnummer.Trim
                    FrmSDS.NBXRoute = z
                End If
            End If

        End If
    End Sub
End Class
