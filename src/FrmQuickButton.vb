''' <summary>
''' Floating navigation bar that brings the application's other windows to the front, with most
''' buttons doing nothing unless an operation is loaded (EDAkt.Aktiv = 1). The form is dragged by
''' holding the left button on btnMove, and its position and visibility are stored in My.Settings so
''' that Load can restore them. Whenever the bar is shown or hidden, the navigation-bar menu item in
''' FrmEDoku is checked or unchecked to match. ElisteAkt fills a menu with the operations of the
''' last eight days, and picking one runs mniEListe_Click, which makes it the active operation in
''' the shared EDAkt and EinsatzAkt state.
''' </summary>
Public Class FrmQuickButton
    Dim FormIsMoving As Boolean = False
    ''' <summary>
    ''' Cursor offset inside the client area, taken at mouse-down and subtracted during the drag so
    ''' the grabbed point stays under the cursor.
    ''' </summary>
    Dim FormMoveMousePos As New Point(0, 0)

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Extended style 0x80 is WS_EX_TOOLWINDOW, which keeps the bar out of the taskbar and
            ' the Alt+Tab list.
            cp.ExStyle = cp.ExStyle Or &H80
            Return cp
        End Get
    End Property

    Private Sub btnKarte_Click(sender As Object, e As EventArgs) Handles btnKarte.Click
        Form1.Show()
        Form1.BringToFront()
    End Sub

    Private Sub btnLage_Click(sender As Object, e As EventArgs) Handles btnLage.Click
        If EDAkt.Aktiv = 1 Then
            FrmEDokuLage.Show()
            ' A minimized window is restored to its saved state first; if that saved state is
            ' itself Minimized, the next check maximizes it so the window actually appears.
            If FrmEDokuLage.WindowState = FormWindowState.Minimized Then
                FrmEDokuLage.WindowState = My.Settings.FrmEDokuLageWindow
            End If

            If FrmEDokuLage.WindowState = FormWindowState.Minimized Then
                FrmEDokuLage.WindowState = FormWindowState.Maximized
            End If
            FrmEDokuLage.BringToFront()
            FrmEDokuLage.Focus()
        End If
    End Sub

    Private Sub btnEinsatzdoku_Click(sender As Object, e As EventArgs) Handles btnEinsatzdoku.Click
        FrmEDoku.Show()
        FrmEDoku.BringToFront()
        FrmEDoku.Opacity = 100
        ' With no operation loaded, the operation list is shown as well so the user can pick one.
        If EDAkt.Aktiv = 0 Then
            FrmEDokuEListe.Show()
            FrmEDokuEListe.Opacity = 100
        End If
        FrmEDoku.BringToFront()

        If FrmEDoku.WindowState = FormWindowState.Minimized Then
            FrmEDoku.WindowState = FormWindowState.Normal
        End If

        ' Lets pending show and paint messages run before the list is raised, so it ends up above
        ' FrmEDoku.
        My.Application.DoEvents()
        If EDAkt.Aktiv = 0 Then FrmEDokuEListe.BringToFront()
        If EDAkt.Aktiv = 0 Then
            If FrmEDokuEListe.WindowState = FormWindowState.Minimized Then
                FrmEDokuEListe.WindowState = FormWindowState.Normal
            End If
        End If

    End Sub

    Private Sub btnMeldungen_Click(sender As Object, e As EventArgs) Handles btnMeldungen.Click
        If EDAkt.Aktiv = 1 Then
            FrmEDokuMeldungEdit.Show()
            If FrmEDokuMeldungEdit.WindowState = FormWindowState.Minimized Then
                FrmEDokuMeldungEdit.WindowState = FormWindowState.Normal
            End If
            FrmEDokuMeldungEdit.BringToFront()
        End If
    End Sub

    Private Sub btnPersonal_Click(sender As Object, e As EventArgs) Handles btnPersonal.Click
        If EDAkt.Aktiv = 1 Then
            FrmEDokuPersonal.Show()
            FrmEDokuPersonal.BringToFront()
        End If
    End Sub

    Private Sub btnAufträge_Click(sender As Object, e As EventArgs) Handles btnAufträge.Click
        If EDAkt.Aktiv = 1 Then
            FrmEDokuAuftraege.Show()
            If FrmEDokuAuftraege.WindowState = FormWindowState.Minimized Then
                FrmEDokuAuftraege.WindowState = FormWindowState.Normal
            End If
            FrmEDokuAuftraege.BringToFront()
        End If
    End Sub

    Private Sub btnEinheiten_Click(sender As Object, e As EventArgs) Handles btnEinheiten.Click
        If EDAkt.Aktiv = 1 Then
            FrmEDokuEinheiten.Show()
            If FrmEDokuEinheiten.WindowState = FormWindowState.Minimized Then
                FrmEDokuEinheiten.WindowState = My.Settings.FrmEDokuEinheitenWindow
            End If
            If FrmEDokuEinheiten.WindowState = FormWindowState.Minimized Then
                FrmEDokuEinheiten.WindowState = FormWindowState.Normal
            End If
            FrmEDokuEinheiten.BringToFront()
        End If
    End Sub

    Private Sub btnPatienten_Click(sender As Object, e As EventArgs) Handles btnPatienten.Click
        If EDAkt.Aktiv = 1 Then
            FrmEDokuPatienten.Show()
            FrmEDokuPatienten.BringToFront()
        End If
    End Sub


    Private Sub btnMove_MouseDown(sender As Object, e As MouseEventArgs) Handles btnMove.MouseDown
        ' Bitwise test, so it still holds when another mouse button is pressed at the same time.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            FormIsMoving = True
            'Hält die aktuelle Mausposition relativ zum aktuellen Formular also das Formular muss nicht in die obere linke Bildschirmecke verschoben werden
            FormMoveMousePos = PointToClient(MousePosition)
        End If
    End Sub

    Private Sub btnMove_MouseMove(sender As Object, e As MouseEventArgs) Handles btnMove.MouseMove
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Example: grabbed at client point (20,10) and the cursor now at screen (500,300)
            ' gives Left 480 and Top 290.
            Left = MousePosition.X - FormMoveMousePos.X
            Top = MousePosition.Y - FormMoveMousePos.Y
        End If
    End Sub

    Private Sub btnMove_MouseUp(sender As Object, e As MouseEventArgs) Handles btnMove.MouseUp
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            FormIsMoving = False
            ' The position is saved only when the drag ends, not on every move.
            My.Settings.FrmQuickButtonPosition = Location
        End If
    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The form is hidden, not closed, and the stored False keeps it hidden at the next start.
        My.Settings.FrmQuickButtonPosition = Location
        My.Settings.FrmQuickButtonVisible = False
        Visible = False
    End Sub

    Private Sub FrmQuickButton_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub FrmQuickButton_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The saved position goes through SetOnScreen before it is applied.
        Location = SetOnScreen(My.Settings.FrmQuickButtonPosition)
        Visible = My.Settings.FrmQuickButtonVisible
        If Visible Then
            FrmEDoku.mniAnsichtNavigationsleiste.Checked = True
        Else
            FrmEDoku.mniAnsichtNavigationsleiste.Checked = False
        End If
    End Sub

    Private Sub FrmQuickButton_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Runs on every show or hide, including btnClose, so the check mark in FrmEDoku always
        ' matches.
        If Visible Then
            FrmEDoku.mniAnsichtNavigationsleiste.Checked = True
        Else
            FrmEDoku.mniAnsichtNavigationsleiste.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds mnuEliste from EListe; items are cleared first, so handlers attached in earlier
    ''' runs go away with their items.
    ''' </summary>
    Public Sub ElisteAkt()
        Dim Bg As System.Drawing.Color
        Dim Anz As Integer = 0


        mnuEliste.Items.Clear()
        ' Walks from the upper bound down, so higher indices appear at the top of the menu; empty
        ' slots are skipped.
        For i As Integer = UBound(EListe) To LBound(EListe) Step -1
            If EListe(i) IsNot Nothing Then
                ' An end time earlier than the start time marks the entry yellow.
                If EListe(i).ZeitEnde < EListe(i).ZeitBeginn Then
                    Bg = Color.Yellow
                Else
                    Bg = Color.FromKnownColor(KnownColor.Control)
                End If

                ' Only operations that began less than eight days ago are listed; one that began
                ' 7.5 days ago is shown, one that began 8 days ago is not.
                If Now.Subtract(EListe(i).ZeitBeginn).TotalDays < 8 Then
                    Dim txt As String
                    txt = ""
                    If EListe(i).EinsatzNr.Trim <> "" Then txt = EListe(i).EinsatzNr.Trim & ": "

                    ' The text reads "EinsatzNr: Ort, Strasse Hausnummer, StichwortText", and the
                    ' number prefix is left out when it is blank.
                    txt = txt & EListe(i).Ort + ", " + Format(EListe(i).Strasse + " " + EListe(i).Hausnummer, "").Trim + ", " + EListe(i).StichwortText
                    Dim NeuMenuItem As ToolStripMenuItem = mnuEliste.Items.Add(txt)
                    NeuMenuItem.Name = EListe(i).EID
                    ' The click handler reads the EID from Tag.
                    NeuMenuItem.Tag = EListe(i).EID
                    NeuMenuItem.BackColor = Bg
                    AddHandler NeuMenuItem.Click, AddressOf mniEListe_Click

                    Anz = Anz + 1

                End If
            End If
        Next i
        ' The tooltip mentions the right-click menu only when at least one entry was added.
        If Anz > 0 Then
            ToolTip1.SetToolTip(btnEinsatzdoku, "Zeige Einsatzdoku" + vbNewLine + "Rechtsklick: Einsatz Auswählen")
        Else
            ToolTip1.SetToolTip(btnEinsatzdoku, "Zeige Einsatzdoku")

        End If
    End Sub

    Private Sub mniEListe_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' If FrmEDoku was hidden, it is shown and the code pauses 180 ms before the operation
            ' is loaded.
            If FrmEDoku.Visible = False Then
                FrmEDoku.Show()
                FrmEDoku.Opacity = 100
                Sleep(180)
            End If

            Dim mni As ToolStripMenuItem = sender


            ' Items without a Tag do nothing; any exception ends the sequence at that step without
            ' a message.
            If mni.Tag IsNot Nothing Then
                FrmEDoku.EinsatzDokuDatenLoeschen()
                ' The six sections of the operation are reset to the defaults at indices 0 to 5.
                EDAkt.Abschnitte(0) = EDVorgabenAbschnitt(0)
                EDAkt.Abschnitte(1) = EDVorgabenAbschnitt(1)
                EDAkt.Abschnitte(2) = EDVorgabenAbschnitt(2)
                EDAkt.Abschnitte(3) = EDVorgabenAbschnitt(3)
                EDAkt.Abschnitte(4) = EDVorgabenAbschnitt(4)
                EDAkt.Abschnitte(5) = EDVorgabenAbschnitt(5)
                EDAkt.Aktiv = 1
                FrmEDoku.SetzeListen()
                ' Dependent detail windows are closed so none keep showing data from the previous
                ' operation.
                FrmEDokuEinheiten.Close()
                FrmEDokuPersonal.Close()
                FrmEDokuMat.Close()
                FrmEDokuPersEinh.Close()

                EDZeitUebernommen = Now
                ' The new EID is set only after the old data is cleared and the defaults are
                ' applied; the fields are then enabled and an update is sent with code 1 and this
                ' EID.
                EDAkt.EID = mni.Tag.ToString
                FrmEDoku.EinsatzDokuFelderAktiv(True)

                FrmEDoku.SendeUpdate(1, EDAkt.EID)
                FrmEDokuEListe.Hide()

                ' Marks the map side active as well and refreshes the map context menu so it
                ' reflects the loaded operation.
                EinsatzAkt.Aktiv = 1
                Form1.SetzeKontextMenuKarte()
                GoogleLatIDs = ""
                FrmEDoku.Show()
                FrmEDoku.Opacity = 100
                If FrmEDoku.WindowState = FormWindowState.Minimized Then
                    FrmEDoku.WindowState = FormWindowState.Normal
                End If

                FrmEDoku.BringToFront()
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
