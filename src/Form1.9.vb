' Keeps the per-vehicle label tags in step with FzgOffset, applies the saved start-up view and map
' settings, shuts the program down, and pans the tiled map with the arrow keys. Arrow keys move
' PictureBox1 inside Panel1. When an edge of the picture leaves a gap in the panel, the picture is
' moved back by whole 256-pixel tiles through PicShift and SetTiles, while TileLoadActive blocks
' further key handling. Closing sets AppClosing, saves settings, closes the connections and the
' GPS serial port, may start Update.bat, then ends the process.
Imports System.Net.Sockets
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Management
Imports System.Device.Location

Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

#End Region

#Region "Header"

    ''' <summary>
    ''' Calls from other threads are re-sent to the UI thread through Invoke, and nothing happens if
    ''' the form is already disposed. On the UI thread, each of the twelve labels gets a consecutive
    ''' number as its Tag, starting at 200 plus FzgOffset.
    ''' </summary>
    Public Sub FzgTagUpdate()
        If Me.InvokeRequired Then
            Dim d As New FzgTagUpdateDelegate(AddressOf FzgTagUpdate)
            If Me.IsDisposed = False Then
                Me.Invoke(d)
            End If
        Else
            ' With FzgOffset = 12, lblFzg0 gets "212" and lblFzg11 gets "223", so the tags always
            ' form a block of twelve consecutive values.
            lblFzg0.Tag = (200 + FzgOffset).ToString
            lblFzg1.Tag = (201 + FzgOffset).ToString
            lblFzg2.Tag = (202 + FzgOffset).ToString
            lblFzg3.Tag = (203 + FzgOffset).ToString
            lblFzg4.Tag = (204 + FzgOffset).ToString
            lblFzg5.Tag = (205 + FzgOffset).ToString
            lblFzg6.Tag = (206 + FzgOffset).ToString
            lblFzg7.Tag = (207 + FzgOffset).ToString
            lblFzg8.Tag = (208 + FzgOffset).ToString
            lblFzg9.Tag = (209 + FzgOffset).ToString
            lblFzg10.Tag = (210 + FzgOffset).ToString
            lblFzg11.Tag = (211 + FzgOffset).ToString
        End If
    End Sub

    ''' <summary>
    ''' Sets the map center, map source, zoom and the two centering toggles from start values, and
    ''' styles the matching buttons and menu items. Any exception is logged, and the remaining steps
    ''' are skipped.
    ''' </summary>
    Public Sub StartEinstellungenSetzen()
        Try
            ' The home position is used only if both coordinates are nonzero. Otherwise the center
            ' stored in My.Settings is used.
            If HeimatPosition.X <> 0 And HeimatPosition.Y <> 0 Then
                CenterPos = HeimatPosition
            Else
                CenterPos = New PointF(My.Settings.MapCenterX, My.Settings.MapCenterY)
            End If
            ' A center outside the accepted range is replaced by a fixed point. For example, a
            ' stored Y of 70 exceeds 65, so both X and Y are overwritten.
            If CenterPos.X < -10 Or CenterPos.Y > 65 Or CenterPos.Y < 10 Then
                CenterPos.X = 9.185F
                CenterPos.Y = 50.204F
            End If
            MapTypeShowCustom = False
            btnMapType3.Image = Nothing
            ' Val reads a leading number, so "3" selects source 3 and "h" gives 0 here. The
            ' letters "h" and "r" (any case) then force source 1 or 2 and also set MapTypeStr.
            If Val(StartKarte) > 0 And Val(StartKarte) < 10 Then MapSourceNum = CInt(Val(StartKarte))
            If StartKarte.ToLower = "h" Then MapTypeStr = "h" : MapSourceNum = 1
            If StartKarte.ToLower = "r" Then MapTypeStr = "r" : MapSourceNum = 2
            ' These menu check marks mirror MapSourceNum. When it is between 1 and 9, exactly one
            ' item is checked.
            If MapSourceNum = 1 Then mniMapSource1.Checked = True Else mniMapSource1.Checked = False
            If MapSourceNum = 2 Then mniMapSource2.Checked = True Else mniMapSource2.Checked = False
            If MapSourceNum = 3 Then mniMapSource3.Checked = True Else mniMapSource3.Checked = False
            If MapSourceNum = 4 Then mniMapSource4.Checked = True Else mniMapSource4.Checked = False
            If MapSourceNum = 5 Then mniMapSource5.Checked = True Else mniMapSource5.Checked = False
            If MapSourceNum = 6 Then mniMapSource6.Checked = True Else mniMapSource6.Checked = False
            If MapSourceNum = 7 Then mniMapSource7.Checked = True Else mniMapSource7.Checked = False
            If MapSourceNum = 8 Then mniMapSource8.Checked = True Else mniMapSource8.Checked = False
            If MapSourceNum = 9 Then mniMapSource9.Checked = True Else mniMapSource9.Checked = False
            ' Zoom is set one level below StartZoom. ZoomIn(False) runs at the end under the same
            ' StartZoom > 10 condition, after the buttons are styled.
            If StartZoom > 10 Then Zoom = StartZoom - 1
            ' Start values other than 0 or 1 leave CenterFzg and CenterZiel unchanged.
            If StartCenterFzg = 0 Then CenterFzg = False
            If StartCenterFzg = 1 Then CenterFzg = True
            If StartCenterZiel = 0 Then CenterZiel = False
            If StartCenterZiel = 1 Then CenterZiel = True
            ' An active toggle shows as a flat green button. An inactive one gets the standard
            ' style and control color.
            If CenterFzg Then
                btnCenterFzg.FlatStyle = FlatStyle.Flat
                btnCenterFzg.BackColor = Color.FromArgb(63, 255, 63)
            Else
                btnCenterFzg.FlatStyle = FlatStyle.Standard
                btnCenterFzg.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
            If CenterZiel Then
                btnCenterZiel.FlatStyle = FlatStyle.Flat
                btnCenterZiel.BackColor = Color.FromArgb(63, 255, 63)
            Else
                btnCenterZiel.FlatStyle = FlatStyle.Standard
                btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
            If StartZoom > 10 Then
                ZoomIn(False)
            End If
        Catch ex As Exception
            ErrLogWrite("StartEinstellungenSetzen:" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' AppClosing is set first so other code can see that shutdown has begun.
    ''' </summary>
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        AppClosing = True
        If TimerGPS.Enabled Then
            TimerGPS.Stop()
            TimerGPS.Start()
        End If

        ' Child forms that are still visible are closed, and DoEvents lets their pending messages
        ' run before settings are saved.
        If FrmEDoku.Visible Then FrmEDoku.Close()
        If FrmEDokuEListe.Visible Then FrmEDokuEListe.Close()
        My.Application.DoEvents()

        Sleep(1)
        ' SettingsSave runs before My.Settings.Save, so any values it assigns to My.Settings are
        ' included when they are persisted.
        SettingsSave()
        My.Settings.Save()

        Try
            ' Exceptions while disconnecting or closing the port are swallowed, so the shutdown
            ' always continues.
            If cl.IsConnected Then
                cl.Disconnect()
            End If
            If cl2.IsConnected Then
                cl2.Disconnect()
            End If
            ' The status label is refreshed and DoEvents is called so the shutdown message is
            ' painted before the port reference is cleared.
            If serialPortGPS.IsOpen Then
                lblStichwort.Text = "Programm wird beendet..."
                serialPortGPS.DiscardOutBuffer()
                serialPortGPS.DiscardInBuffer()
                serialPortGPS.Close()
                lblStichwort.Refresh()
                My.Application.DoEvents()
                Sleep(9)
                serialPortGPS = Nothing
                Sleep(4)
            End If
        Catch ex As Exception

        End Try

        My.Application.DoEvents()

        Try
            ' The update script runs only when AutoUpdate is positive, UpdateOnExit is set, and
            ' Update.bat exists in the current directory.
            If AutoUpdate > 0 And UpdateOnExit Then
                If My.Computer.FileSystem.FileExists("Update.bat") Then
                    Dim processItem As New Process
                    ' Replace is case-sensitive, so only an uppercase ".EXE" is lowered. For
                    ' example, "Prog.EXE" becomes "Prog.exe".
                    Dim myPath As String = Application.ExecutablePath.Replace(".EXE", ".exe")
                    processItem.StartInfo.WorkingDirectory = My.Computer.FileSystem.CurrentDirectory
                    processItem.StartInfo.FileName = "Update.bat"
                    processItem.StartInfo.CreateNoWindow = False
                    ' The executable path is wrapped in quotes so a path with spaces reaches the
                    ' script as a single argument after AppVendor.
                    processItem.StartInfo.Arguments = AppVendor & " " & """" & myPath & """"
                    processItem.Start()

                    ' WaitForExit(0) returns at once, so the script keeps running while this
                    ' process ends.
                    processItem.WaitForExit(0)
                    My.Application.DoEvents()

                End If
            End If

        Catch ex As Exception

        End Try

        End
        Process.GetCurrentProcess.Kill()

    End Sub

    ''' <summary>
    ''' Handles the four plain arrow keys before the focused control sees them, and returns True to
    ''' mark them as handled. keyData includes modifier bits, so a combination such as Shift+Up
    ''' matches no case and returns False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim RetVal As Boolean = False
        Dim Key As Integer = keyData
        Select Case Key
            Case Keys.Up
                ' While a tile shift is in progress, the key is swallowed without moving anything.
                If TileLoadActive Then RetVal = True : Exit Select
                PictureBox1.Top = PictureBox1.Top + 40
                Dim TL As New Point(Tile(0, 0).X, Tile(0, 0).Y)
                Dim MoveX As Integer = 0
                Dim MoveY As Integer = 0
                ' A gap above the picture is closed by shifting whole tile rows. For example, Top
                ' = 40 gives MoveY = -(40 \ 256 + 1) = -1, so the tile origin moves up one row and
                ' Top becomes 40 - 256 = -216.
                If PictureBox1.Top > 0 Then
                    MoveY = -((PictureBox1.Top \ 256) + 1)
                    TL.Y = TL.Y + MoveY
                End If
                ' A gap below is handled the same way in the other direction. For example, a
                ' bottom edge at 550 in a 600-high panel gives MoveY = 50 \ 256 + 1 = 1, and the
                ' picture moves up 256 pixels.
                If PictureBox1.Top + PictureBox1.Height < Panel1.Height Then
                    MoveY = ((Panel1.Height - (PictureBox1.Top + PictureBox1.Height)) \ 256) + 1
                    TL.Y = TL.Y + MoveY
                End If
                ' PicShift moves the existing image by the tile count, Location compensates by 256
                ' pixels per tile, and SetTiles gets the new origin, the negated shift and the
                ' adjusted TileMax bounds. Layout stays suspended until all of this is done, and
                ' then the picture is redrawn.
                If MoveX <> 0 Or MoveY <> 0 Then
                    TileLoadActive = True
                    Panel1.SuspendLayout()
                    PictureBox1.SuspendLayout()
                    PicShift(MoveX, MoveY)
                    PictureBox1.Location = New Point(PictureBox1.Left + MoveX * 256, PictureBox1.Top + MoveY * 256)
                    SetTiles(TL.X, TL.Y, -MoveX, -MoveY, TileMax.X - MoveX, TileMax.Y - MoveY, True)
                    PictureBox1.ResumeLayout()
                    Panel1.ResumeLayout()
                    TileLoadActive = False
                    PbRefresh()
                Else
                    PbRefresh()
                End If
                RetVal = True
            ' Moves the picture up by 40 pixels, with the same tile-shift logic as the Up key.
            Case Keys.Down
                If TileLoadActive Then RetVal = True : Exit Select
                PictureBox1.Top = PictureBox1.Top - 40
                Dim TL As New Point(Tile(0, 0).X, Tile(0, 0).Y)
                Dim MoveX As Integer = 0
                Dim MoveY As Integer = 0
                If PictureBox1.Top > 0 Then
                    MoveY = -((PictureBox1.Top \ 256) + 1)
                    TL.Y = TL.Y + MoveY
                End If
                If PictureBox1.Top + PictureBox1.Height < Panel1.Height Then
                    MoveY = ((Panel1.Height - (PictureBox1.Top + PictureBox1.Height)) \ 256) + 1
                    TL.Y = TL.Y + MoveY
                End If
                If MoveX <> 0 Or MoveY <> 0 Then
                    TileLoadActive = True
                    Panel1.SuspendLayout()
                    PictureBox1.SuspendLayout()
                    PicShift(MoveX, MoveY)
                    PictureBox1.Location = New Point(PictureBox1.Left + MoveX * 256, PictureBox1.Top + MoveY * 256)
                    SetTiles(TL.X, TL.Y, -MoveX, -MoveY, TileMax.X - MoveX, TileMax.Y - MoveY, True)
                    PictureBox1.ResumeLayout()
                    Panel1.ResumeLayout()
                    TileLoadActive = False
                    PbRefresh()
                Else
                    PbRefresh()
                End If
                RetVal = True
            ' Horizontal panning uses 50-pixel steps. For example, Left = 60 gives MoveX = -1 and
            ' a new Left of 60 - 256 = -196.
            Case Keys.Left
                If TileLoadActive Then RetVal = True : Exit Select
                PictureBox1.Left = PictureBox1.Left + 50
                Dim TL As New Point(Tile(0, 0).X, Tile(0, 0).Y)
                Dim MoveX As Integer = 0
                Dim MoveY As Integer = 0
                If PictureBox1.Left > 0 Then
                    MoveX = -((PictureBox1.Left \ 256) + 1)
                    TL.X = TL.X + MoveX
                End If
                If PictureBox1.Left + PictureBox1.Width < Panel1.Width Then
                    MoveX = ((Panel1.Width - (PictureBox1.Left + PictureBox1.Width)) \ 256) + 1
                    TL.X = TL.X + MoveX
                End If
                If MoveX <> 0 Or MoveY <> 0 Then
                    TileLoadActive = True
                    Panel1.SuspendLayout()
                    PictureBox1.SuspendLayout()
                    PicShift(MoveX, MoveY)
                    PictureBox1.Location = New Point(PictureBox1.Left + MoveX * 256, PictureBox1.Top + MoveY * 256)
                    SetTiles(TL.X, TL.Y, -MoveX, -MoveY, TileMax.X - MoveX, TileMax.Y - MoveY, True)
                    PictureBox1.ResumeLayout()
                    Panel1.ResumeLayout()
                    TileLoadActive = False
                    PbRefresh()
                Else
                    PbRefresh()
                End If
                RetVal = True
            ' Moves the picture left by 50 pixels, with the same column-shift logic as the Left
            ' key.
            Case Keys.Right
                If TileLoadActive Then RetVal = True : Exit Select
                PictureBox1.Left = PictureBox1.Left - 50
                Dim TL As New Point(Tile(0, 0).X, Tile(0, 0).Y)
                Dim MoveX As Integer = 0
                Dim MoveY As Integer = 0
                If PictureBox1.Left > 0 Then
                    MoveX = -((PictureBox1.Left \ 256) + 1)
                    TL.X = TL.X + MoveX
                End If
                If PictureBox1.Left + PictureBox1.Width < Panel1.Width Then
                    MoveX = ((Panel1.Width - (PictureBox1.Left + PictureBox1.Width)) \ 256) + 1
                    TL.X = TL.X + MoveX
                End If
                If MoveX <> 0 Or MoveY <> 0 Then
                    TileLoadActive = True
                    Panel1.SuspendLayout()
                    PictureBox1.SuspendLayout()
                    PicShift(MoveX, MoveY)
                    PictureBox1.Location = New Point(PictureBox1.Left + MoveX * 256, PictureBox1.Top + MoveY * 256)
                    SetTiles(TL.X, TL.Y, -MoveX, -MoveY, TileMax.X - MoveX, TileMax.Y - MoveY, True)
                    PictureBox1.ResumeLayout()
                    Panel1.ResumeLayout()
                    TileLoadActive = False
                    PbRefresh()
                Else
                    PbRefresh()
                End If
                RetVal = True
        End Select
        Return RetVal
    End Function

#End Region

End Class
