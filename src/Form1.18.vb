' Handles the form's clicks, drags and hovers on a row of vehicle labels, plus timers that keep
' the server connections alive. Vehicle labels map to entries of Fzg, either through FzgOffset or
' through Tag values starting at 200, where Tag 203 means Fzg(3). MouseDown records the selected
' tag and click point, MouseMove starts a drag once the pointer has moved far enough, and
' GiveFeedback sets DragDropActive and DragDropID. TimerCheckConnect watches the primary client cl
' and falls back to cl2, while the two keepalive timers send a framed message on each connected
' client. The hover handlers all share ToolTip1, so each one sets or clears ToolTipTitle itself.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The label shows the vehicle at Fzg(1 + FzgOffset), so changing FzgOffset changes which entry
    ''' this label acts on.
    ''' </summary>
    Private Sub lblFzg1_Click(sender As Object, e As EventArgs) Handles lblFzg1.Click
        ' A Ctrl-click makes this vehicle's FMS value the own identifier and refreshes the view,
        ' but only when that value is non-empty.
        If My.Computer.Keyboard.CtrlKeyDown And
            Fzg(1 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(1 + FzgOffset).FMS)
            Aktualisieren()
        End If
        ' A plain click centers the map on the vehicle only when both coordinates are non-zero.
        ' Position.Y is passed as the first argument of CenterMapLatLon and Position.X as the
        ' second.
        If Not My.Computer.Keyboard.CtrlKeyDown And
            (Fzg(1 + FzgOffset).Position.X <> 0) And (Fzg(1 + FzgOffset).Position.Y <> 0) Then
            CenterMapLatLon(Fzg(1 + FzgOffset).Position.Y, Fzg(1 + FzgOffset).Position.X, True)
        End If
    End Sub

    Private Sub lblFzg0_Click(sender As Object, e As EventArgs) Handles lblFzg0.Click
        ' And binds tighter than AndAlso, so this reads (Ctrl And IsNot Nothing) AndAlso FMS <>
        ' "". The FMS check runs only when Ctrl is down and the entry exists.
        If My.Computer.Keyboard.CtrlKeyDown And
            Fzg(0 + FzgOffset) IsNot Nothing AndAlso Fzg(0 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(0 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If Not My.Computer.Keyboard.CtrlKeyDown And
            (Fzg(0 + FzgOffset).Position.X <> 0) And (Fzg(0 + FzgOffset).Position.Y <> 0) Then
            CenterMapLatLon(Fzg(0 + FzgOffset).Position.Y, Fzg(0 + FzgOffset).Position.X, True)
        End If
    End Sub

    ' Doppelklick auf Fahrzeugsymbol 
    Private Sub lblFzg0_DblClick(sender As Object, e As EventArgs) Handles lblFzg0.DoubleClick
        ' Unlike the single-click handlers, the double-click handlers use a fixed index with no
        ' FzgOffset. They treat a Y value above 30 as a usable position before centering the map.
        If Fzg(0).FMS <> "" Then
            If Fzg(0).Position.Y > 30 Then
                CenterMapLatLon(Fzg(0).Position.Y, Fzg(0).Position.X, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as for label 0: a vehicle with a non-empty FMS and Y above 30 is centered on the
    ''' map.
    ''' </summary>
    Private Sub lblFzg1_DblClick(sender As Object, e As EventArgs) Handles lblFzg1.DoubleClick
        If Fzg(1).FMS <> "" Then
            If Fzg(1).Position.Y > 30 Then
                CenterMapLatLon(Fzg(1).Position.Y, Fzg(1).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg2_DblClick(sender As Object, e As EventArgs) Handles lblFzg2.DoubleClick
        If Fzg(2).FMS <> "" Then
            If Fzg(2).Position.Y > 30 Then
                CenterMapLatLon(Fzg(2).Position.Y, Fzg(2).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg3_DblClick(sender As Object, e As EventArgs) Handles lblFzg3.DoubleClick
        If Fzg(3).FMS <> "" Then
            If Fzg(3).Position.Y > 30 Then
                CenterMapLatLon(Fzg(3).Position.Y, Fzg(3).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg4_DblClick(sender As Object, e As EventArgs) Handles lblFzg4.DoubleClick
        If Fzg(4).FMS <> "" Then
            If Fzg(4).Position.Y > 30 Then
                CenterMapLatLon(Fzg(4).Position.Y, Fzg(4).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg5_DblClick(sender As Object, e As EventArgs) Handles lblFzg5.DoubleClick
        If Fzg(5).FMS <> "" Then
            If Fzg(5).Position.Y > 30 Then
                CenterMapLatLon(Fzg(5).Position.Y, Fzg(5).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg6_DblClick(sender As Object, e As EventArgs) Handles lblFzg6.DoubleClick
        If Fzg(6).FMS <> "" Then
            If Fzg(6).Position.Y > 30 Then
                CenterMapLatLon(Fzg(6).Position.Y, Fzg(6).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg7_DblClick(sender As Object, e As EventArgs) Handles lblFzg7.DoubleClick
        If Fzg(7).FMS <> "" Then
            If Fzg(7).Position.Y > 30 Then
                CenterMapLatLon(Fzg(7).Position.Y, Fzg(7).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg8_DblClick(sender As Object, e As EventArgs) Handles lblFzg8.DoubleClick
        If Fzg(8).FMS <> "" Then
            If Fzg(8).Position.Y > 30 Then
                CenterMapLatLon(Fzg(8).Position.Y, Fzg(8).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg9_DblClick(sender As Object, e As EventArgs) Handles lblFzg9.DoubleClick
        If Fzg(9).FMS <> "" Then
            If Fzg(9).Position.Y > 30 Then
                CenterMapLatLon(Fzg(9).Position.Y, Fzg(9).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg10_DblClick(sender As Object, e As EventArgs) Handles lblFzg10.DoubleClick
        If Fzg(10).FMS <> "" Then
            If Fzg(10).Position.Y > 30 Then
                CenterMapLatLon(Fzg(10).Position.Y, Fzg(10).Position.X, True)
            End If
        End If
    End Sub

    Private Sub lblFzg11_DblClick(sender As Object, e As EventArgs) Handles lblFzg11.DoubleClick
        If Fzg(11).FMS <> "" Then
            If Fzg(11).Position.Y > 30 Then
                CenterMapLatLon(Fzg(11).Position.Y, Fzg(11).Position.X, True)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Checks the connection, reconnects on failure and switches between the primary and backup
    ''' server.
    ''' </summary>
    Private Sub TimerCheckConnect_Tick(sender As Object, e As EventArgs) Handles TimerCheckConnect.Tick
        ' The timer is stopped during the work and restarted at the end, so a slow connect cannot
        ' cause overlapping ticks. The Catch swallows errors so the restart below is always
        ' reached.
        TimerCheckConnect.Enabled = False
        Try
            If Not cl.IsConnected Then
                ' DisconnectCount counts consecutive ticks on which cl was down, and a primary
                ' reconnect is tried on each of those ticks.
                DisconnectCount = DisconnectCount + 1
                If Server1Adr <> "" And Server1Port > 0 Then
                    cl.Connect(Server1Adr, Server1Port)
                End If
                ' The backup server is used only from the fourth consecutive failed tick on. With
                ' the 8000 ms interval set below, that is about 24 seconds after the first
                ' failure.
                If DisconnectCount > 3 And
                        Not cl2.IsConnected Then
                    If Server2Adr <> "" And Server2Port > 0 Then
                        If InternetWaehlen = 1 Then
                            Dim flags As Integer
                            InternetGetConnectedState(flags, 0)
                            ' Only bit 1 of the returned flags is tested. When it is clear, a
                            ' dial-up through InternetDial is tried before cl2 connects.
                            Dim bOnline As Boolean = (flags And 1) = 1
                            If Not bOnline Then
                                If InternetDial(CType(Me.Handle, IntPtr), "sdsds", 32768, mlConnection, 0) Then
                                    lblClientStatus.Text = "Online-Fehler"
                                End If
                            End If
                        End If
                        ' The connect to cl2 runs whether or not dialing took place, whenever the
                        ' backup address and port are set.
                        cl2.Connect(Server2Adr, Server2Port)
                    End If
                End If
            Else
                ' Once the primary is up, the failure count is reset and the backup link is
                ' dropped. A dial-up connection held in mlConnection is also hung up.
                DisconnectCount = 0
                If cl2.IsConnected Then
                    cl2.Disconnect()
                End If
                If InternetWaehlen = 1 AndAlso mlConnection <> 0 Then
                    Dim rc As Integer = InternetHangUp(mlConnection, 0)
                End If

            End If
            ' wenn 130 Sekunden keine KeepAlive-Nachricht von Server kam: Neustart-Versuch
            If Now.Subtract(LastDataReceived).TotalSeconds > 130 Then
                ' If no data has been received for more than 130 seconds, both links are dropped.
                ' The next tick then sees cl disconnected and runs the reconnect path above.
                If Server1Adr <> "" And Server1Port > 0 Then
                    If cl.IsConnected Then
                        cl.Disconnect()
                    End If
                End If
                If Server2Adr <> "" And Server2Port > 0 Then
                    If cl2.IsConnected Then
                        cl2.Disconnect()
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
        ' Any interval set elsewhere is replaced, so every later check runs 8 seconds after the
        ' previous one finished.
        TimerCheckConnect.Interval = 8000
        TimerCheckConnect.Enabled = True
    End Sub

    Private Sub TimerKeepalive2_Tick(sender As Object, e As EventArgs) Handles TimerKeepalive2.Tick
        If cl2.IsConnected Then
            Dim s As String
            s = EigeneKennung
            If s = "" Then s = "999111999"
            ' A keepalive frame is ":KA:", the delimiter, the own identifier and the delimiter
            ' again. It is encrypted with AAFServerKey and terminated by CRLF, and "999111999" is
            ' sent when no own identifier is set.
            cl2.SendData(Encrypt(":KA:" & Delimiter & s & Delimiter, AAFServerKey) & vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Sends the same keepalive frame on the primary client as TimerKeepalive2 sends on cl2.
    ''' </summary>
    Private Sub TimerKeepalive1_Tick(sender As Object, e As EventArgs) Handles TimerKeepalive1.Tick
        If cl.IsConnected Then
            Dim s As String
            s = EigeneKennung
            If s = "" Then s = "999111999"
            cl.SendData(Encrypt(":KA:" & Delimiter & s & Delimiter, AAFServerKey) & vbCrLf)
        End If
        ' The flag is set before the check, so the weather check runs on the first tick only,
        ' whatever its outcome.
        If Not WetterInitialDone Then
            WetterInitialDone = True
            ' And binds tighter than AndAlso, so the age and interval tests run only when
            ' WetterAktuell exists. A refresh needs data at least WetterInterval minutes old and
            ' an interval above 1.
            If WetterAktuell IsNot Nothing AndAlso Now.Subtract(WetterAktuell.TimeUpdate).TotalMinutes >= WetterInterval And WetterInterval > 1 Then
                ' The weather is requested for the current map center, passing Y as the first
                ' coordinate and X as the second.
                Dim p As PointF = GetCenterLatLon()
                GetWetterAsync(p.Y, p.X, False)
            End If
        End If

    End Sub

    Private Sub btnEinsatzDoku_Click(sender As Object, e As EventArgs) Handles btnEinsatzDoku.Click
        ' TopMost is cleared first so that the documentation windows can come to the front over
        ' this form.
        If TopMost Then TopMost = False

        FrmEDoku.Show()
        FrmEDoku.Opacity = 100
        ' DoEvents lets the newly shown windows process their messages before their z-order is
        ' changed.
        My.Application.DoEvents()
        If EDAkt.Aktiv = 0 Then
            FrmEDokuEListe.Show()
            FrmEDokuEListe.Opacity = 100
        End If
        FrmEDoku.BringToFront()
        If FrmEDoku.WindowState = FormWindowState.Minimized Then
            FrmEDoku.WindowState = FormWindowState.Normal
        End If
        My.Application.DoEvents()
        FrmEDoku.ShowInTaskbar = True
        FrmEDoku.BringToFront()
        My.Application.DoEvents()
        ' When EDAkt.Aktiv is 0, the list form is brought to front after FrmEDoku, so the list
        ' ends up on top.
        If EDAkt.Aktiv = 0 Then
            FrmEDokuEListe.BringToFront()
        End If

        If EDAkt.Aktiv = 0 Then
            If FrmEDokuEListe.WindowState = FormWindowState.Minimized Then
                FrmEDokuEListe.WindowState = FormWindowState.Normal
            End If
        End If
    End Sub

    Private Sub lblStatus3_Click(sender As Object, e As EventArgs) Handles lblStatus3.Click
        ' A click clears the status text and color first. The Tag is left unchanged.
        lblStatus3.Text = ""
        lblStatus3.BackColor = Color.FromKnownColor(KnownColor.Control)
        If lblStatus3.Tag IsNot Nothing Then
            ' When the Tag begins with "http" in any letter case, it is passed to Process.Start
            ' and opened with the system's default handler.
            If lblStatus3.Tag.ToString.ToLower.StartsWith("http") Then
                Dim myProcessStartInfo As System.Diagnostics.ProcessStartInfo
                myProcessStartInfo = New System.Diagnostics.ProcessStartInfo(lblStatus3.Tag.ToString)
                Process.Start(myProcessStartInfo)
            End If
        End If
    End Sub

    Private Sub lblStatus3_MouseHover(sender As Object, e As EventArgs) Handles lblStatus3.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, lblStatus3.Text)
    End Sub

    Private Sub lblStatus3_MouseMove(sender As Object, e As MouseEventArgs) Handles lblStatus3.MouseMove
        ' ToolTip1 is shared by many controls, so the title is cleared here to keep an earlier
        ' "Meldender:" or vehicle title from appearing on this label.
        ToolTip1.ToolTipTitle = ""
    End Sub

    Private Sub lblStichwort_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lblStichwort.MouseDoubleClick, lblOrtStrasse.MouseDoubleClick
        ' A height above 10 counts as shown. The row toggles between 0 and Tlp1Row0, and the two
        ' menu items always show the opposite action.
        If tlp1.RowStyles(0).Height > 10 Then
            tlp1.RowStyles(0).Height = 0
            mniKC_EinsatzdatenAUS.Visible = False
            mniKC_EinsatzdatenEIN.Visible = True
        Else
            tlp1.RowStyles(0).Height = Tlp1Row0
            mniKC_EinsatzdatenAUS.Visible = True
            mniKC_EinsatzdatenEIN.Visible = False
        End If

    End Sub

    Private Sub lblText_MouseHover(sender As Object, e As EventArgs) Handles lblText.MouseHover, lblStichwort.MouseHover, lblOrtStrasse.MouseHover
        ' The tooltip is set only when a caller name or phone number exists. Otherwise the control
        ' keeps whatever tooltip it had before.
        If EinsatzAkt.MeldenderName <> "" Or EinsatzAkt.MeldenderTel <> "" Then
            Dim s As String
            s = EinsatzAkt.MeldenderName & vbCrLf & EinsatzAkt.MeldenderTel
            ToolTip1.ToolTipTitle = "Meldender:"
            ToolTip1.SetToolTip(sender, s)
        End If
    End Sub

    Private Sub chkLabelEbene_CheckedChanged(sender As Object, e As EventArgs) Handles chkLabelEbene1.CheckedChanged, chkLabelEbene2.CheckedChanged, chkLabelEbene3.CheckedChanged, chkLabelEbene4.CheckedChanged, chkLabelEbene5.CheckedChanged, chkLabelEbene6.CheckedChanged
        ' One handler serves all six boxes, so it rewrites entries 1 to 6 of ShowLabelEbene as 1
        ' or 0 from the current check states. Entry 0 is not touched.
        If chkLabelEbene1.Checked Then
            ShowLabelEbene(1) = 1
        Else
            ShowLabelEbene(1) = 0
        End If
        If chkLabelEbene2.Checked Then
            ShowLabelEbene(2) = 1
        Else
            ShowLabelEbene(2) = 0
        End If
        If chkLabelEbene3.Checked Then
            ShowLabelEbene(3) = 1
        Else
            ShowLabelEbene(3) = 0
        End If
        If chkLabelEbene4.Checked Then
            ShowLabelEbene(4) = 1
        Else
            ShowLabelEbene(4) = 0
        End If
        If chkLabelEbene5.Checked Then
            ShowLabelEbene(5) = 1
        Else
            ShowLabelEbene(5) = 0
        End If
        If chkLabelEbene6.Checked Then
            ShowLabelEbene(6) = 1
        Else
            ShowLabelEbene(6) = 0
        End If

        ' The objects are rebuilt from the new flags before the map is repainted.
        ShowObjekte()
        MapPaint()
    End Sub

    Private Sub chkLabelEbene_MouseHover(sender As Object, e As EventArgs) Handles chkLabelEbene1.MouseHover, chkLabelEbene2.MouseHover, chkLabelEbene3.MouseHover, chkLabelEbene4.MouseHover, chkLabelEbene5.MouseHover, chkLabelEbene6.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Beschriftung anzeigen")
    End Sub

    Private Sub lblEntfernung_MouseHover(sender As Object, e As EventArgs) Handles lblEntfernung.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Entfernung zum Einsatzort (Luftlinie)")
    End Sub

    Private Sub lblMessen_MouseHover(sender As Object, e As EventArgs) Handles lblMessen.MouseHover
        ToolTip1.ToolTipTitle = "Entfernung Messen"
        ToolTip1.SetToolTip(sender, "STRG-Klick auf Karte zum Entfernungen Messen")
    End Sub

    Private Sub lblClientStatus_MouseHover(sender As Object, e As EventArgs) Handles lblClientStatus.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Status der Server-Verbindung")
    End Sub

    Private Sub lblFzg_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles lblFzg11.GiveFeedback, lblFzg10.GiveFeedback, lblFzg9.GiveFeedback, lblFzg8.GiveFeedback, lblFzg7.GiveFeedback, lblFzg6.GiveFeedback, lblFzg5.GiveFeedback, lblFzg4.GiveFeedback, lblFzg3.GiveFeedback, lblFzg2.GiveFeedback, lblFzg1.GiveFeedback, lblFzg0.GiveFeedback

        ' With the default cursors turned off, this handler sets the cursor for every feedback
        ' event of the drag.
        e.UseDefaultCursors = False

        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            Cursor.Current = Cursors.Cross
            DragDropActive = True
            ' DragDropID holds the raw Tag value, such as 203, not the Fzg index 3.
            DragDropID = CInt(CType(sender, Label).Tag)
        Else
            Cursor.Current = Cursors.Default
            DragDropActive = False
        End If

    End Sub

    Private Sub lblFzg_MouseHover(sender As Object, e As EventArgs) Handles lblFzg10.MouseHover, lblFzg9.MouseHover, lblFzg8.MouseHover, lblFzg7.MouseHover, lblFzg6.MouseHover, lblFzg5.MouseHover, lblFzg4.MouseHover, lblFzg3.MouseHover, lblFzg2.MouseHover, lblFzg1.MouseHover, lblFzg0.MouseHover
        Try
            ' Val returns 0 for a non-numeric tag, which falls outside 200 to 300 and only clears
            ' the title. The Catch swallows any further error.
            Dim k As Integer = CInt(Val(CType(sender, Label).Tag))
            If k >= 200 And k <= 300 Then
                k = k - 200
                If Fzg(k) IsNot Nothing Then
                    Dim s As String = ""
                    ToolTip1.ToolTipTitle = Fzg(k).Funkrufname
                    If Fzg(k).Funkrufname <> Fzg(k).Name And Fzg(k).Name <> "" Then
                        ToolTip1.ToolTipTitle &= " (" & Fzg(k).Name & ")"
                    End If
                    ' The status is shown only when it is above 0 and less than two days old.
                    If Fzg(k).Status > 0 And Now.Subtract(Fzg(k).ZeitStatus).TotalDays < 2 Then
                        ToolTip1.ToolTipTitle &= " - Status " & Fzg(k).Status.ToString & " um " & Fzg(k).ZeitStatus.ToString("HH:mm dd.MM.yy")
                    End If
                    ' The position time and the double-click hint are shown only when both
                    ' coordinates are non-zero. The three action hints below are always added.
                    If (Fzg(k).Position.X <> 0) And (Fzg(k).Position.Y <> 0) Then
                        s = "Letzte Position: " & Fzg(k).ZeitPosition.ToString("HH:mm:ss dd.MM.yy") & vbCrLf &
                            "Doppelklick => Zum Fahrzeug auf Karte" & vbCrLf
                    End If
                    s &= "STRG-Klick => Als eigenes Fahrzeug setzen" & vbCrLf
                    s &= "Drag & Drop auf Karte => Position setzen" & vbCrLf
                    s &= "Rechtsklick => Status setzen, Ansicht wählen"
                    ToolTip1.SetToolTip(sender, s)
                End If
            Else
                ToolTip1.ToolTipTitle = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblFzg0_MouseDown(sender As Object, e As MouseEventArgs) Handles lblFzg11.MouseDown, lblFzg10.MouseDown, lblFzg9.MouseDown, lblFzg8.MouseDown, lblFzg7.MouseDown, lblFzg6.MouseDown, lblFzg5.MouseDown, lblFzg4.MouseDown, lblFzg3.MouseDown, lblFzg2.MouseDown, lblFzg1.MouseDown, lblFzg0.MouseDown
        Dim oLbl As Label
        oLbl = CType(sender, Label)
        ' lblFzgSelected and mnuFzgStatus.Tag keep the raw tag so that the context menu knows
        ' which vehicle it was opened for.
        lblFzgSelected = oLbl.Tag.ToString
        mnuFzgStatus.Tag = oLbl.Tag
        Try
            Dim k As Integer = CInt(Val(lblFzgSelected)) - 200
            ' A tag below 200 gives an index below LBound(Fzg) and exits here. Because Exit Sub
            ' leaves the whole method, MouseKlickPosL is not updated in that case.
            If k < LBound(Fzg) Then Exit Sub
            ' The same Y above 30 rule as in the double-click handlers decides whether deleting
            ' the position is offered.
            If Fzg(k).Position.Y > 30 Then
                mniFzgPositionLoeschen.Visible = True
            Else
                mniFzgPositionLoeschen.Visible = False
            End If
            ' And binds tighter than Or: the radio menu appears when the TMO bit is set and ISSI1
            ' has exactly 7 characters, or whenever TETRAmode is 2.
            If (TC And TCfeature.TMO) = TCfeature.TMO And Fzg(k).ISSI1.Length = 7 Or TETRAmode = 2 Then
                mniFzgDigitalfunk.Visible = True

                ' The locate items need the LIP bit as well. Each of the three appears only for a
                ' non-empty ISSI and is labeled with that ISSI's name.
                If (TC And TCfeature.LIP) = TCfeature.LIP Then
                    If Fzg(k).ISSI1 <> "" Then
                        mniFzgDigiOrten1.Text = Fzg(k).ISSI1name & " Orten"
                        mniFzgDigiOrten1.Visible = True
                    Else
                        mniFzgDigiOrten1.Visible = False
                    End If
                    If Fzg(k).ISSI2 <> "" Then
                        mniFzgDigiOrten2.Text = Fzg(k).ISSI2name & " Orten"
                        mniFzgDigiOrten2.Visible = True
                    Else
                        mniFzgDigiOrten2.Visible = False
                    End If
                    If Fzg(k).ISSI3 <> "" Then
                        mniFzgDigiOrten3.Text = Fzg(k).ISSI3name & " Orten"
                        mniFzgDigiOrten3.Visible = True
                    Else
                        mniFzgDigiOrten3.Visible = False
                    End If
                Else
                    mniFzgDigiOrten1.Visible = False
                    mniFzgDigiOrten2.Visible = False
                    mniFzgDigiOrten3.Visible = False
                End If


                ' The SDS items depend only on which ISSI values are non-empty, not on the LIP
                ' bit.
                If Fzg(k).ISSI1 <> "" Then
                    mniFzgDigiSDS1.Text = "SDS an " & Fzg(k).ISSI1name
                    mniFzgDigiSDS1.Visible = True
                Else
                    mniFzgDigiSDS1.Visible = False
                End If
                If Fzg(k).ISSI2 <> "" Then
                    mniFzgDigiSDS2.Text = "SDS an " & Fzg(k).ISSI2name
                    mniFzgDigiSDS2.Visible = True
                Else
                    mniFzgDigiSDS2.Visible = False
                End If
                If Fzg(k).ISSI3 <> "" Then
                    mniFzgDigiSDS3.Text = "SDS an " & Fzg(k).ISSI3name
                    mniFzgDigiSDS3.Visible = True
                Else
                    mniFzgDigiSDS3.Visible = False
                End If


            Else
                mniFzgDigitalfunk.Visible = False
            End If
        Catch ex As Exception

        End Try

        ' The left-button press point is kept as the origin for MouseMove's drag threshold.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            MouseKlickPosL = e.Location
        End If


    End Sub

    Private Sub lblFzg0_MouseMove(sender As Object, e As MouseEventArgs) Handles lblFzg11.MouseMove, lblFzg10.MouseMove, lblFzg9.MouseMove, lblFzg8.MouseMove, lblFzg7.MouseMove, lblFzg6.MouseMove, lblFzg5.MouseMove, lblFzg4.MouseMove, lblFzg3.MouseMove, lblFzg2.MouseMove, lblFzg1.MouseMove, lblFzg0.MouseMove
        ' A drag starts only while the left button is held and the pointer has moved more than 10
        ' pixels horizontally or more than 8 vertically from the press point.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left And
        (Math.Abs(e.X - MouseKlickPosL.X) > 10 Or Math.Abs(e.Y - MouseKlickPosL.Y) > 8) Then
            Dim lbl As Label = CType(sender, Label)
            ' DoDragDrop returns only when the drag ends, so the two assignments below run
            ' afterwards. During the drag, GiveFeedback sets these values.
            lbl.DoDragDrop(lbl, DragDropEffects.Copy)
            DragDropActive = True
            DragDropID = CInt(lbl.Tag)
        End If
    End Sub

End Class
