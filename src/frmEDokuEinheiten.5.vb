' Records one unit per operation: it turns a typed call sign into a vehicle identifier, shows that
' vehicle's recent status times and icons, turns typed HH:mm entries into full timestamps, and
' removes units from the list. Leaving cmbRufname fills txtFMS and looks the identifier up in
' FMScoll to fill the lblS*Zeit labels. Clicking a label, or typing into the matching mtxtS*Zeit
' box, then writes a timestamp into EinheitAktuellEd. That object is shared by every handler here
' and is replaced by a fresh instance when the dialog is closed. locTextEnterLeave keeps the text
' a field had on Enter, so a later handler can compare against it, and btnOK turns yellow once an
' edit is pending.
Partial Public Class FrmEDokuEinheiten
    Inherits Form

    ''' <summary>
    ''' Resolves the call sign into an identifier in txtFMS, shows that vehicle's status times and
    ''' icons, and then reloads the drop-down list.
    ''' </summary>
    Private Sub cmbRufname_Leave(sender As Object, e As EventArgs) Handles cmbRufname.Leave
        Dim tmpFzgName As String
        Dim tmpf As FahrzeugClass
        Dim tmpspan As TimeSpan


        If cmbRufname.Text <> "" Then
            ' An autocomplete entry whose lowercase form equals the trimmed text replaces the text
            ' with the entry's own spelling; if several entries match, the last one in the source
            ' wins.
            For Each tmpS As String In cmbRufnameAutoCompleteSource
                If tmpS.ToLower = cmbRufname.Text.Trim Then
                    cmbRufname.Text = tmpS
                End If
            Next

            ' locTextEnterLeave holds whatever the most recent Enter handler stored. When the call
            ' sign differs from it, btnOK is highlighted and txtInfo is cleared.
            If cmbRufname.Text = locTextEnterLeave Then
            Else
                btnOK.BackColor = Color.Yellow
                txtInfo.Text = ""
            End If

            ' Lookup order: FzgKennungAusFunkrufName first, then FzgKennungAusFunkrufNameColl, and
            ' only when both return "" is an identifier built below.
            tmpFzgName = FzgKennungAusFunkrufName(cmbRufname.Text.Trim)
            If tmpFzgName = "" Then
                tmpFzgName = FzgKennungAusFunkrufNameColl(cmbRufname.Text.Trim)
            End If

            If tmpFzgName = "" Then
                ' The fallback is a one-character prefix plus GetHash2 of the trimmed name. The
                ' checks below run in sequence and each can overwrite the result, so the last
                ' matching rule decides the prefix. Example: "FW DRK 1" first gets "9" from the
                ' DRK check, then "6" from the FW check. DRK and BRK are matched anywhere in the
                ' name, the others only at the start, and "RD " needs its trailing space.
                tmpFzgName = "F" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")

                If cmbRufname.Text.ToUpper.Contains("DRK") Or cmbRufname.Text.ToUpper.Contains("BRK") Or cmbRufname.Text.ToUpper.StartsWith("RK") Then
                    tmpFzgName = "9" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("THW") Then
                    tmpFzgName = "7" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("FW") Then
                    tmpFzgName = "6" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("ASB") Then
                    tmpFzgName = "8" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("JUH") Then
                    tmpFzgName = "A" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("MHD") Then
                    tmpFzgName = "B" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("DLR") Then
                    tmpFzgName = "C" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("RD ") Then
                    tmpFzgName = "D" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If
                If cmbRufname.Text.ToUpper.StartsWith("POL") Then
                    tmpFzgName = "1" & GetHash2(cmbRufname.Text.Trim, 7, "ABCDEF1234567890")
                End If

                ' Only in the fallback branch does an identifier already typed into txtFMS take
                ' precedence over the built one. An identifier found by either lookup overwrites
                ' txtFMS unconditionally.
                If txtFMS.Text.Trim <> "" Then
                    tmpFzgName = txtFMS.Text.Trim
                End If
            End If


            If tmpFzgName <> "" Then
                txtFMS.Text = tmpFzgName

                ' When the identifier is not in FMScoll, the labels and icons keep whatever they
                ' showed before.
                If FMScoll.Contains(txtFMS.Text) Then
                    tmpf = FMScoll.Item(txtFMS.Text)
                    tmpspan = Now.Subtract(tmpf.Status1Zeit)

                    ' 960 minutes is 16 hours. A status set 10 hours ago (600 minutes) is shown as
                    ' HH:mm, one set 17 hours ago (1020 minutes) leaves the label blank. A
                    ' timestamp in the future gives a negative span and is shown.
                    If tmpspan.TotalMinutes < 960 Then
                        lblS1Zeit.Text = tmpf.Status1Zeit.ToString("HH:mm")
                    Else
                        lblS1Zeit.Text = ""
                    End If

                    tmpspan = Now.Subtract(tmpf.Status2Zeit)

                    If tmpspan.TotalMinutes < 960 Then
                        lblS2Zeit.Text = tmpf.Status2Zeit.ToString("HH:mm")
                    Else
                        lblS2Zeit.Text = ""
                    End If

                    tmpspan = Now.Subtract(tmpf.Status3Zeit)

                    If tmpspan.TotalMinutes < 960 Then
                        lblS3Zeit.Text = tmpf.Status3Zeit.ToString("HH:mm")
                    Else
                        lblS3Zeit.Text = ""
                    End If

                    tmpspan = Now.Subtract(tmpf.Status4Zeit)

                    If tmpspan.TotalMinutes < 960 Then
                        lblS4Zeit.Text = tmpf.Status4Zeit.ToString("HH:mm")
                    Else
                        lblS4Zeit.Text = ""
                    End If

                    tmpspan = Now.Subtract(tmpf.Status7Zeit)

                    If tmpspan.TotalMinutes < 960 Then
                        lblS7Zeit.Text = tmpf.Status7Zeit.ToString("HH:mm")
                    Else
                        lblS7Zeit.Text = ""
                    End If

                    tmpspan = Now.Subtract(tmpf.Status8Zeit)

                    If tmpspan.TotalMinutes < 960 Then
                        lblS8Zeit.Text = tmpf.Status8Zeit.ToString("HH:mm")
                    Else
                        lblS8Zeit.Text = ""
                    End If

                    ' The icon first gets CenterImage and switches to Zoom only if it is wider or
                    ' taller than the picture box. A blank file name hides the box and drops its
                    ' image.
                    If tmpf.IconEMfile.Trim <> "" Then
                        pbEM.SizeMode = PictureBoxSizeMode.CenterImage
                        pbEM.Image = Form1.IconGet(tmpf.IconEMfile, tmpf.FMS, False)
                        If pbEM.Image.Width > pbEM.Width Or pbEM.Image.Height > pbEM.Height Then
                            pbEM.SizeMode = PictureBoxSizeMode.Zoom
                        End If

                        pbEM.Visible = True
                    Else
                        pbEM.Image = Nothing
                        pbEM.Visible = False
                    End If

                    If tmpf.IconTZfile.Trim <> "" Then
                        pbTZ.SizeMode = PictureBoxSizeMode.CenterImage
                        pbTZ.Image = Form1.IconGet(tmpf.IconTZfile, tmpf.FMS, False)
                        If pbTZ.Image.Width > pbTZ.Width Or pbTZ.Image.Height > pbTZ.Height Then
                            pbTZ.SizeMode = PictureBoxSizeMode.Zoom
                        End If

                        pbTZ.Visible = True
                    Else
                        pbTZ.Image = Nothing
                        pbTZ.Visible = False
                    End If
                End If
            End If
        End If


        ' The item list is rebuilt from locRufnameListColl on every Leave, even when the text was
        ' empty.
        cmbRufname.Items.Clear()

        For Each tmpS As String In locRufnameListColl
            cmbRufname.Items.Add(tmpS)
        Next

    End Sub

    ''' <summary>
    ''' Runs on each keystroke in cmbRufname; an empty or blank text turns btnOK grey and disables
    ''' it.
    ''' </summary>
    Private Sub cmbRufname_TextChanged(sender As Object, e As EventArgs) Handles cmbRufname.TextChanged
        If cmbRufname.Text.Trim = "" Then
            btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnOK.Enabled = False
            Exit Sub
        End If


        ' btnOK is enabled only while EinheitAktuell differs from what GetEinhAktuell returns. The
        ' highlight set in cmbRufname_Leave only changes the colour and does not enable the
        ' button.
        If EinheitAktuell <> GetEinhAktuell() Then
            btnOK.BackColor = Color.Yellow
            btnOK.Enabled = True
        Else
            btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnOK.Enabled = False
        End If

        ' EinheitAktuellEd is rebuilt from the trimmed call sign on every change. This replaces
        ' any times that the label clicks or masked boxes stored earlier.
        EinheitAktuellEd = GetEinhAktuellEd(cmbRufname.Text.Trim)

    End Sub


    ''' <summary>
    ''' Empties every input and status label, starts a fresh EinheitAktuellEd and hides the form.
    ''' Hiding keeps the form instance, so the next display starts from these cleared values.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        cmbRufname.Text = ""
        txtFMS.Text = ""
        txtInfo.Text = ""
        txtKm.Text = ""
        txtStaerke.Text = ""
        mtxtS1Zeit.Text = ""
        mtxtS2Zeit.Text = ""
        mtxtS3Zeit.Text = ""
        mtxtS4Zeit.Text = ""
        mtxtS7Zeit.Text = ""
        mtxtS8Zeit.Text = ""
        mtxtZuZeit.Text = ""
        mtxtUeZeit.Text = ""

        lblS1Zeit.Text = ""
        lblS2Zeit.Text = ""
        lblS3Zeit.Text = ""
        lblS4Zeit.Text = ""
        lblS7Zeit.Text = ""
        lblS8Zeit.Text = ""

        EinheitAktuellEd = New EDokuFahrzeugClass
        btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)

        Me.Hide()
    End Sub

    ''' <summary>
    ''' Stores the text on entry so cmbRufname_Leave can detect a change, and selects it so typing
    ''' replaces it.
    ''' </summary>
    Private Sub txtInfo_Enter(sender As Object, e As EventArgs) Handles txtInfo.Enter
        locTextEnterLeave = txtInfo.Text
        txtInfo.SelectAll()
    End Sub

    ''' <summary>
    ''' Deletes the single selected unit. If no row or more than one row is selected, nothing
    ''' happens. Rueckfrage=False skips the confirmation dialog.
    ''' </summary>
    Private Sub Loeschen(Optional Rueckfrage As Boolean = True)
        Dim tmpS As String = ""
        Dim removeS1 As String = ""
        ' Starting at Cancel means the removal below runs only after an explicit Yes, or when no
        ' confirmation was requested.
        Dim dr As DialogResult = Windows.Forms.DialogResult.Cancel

        If lvwEinheiten.SelectedItems.Count = 1 Then
            If Rueckfrage Then
                ' The default button is No (Button2), so pressing Enter does not delete.
                dr = MessageBox.Show("Soll das Fahrzeug >>" & lvwEinheiten.SelectedItems.Item(0).Text & "<< wirklich aus dem Einsatz entfernt werden? Diese Funktion darf nur zur Korrektur von Fehleingaben verwendet werden.", "Einheiten Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            End If
            If dr = Windows.Forms.DialogResult.Yes Or Rueckfrage = False Then
                Try
                    tmpS = lvwEinheiten.SelectedItems.Item(0).Text
                    ' The key is built before the row is removed, because afterwards SelectedItems
                    ' no longer holds it. Columns are joined in the order 0, 1, 2, 5, 4, 3 with
                    ' Delimiter2, and that order must match what FrmEDoku.EinheitenUpdate expects
                    ' for a "-" update.
                    removeS1 = tmpS & Delimiter2 & lvwEinheiten.SelectedItems.Item(0).SubItems(1).Text & Delimiter2 & lvwEinheiten.SelectedItems.Item(0).SubItems(2).Text & Delimiter2 & lvwEinheiten.SelectedItems.Item(0).SubItems(5).Text & Delimiter2 & lvwEinheiten.SelectedItems.Item(0).SubItems(4).Text & Delimiter2 & lvwEinheiten.SelectedItems.Item(0).SubItems(3).Text

                    lvwEinheiten.Items.Remove(lvwEinheiten.SelectedItems.Item(0))
                    ' Removes the unit from the operation record and then clears the entry fields
                    ' so the next unit can be typed.
                    FrmEDoku.EinheitenUpdate(removeS1, True, "-")
                    cmbRufname.Text = ""
                    txtFMS.Text = ""
                    txtInfo.Text = ""
                    txtStaerke.Text = ""
                    txtAGT.Text = ""
                    txtKm.Text = ""

                    ' The lists are refreshed first, then cmbAbschnitt is reset to its first
                    ' entry. An empty cmbAbschnitt makes SelectedIndex = 0 throw, and that
                    ' exception ends up in the Catch below.
                    FrmEDoku.SetzeListen()
                    cmbAbschnitt.SelectedIndex = 0
                    cmbRufname.Focus()
                Catch ex As Exception

                End Try

            End If
        End If
    End Sub


    ''' <summary>
    ''' Context-menu delete always asks for confirmation.
    ''' </summary>
    Private Sub mniLoeschen_Click(sender As Object, e As EventArgs) Handles mniLoeschen.Click
        Loeschen()

    End Sub

    ''' <summary>
    ''' Rebuilds the list after the user drags a column, so that row contents follow the new column
    ''' order.
    ''' </summary>
    Private Sub lvwEinheiten_ColumnReordered(sender As Object, e As ColumnReorderedEventArgs) Handles lvwEinheiten.ColumnReordered
        UpdateListView()
    End Sub

    ''' <summary>
    ''' Delete asks before removing the row, Shift+Delete removes it without asking, and Ctrl+E
    ''' copies the units to the clipboard.
    ''' </summary>
    Private Sub lvwEinheiten_KeyDown(sender As Object, e As KeyEventArgs) Handles lvwEinheiten.KeyDown
        If e.KeyValue = Keys.Delete Then
            If e.Shift Then
                Loeschen(False)
            Else
                Loeschen()
            End If
        End If

        If e.KeyValue = Keys.E And e.Control Then
            Einheiten2Clipboard()

        End If
    End Sub

    ''' <summary>
    ''' Converts "-" and ":" to "/" so that, for example, "1:8" and "1-8" are both stored as "1/8".
    ''' </summary>
    Private Sub txtStaerke_Leave(sender As Object, e As EventArgs) Handles txtStaerke.Leave
        txtStaerke.Text = txtStaerke.Text.Replace("-", "/")
        txtStaerke.Text = txtStaerke.Text.Replace(":", "/")
    End Sub

    ''' <summary>
    ''' The button shows "&gt;&gt;" while Panel2 is visible and "&lt;&lt;" while it is collapsed.
    ''' </summary>
    Private Sub btnPanelCollapse_Click(sender As Object, e As EventArgs) Handles btnPanelCollapse.Click
        SplEinheiten.Panel2Collapsed = Not SplEinheiten.Panel2Collapsed

        If SplEinheiten.Panel2Collapsed = False Then
            btnPanelCollapse.Text = ">>"
        Else
            btnPanelCollapse.Text = "<<"
        End If
    End Sub

    Private Sub mtxtS3Zeit_Leave(sender As Object, e As EventArgs) Handles mtxtS3Zeit.Leave

    End Sub

    ''' <summary>
    ''' Converts the S3 HH:mm entry into a full timestamp relative to the operation start. The S1,
    ''' S2, S4, S7 and S8 handlers below follow the same steps for their own fields.
    ''' </summary>
    Private Sub mtxtS3Zeit_TypeValidationCompleted(sender As Object, e As TypeValidationEventArgs) Handles mtxtS3Zeit.TypeValidationCompleted
        Dim tmpStr As String


        ' A mask left blank trims to ":" and is accepted as "no time". Any other invalid entry
        ' shows a hint for 5 seconds, and e.Cancel keeps the value from being taken.
        If e.IsValidInput = False And mtxtS3Zeit.Text.Trim <> ":" Then
            ToolTip1.ToolTipTitle = "Falsche Eingabe"
            ToolTip1.Show("Bitte eine Uhrzeit im Format HH:MM, z.B. 14:53 eingeben", mtxtS3Zeit, 5000)
            e.Cancel = True
            Exit Sub
        End If

        ' The value is first reset to 01.01.2000 00:00, so a blank mask leaves this value in place
        ' rather than an older time.
        EinheitAktuellEd.DateTimeS3 = CDate("01.01.2000 00:00:00")

        If e.IsValidInput = True Then
            ' The time is first placed on the start day of EDAkt. If that falls before ZeitBeginn,
            ' it is moved to the next day. Example: start at 22:30 on day D and 01:15 typed gives
            ' D 01:15, which is earlier, so the result is D+1 01:15.
            tmpStr = EDAkt.ZeitBeginn.ToString("dd.MM.yyyy") & " " & mtxtS3Zeit.Text
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = EDAkt.ZeitBeginn.AddDays(1).ToString("dd.MM.yyyy") & " " & mtxtS3Zeit.Text
            End If
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = mtxtS3Zeit.Text
            End If
            ' The assembled string is resolved by XDate, with ZeitBeginn passed as the reference.
            EinheitAktuellEd.DateTimeS3 = XDate(tmpStr, EDAkt.ZeitBeginn)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the S3 handler, writing DateTimeS4 from mtxtS4Zeit.
    ''' </summary>
    Private Sub mtxtS4Zeit_TypeValidationCompleted(sender As Object, e As TypeValidationEventArgs) Handles mtxtS4Zeit.TypeValidationCompleted

        Dim tmpStr As String


        If e.IsValidInput = False And mtxtS4Zeit.Text.Trim <> ":" Then
            ToolTip1.ToolTipTitle = "Falsche Eingabe"
            ToolTip1.Show("Bitte eine Uhrzeit im Format HH:MM, z.B. 14:53 eingeben", mtxtS4Zeit, 5000)
            e.Cancel = True
            Exit Sub
        End If

        ' As for S3, a blank S4 mask ends here with the placeholder date stored.
        EinheitAktuellEd.DateTimeS4 = CDate("01.01.2000 00:00:00")

        If e.IsValidInput = True Then
            ' S4 entries earlier in the day than ZeitBeginn roll over to the following day.
            tmpStr = EDAkt.ZeitBeginn.ToString("dd.MM.yyyy") & " " & mtxtS4Zeit.Text
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = EDAkt.ZeitBeginn.AddDays(1).ToString("dd.MM.yyyy") & " " & mtxtS4Zeit.Text
            End If
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = mtxtS4Zeit.Text
            End If
            EinheitAktuellEd.DateTimeS4 = XDate(tmpStr, EDAkt.ZeitBeginn)

        End If
    End Sub

    ''' <summary>
    ''' Same steps as the S3 handler, writing DateTimeS1 from mtxtS1Zeit.
    ''' </summary>
    Private Sub mtxtS1Zeit_TypeValidationCompleted(sender As Object, e As TypeValidationEventArgs) Handles mtxtS1Zeit.TypeValidationCompleted
        Dim tmpStr As String

        If e.IsValidInput = False And mtxtS1Zeit.Text.Trim <> ":" Then
            ToolTip1.ToolTipTitle = "Falsche Eingabe"
            ToolTip1.Show("Bitte eine Uhrzeit im Format HH:MM, z.B. 14:53 eingeben", mtxtS1Zeit, 5000)
            e.Cancel = True
            Exit Sub
        End If

        EinheitAktuellEd.DateTimeS1 = CDate("01.01.2000 00:00:00")

        If e.IsValidInput = True Then
            ' Day rollover for S1 works as traced in the S3 handler.
            tmpStr = EDAkt.ZeitBeginn.ToString("dd.MM.yyyy") & " " & mtxtS1Zeit.Text
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = EDAkt.ZeitBeginn.AddDays(1).ToString("dd.MM.yyyy") & " " & mtxtS1Zeit.Text
            End If
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = mtxtS1Zeit.Text
            End If
            EinheitAktuellEd.DateTimeS1 = XDate(tmpStr, EDAkt.ZeitBeginn)

        End If
    End Sub

    ''' <summary>
    ''' Same steps as the S3 handler, writing DateTimeS2 from mtxtS2Zeit.
    ''' </summary>
    Private Sub mtxtS2Zeit_TypeValidationCompleted(sender As Object, e As TypeValidationEventArgs) Handles mtxtS2Zeit.TypeValidationCompleted
        Dim tmpStr As String

        If e.IsValidInput = False And mtxtS2Zeit.Text.Trim <> ":" Then
            ToolTip1.ToolTipTitle = "Falsche Eingabe"
            ToolTip1.Show("Bitte eine Uhrzeit im Format HH:MM, z.B. 14:53 eingeben", mtxtS2Zeit, 5000)
            e.Cancel = True
            Exit Sub
        End If

        EinheitAktuellEd.DateTimeS2 = CDate("01.01.2000 00:00:00")

        If e.IsValidInput = True Then
            ' Day rollover for S2 works as traced in the S3 handler.
            tmpStr = EDAkt.ZeitBeginn.ToString("dd.MM.yyyy") & " " & mtxtS2Zeit.Text
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = EDAkt.ZeitBeginn.AddDays(1).ToString("dd.MM.yyyy") & " " & mtxtS2Zeit.Text
            End If
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = mtxtS2Zeit.Text
            End If
            EinheitAktuellEd.DateTimeS2 = XDate(tmpStr, EDAkt.ZeitBeginn)

        End If
    End Sub

    ''' <summary>
    ''' Same steps as the S3 handler, writing DateTimeS7 from mtxtS7Zeit.
    ''' </summary>
    Private Sub mtxtS7Zeit_TypeValidationCompleted(sender As Object, e As TypeValidationEventArgs) Handles mtxtS7Zeit.TypeValidationCompleted
        Dim tmpStr As String


        If e.IsValidInput = False And mtxtS7Zeit.Text.Trim <> ":" Then
            ToolTip1.ToolTipTitle = "Falsche Eingabe"
            ToolTip1.Show("Bitte eine Uhrzeit im Format HH:MM, z.B. 14:53 eingeben", mtxtS7Zeit, 5000)
            e.Cancel = True
            Exit Sub
        End If

        EinheitAktuellEd.DateTimeS7 = CDate("01.01.2000 00:00:00")

        If e.IsValidInput = True Then
            ' Day rollover for S7 works as traced in the S3 handler.
            tmpStr = EDAkt.ZeitBeginn.ToString("dd.MM.yyyy") & " " & mtxtS7Zeit.Text
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = EDAkt.ZeitBeginn.AddDays(1).ToString("dd.MM.yyyy") & " " & mtxtS7Zeit.Text
            End If
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = mtxtS7Zeit.Text
            End If
            EinheitAktuellEd.DateTimeS7 = XDate(tmpStr, EDAkt.ZeitBeginn)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the S3 handler, writing DateTimeS8 from mtxtS8Zeit.
    ''' </summary>
    Private Sub mtxtS8Zeit_TypeValidationCompleted(sender As Object, e As TypeValidationEventArgs) Handles mtxtS8Zeit.TypeValidationCompleted
        Dim tmpStr As String

        If e.IsValidInput = False And mtxtS8Zeit.Text.Trim <> ":" Then
            ToolTip1.ToolTipTitle = "Falsche Eingabe"
            ToolTip1.Show("Bitte eine Uhrzeit im Format HH:MM, z.B. 14:53 eingeben", mtxtS8Zeit, 5000)
            e.Cancel = True
            Exit Sub
        End If

        EinheitAktuellEd.DateTimeS8 = CDate("01.01.2000 00:00:00")

        If e.IsValidInput = True Then
            ' Day rollover for S8 works as traced in the S3 handler.
            tmpStr = EDAkt.ZeitBeginn.ToString("dd.MM.yyyy") & " " & mtxtS8Zeit.Text
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = EDAkt.ZeitBeginn.AddDays(1).ToString("dd.MM.yyyy") & " " & mtxtS8Zeit.Text
            End If
            If CDate(tmpStr) < EDAkt.ZeitBeginn Then
                tmpStr = mtxtS8Zeit.Text
            End If
            EinheitAktuellEd.DateTimeS8 = XDate(tmpStr, EDAkt.ZeitBeginn)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the identifier as it was on entry in locTextEnterLeave, the value that
    ''' cmbRufname_Leave compares against.
    ''' </summary>
    Private Sub txtFMS_Enter(sender As Object, e As EventArgs) Handles txtFMS.Enter
        locTextEnterLeave = txtFMS.Text
    End Sub

    ''' <summary>
    ''' Refreshes the status labels for a typed identifier with the same 16-hour rule as
    ''' cmbRufname_Leave. It does not touch the call sign or the icons, and an unknown identifier
    ''' leaves the labels unchanged.
    ''' </summary>
    Private Sub txtFMS_Leave(sender As Object, e As EventArgs) Handles txtFMS.Leave
        Dim tmpf As FahrzeugClass
        Dim tmpspan As TimeSpan


        If FMScoll.Contains(txtFMS.Text) Then
            tmpf = FMScoll.Item(txtFMS.Text)

            tmpspan = Now.Subtract(tmpf.Status1Zeit)

            ' Here too, times older than 960 minutes (16 hours) show as blank.
            If tmpspan.TotalMinutes < 960 Then
                lblS1Zeit.Text = tmpf.Status1Zeit.ToString("HH:mm")
            Else
                lblS1Zeit.Text = ""
            End If

            tmpspan = Now.Subtract(tmpf.Status2Zeit)

            If tmpspan.TotalMinutes < 960 Then
                lblS2Zeit.Text = tmpf.Status2Zeit.ToString("HH:mm")
            Else
                lblS2Zeit.Text = ""
            End If

            tmpspan = Now.Subtract(tmpf.Status3Zeit)

            If tmpspan.TotalMinutes < 960 Then
                lblS3Zeit.Text = tmpf.Status3Zeit.ToString("HH:mm")
            Else
                lblS3Zeit.Text = ""
            End If

            tmpspan = Now.Subtract(tmpf.Status4Zeit)

            If tmpspan.TotalMinutes < 960 Then
                lblS4Zeit.Text = tmpf.Status4Zeit.ToString("HH:mm")
            Else
                lblS4Zeit.Text = ""
            End If

            tmpspan = Now.Subtract(tmpf.Status7Zeit)

            If tmpspan.TotalMinutes < 960 Then
                lblS7Zeit.Text = tmpf.Status7Zeit.ToString("HH:mm")
            Else
                lblS7Zeit.Text = ""
            End If


            tmpspan = Now.Subtract(tmpf.Status8Zeit)

            If tmpspan.TotalMinutes < 960 Then
                lblS8Zeit.Text = tmpf.Status8Zeit.ToString("HH:mm")
            Else
                lblS8Zeit.Text = ""
            End If


        End If
    End Sub

    ''' <summary>
    ''' Keeps the kilometre text as it was on entry, so a later Leave can compare against it.
    ''' </summary>
    Private Sub txtKm_Enter(sender As Object, e As EventArgs) Handles txtKm.Enter
        locTextEnterLeave = txtKm.Text
    End Sub

    ''' <summary>
    ''' A filled label copies its HH:mm into the S1 box and resolves it with XDate against the
    ''' current time, not against ZeitBeginn. An empty label stamps the current time into both the
    ''' box and DateTimeS1.
    ''' </summary>
    Private Sub lblS1Zeit_Click(sender As Object, e As EventArgs) Handles lblS1Zeit.Click
        If lblS1Zeit.Text.Trim <> "" Then
            mtxtS1Zeit.Text = lblS1Zeit.Text
            EinheitAktuellEd.DateTimeS1 = XDate(mtxtS1Zeit.Text, Now)

        Else
            mtxtS1Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS1 = Now
        End If

    End Sub

    ''' <summary>
    ''' Same as the S1 label: copies the shown time into S2, or stamps the current time when the
    ''' label is empty.
    ''' </summary>
    Private Sub lblS2Zeit_Click(sender As Object, e As EventArgs) Handles lblS2Zeit.Click
        If lblS2Zeit.Text.Trim <> "" Then
            mtxtS2Zeit.Text = lblS2Zeit.Text
            EinheitAktuellEd.DateTimeS2 = XDate(mtxtS2Zeit.Text, Now)

        Else
            mtxtS2Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS2 = Now
        End If

    End Sub

    ''' <summary>
    ''' Same as the S1 label, for S3.
    ''' </summary>
    Private Sub lblS3Zeit_Click(sender As Object, e As EventArgs) Handles lblS3Zeit.Click
        If lblS3Zeit.Text.Trim <> "" Then
            mtxtS3Zeit.Text = lblS3Zeit.Text
            EinheitAktuellEd.DateTimeS3 = XDate(mtxtS3Zeit.Text, Now)

        Else
            mtxtS3Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS3 = Now
        End If

    End Sub

    ''' <summary>
    ''' Same as the S1 label, for S4.
    ''' </summary>
    Private Sub lblS4Zeit_Click(sender As Object, e As EventArgs) Handles lblS4Zeit.Click
        If lblS4Zeit.Text.Trim <> "" Then
            mtxtS4Zeit.Text = lblS4Zeit.Text
            EinheitAktuellEd.DateTimeS4 = XDate(mtxtS4Zeit.Text, Now)

        Else
            mtxtS4Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS4 = Now
        End If

        ' Unlike the S1 to S3 labels, clicking S4, S7 or S8 also highlights btnOK.
        btnOK.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Same as the S4 label, for S7, including the highlight.
    ''' </summary>
    Private Sub lblS7Zeit_Click(sender As Object, e As EventArgs) Handles lblS7Zeit.Click
        If lblS7Zeit.Text.Trim <> "" Then
            mtxtS7Zeit.Text = lblS7Zeit.Text
            EinheitAktuellEd.DateTimeS7 = XDate(mtxtS7Zeit.Text, Now)

        Else
            mtxtS7Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS7 = Now
        End If

        btnOK.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Same as the S4 label, for S8, including the highlight.
    ''' </summary>
    Private Sub lblS8Zeit_Click(sender As Object, e As EventArgs) Handles lblS8Zeit.Click
        If lblS8Zeit.Text.Trim <> "" Then
            mtxtS8Zeit.Text = lblS8Zeit.Text
            EinheitAktuellEd.DateTimeS8 = XDate(mtxtS8Zeit.Text, Now)

        Else
            mtxtS8Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS8 = Now
        End If

        btnOK.BackColor = Color.Yellow
    End Sub


    ''' <summary>
    ''' The list is rebuilt only when FMSchanged is above zero. This handler does not reset the
    ''' counter, so UpdateListViewFMS or other code has to do it, otherwise every tick rebuilds the
    ''' list again.
    ''' </summary>
    Private Sub tmrUpdFMS_Tick(sender As Object, e As EventArgs) Handles tmrUpdFMS.Tick
        If FMSchanged > 0 Then
            UpdateListViewFMS()
        End If
    End Sub
End Class
