' Finishes a mouse release on the tiled map: the left button completes or discards the current
' drawing object and reports its figures in FrmZeichnen, then the tile grid is re-anchored
' whenever dragging has pulled a picture box edge into the panel. While tiles are moved and
' reloaded, PictureBoxX holds a painted copy of the map over PictureBox1, and PicShift moves
' loaded tile and overlay images inside their arrays to follow the new grid origin. The Paint
' handler copies the map area under pbWetter and draws temperature, wind speed and a rotated arrow
' onto it. The drag handlers set the drop effect and clear DragDropActive.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp

        Try
            ' PB1MouseButton is a flag mask, so only the released button's bit is cleared and any
            ' other held button stays recorded.
            PB1MouseButton = PB1MouseButton And Not e.Button
            If e.Button = MouseButtons.Right And MessenInProgress Then
                mnuKarteContext.Hide()
            End If
            ' Whatever Typ is, the release also ends drawing mode and runs the tile re-anchoring
            ' below.
            If e.Button = MouseButtons.Left Then ' Nur linke Maustaste schließt Zoombox ab

                zObj.ZeichnenAktiv = False
                ' Typ 1 to 6 select circle, rectangle, oval, line, polygon and a single-point
                ' object; Typ 0 skips straight to the map refresh.
                If zObj.Typ > 0 Then
                    Select Case zObj.Typ
                        Case 1
                            ' A start point with Y of zero is treated as not set, so the release
                            ' adds nothing.
                            If zObj.Punkte(0).Y <> 0 Then
                                zObj.Punkte(1) = New PointD(0, 0)
                                ' The second point is the cursor position converted to map
                                ' coordinates from the top-left tile index plus the pixel offset
                                ' inside PictureBox1.
                                zObj.Punkte(1) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                                ' The squared distance below 11 means a move of at most about 3
                                ' pixels, e.g. 3 and 1 gives 10 and counts as a click, while 3 and
                                ' 2 gives 13 and keeps the shape; a click replaces zObj with a
                                ' fresh object from the template.
                                If (OrigMouseDown.X - PictureBox1.PointToClient(MousePosition).X) ^ 2 + (OrigMouseDown.Y - PictureBox1.PointToClient(MousePosition).Y) ^ 2 < 11 Then
                                    zObj = New ZeichnenClass(FrmZeichnen.Vorlage.ToNet)
                                Else
                                    FrmZeichnen.txtDaten.Text = "Kreis" & vbCrLf & "Radius: " & zObj.Label1 & vbCrLf & "Fläche: " & zObj.Label2
                                End If
                            End If
                        Case 2
                            If zObj.Punkte(0).Y <> 0 Then
                                ' Here the click test runs before the second point is written, so
                                ' a discarded rectangle never gets an end point.
                                If (OrigMouseDown.X - PictureBox1.PointToClient(MousePosition).X) ^ 2 + (OrigMouseDown.Y - PictureBox1.PointToClient(MousePosition).Y) ^ 2 < 11 Then
                                    zObj = New ZeichnenClass(FrmZeichnen.Vorlage.ToNet)
                                Else
                                    zObj.Punkte(1) = New PointD(0, 0)
                                    zObj.Punkte(1) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                                    FrmZeichnen.txtDaten.Text = "Rechteck" & vbCrLf & "Größe: " & zObj.Label1 & vbCrLf & "Fläche: " & zObj.Label2
                                End If
                            End If
                        Case 3
                            If zObj.Punkte(0).Y <> 0 Then
                                zObj.Punkte(1) = New PointD(0, 0)
                                zObj.Punkte(1) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                                If (OrigMouseDown.X - PictureBox1.PointToClient(MousePosition).X) ^ 2 + (OrigMouseDown.Y - PictureBox1.PointToClient(MousePosition).Y) ^ 2 < 11 Then
                                    zObj = New ZeichnenClass(FrmZeichnen.Vorlage.ToNet)
                                Else
                                    FrmZeichnen.txtDaten.Text = "Oval" & vbCrLf & "Größe: " & zObj.Label1 & vbCrLf & "Fläche: " & zObj.Label2
                                End If
                            End If
                        Case 4
                            ' Each release advances to the next vertex slot; at UBound the index
                            ' stays put, so further releases overwrite the last vertex.
                            zObjPos += 1
                            If zObjPos > UBound(zObj.Punkte) Then zObjPos = (UBound(zObj.Punkte))
                            If zObj.Punkte(0).Y <> 0 Then
                                zObj.Punkte(zObjPos) = New PointD(0, 0)
                                zObj.Punkte(zObjPos) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                                ' Only the first segment (zObjPos below 2) can be discarded as a
                                ' click; later short releases still add a vertex.
                                If (OrigMouseDown.X - PictureBox1.PointToClient(MousePosition).X) ^ 2 + (OrigMouseDown.Y - PictureBox1.PointToClient(MousePosition).Y) ^ 2 < 11 And zObjPos < 2 Then
                                    zObj = New ZeichnenClass(FrmZeichnen.Vorlage.ToNet)
                                ElseIf zObjPos > 1 Then
                                    ' zObjPos is the index of the last vertex, which equals the
                                    ' number of segments drawn so far.
                                    FrmZeichnen.txtDaten.Text = "Linien" & vbCrLf & "Länge: " & zObj.Label1 & vbCrLf & "Segmente: " & zObjPos.ToString & " (max " & (UBound(zObj.Punkte)).ToString & ")"
                                Else
                                    FrmZeichnen.txtDaten.Text = "Linie" & vbCrLf & "Länge: " & zObj.Label1
                                End If
                            End If
                        Case 5
                            zObjPos += 1
                            If zObjPos > UBound(zObj.Punkte) Then zObjPos = (UBound(zObj.Punkte))
                            If zObj.Punkte(0).Y <> 0 Then
                                zObj.Punkte(zObjPos) = New PointD(0, 0)
                                zObj.Punkte(zObjPos) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                                If (OrigMouseDown.X - PictureBox1.PointToClient(MousePosition).X) ^ 2 + (OrigMouseDown.Y - PictureBox1.PointToClient(MousePosition).Y) ^ 2 < 11 And zObjPos < 2 Then
                                    zObj = New ZeichnenClass(FrmZeichnen.Vorlage.ToNet)
                                Else
                                    ' The polygon text reports zObjPos + 1 and UBound + 1, one
                                    ' more than the line text gives for the same indexes.
                                    FrmZeichnen.txtDaten.Text = "Polygon" & vbCrLf & "Umfang: " & zObj.Label1 & vbCrLf & "Segmente: " & (zObjPos + 1).ToString & " (max " & (UBound(zObj.Punkte) + 1).ToString & ")"
                                End If
                            End If
                        Case 6
                            ' Typ 6 has no second point; a click starts a new object from the
                            ' template and copies Wert1 to Wert3 onto it as well.
                            If (OrigMouseDown.X - PictureBox1.PointToClient(MousePosition).X) ^ 2 + (OrigMouseDown.Y - PictureBox1.PointToClient(MousePosition).Y) ^ 2 < 11 Then
                                zObj = New ZeichnenClass(FrmZeichnen.Vorlage.ToNet)
                                zObj.Wert1 = FrmZeichnen.Vorlage.Wert1
                                zObj.Wert2 = FrmZeichnen.Vorlage.Wert2
                                zObj.Wert3 = FrmZeichnen.Vorlage.Wert3
                            End If
                    End Select
                    FrmZeichnen.Show()
                    ' Saving is enabled only while EDAkt.Aktiv is positive; the window is shown
                    ' for every drawing type.
                    If EDAkt.Aktiv > 0 Then FrmZeichnen.btnSpeichern.Enabled = True
                    FrmZeichnen.BringToFront()
                End If
                PictureBox1.ContextMenuStrip = mnuKarteContext
                ' PictureBoxX is laid exactly over PictureBox1 and painted, so the map stays
                ' visible while PictureBox1 is hidden and reloaded; it is hidden again at the end.
                PictureBoxX.Size = PictureBox1.Size
                PictureBoxX.Location = PictureBox1.Location
                MapPaint(PictureBoxX)
                PictureBoxX.Visible = True
                MapPaintLoading(PictureBox1)

                ' Grid origin in tile indexes; the edge checks below add their shifts to it.
                Dim ptCornerAlt = New Point(Tile(0, 0).X, Tile(0, 0).Y)
                Dim sx As Integer = 0
                Dim sy As Integer = 0

                ' Liegt linke Kante von PictureBox1 im Scope?
                If PictureBox1.Left > 0 Then
                    ' A left edge inside the panel means the grid must move left by whole tiles,
                    ' e.g. Left 300 gives 300 \ 256 + 1 = 2 tiles, so sx is -2 and Left becomes
                    ' 300 - 512 = -212.
                    sx = -(PictureBox1.Left \ CInt(256) + 1)
                    ptCornerAlt.X += sx
                End If

                ' Liegt obere Kante von PictureBox1 im Scope?
                If PictureBox1.Top > 0 Then
                    sy = -(PictureBox1.Top \ CInt(256) + 1)
                    ptCornerAlt.Y += sy
                End If
                If PictureBox1.Left + PictureBox1.Width < Panel1.Width Then
                    ' A right edge short of the panel needs a positive shift, e.g. panel width
                    ' 1000 and right edge 900 gives 100 \ 256 + 1 = 1 tile.
                    sx = (Panel1.Width - (PictureBox1.Left + PictureBox1.Width)) \ 256 + 1
                    ptCornerAlt.X += sx
                End If

                If PictureBox1.Top + PictureBox1.Height < Panel1.Height Then
                    sy = (Panel1.Height - (PictureBox1.Top + PictureBox1.Height)) \ 256 + 1
                    ptCornerAlt.Y += sy
                End If

                MMoveActive = False
                ObjRefreshInProgress = False

                ' Refresh Tiles and Position
                If sx <> 0 Or sy <> 0 Then
                    TileLoadActive = True
                    PictureBox1.Visible = False
                    Panel1.SuspendLayout()
                    PictureBox1.SuspendLayout()
                    ' Images are shifted before SetTiles runs with the new origin, so already
                    ' loaded images sit in their new slots.
                    PicShift(sx, sy)

                    ' The box moves 256 pixels per tile shifted, in step with the new origin, so
                    ' the map appears at the same place on screen.
                    PictureBox1.Location = New Point(PictureBox1.Left + sx * 256, PictureBox1.Top + sy * 256)
                    SetTiles(ptCornerAlt.X, ptCornerAlt.Y, True)
                    PictureBox1.ResumeLayout()
                    Panel1.ResumeLayout()
                    PictureBox1.Visible = True
                    TileLoadActive = False
                End If
                Panel1.Refresh()
                PbRefresh()
                PictureBox1.Visible = True
                PictureBoxX.Visible = False
                Cursor = Cursors.Default
                Timer1.Enabled = True
            End If
        Catch ex As Exception
            ' Any exception is logged with a prefix and not rethrown.
            ErrLogWrite("Pb1MouseUp:" & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Moves each image from slot (x, y) to (x - sx, y - sy); images shifted past an edge are
    ''' dropped and vacated slots stay Nothing, e.g. sx 1 moves Pic(1, 0) to (0, 0) and leaves the
    ''' last column empty.
    ''' </summary>
    Private Sub PicShift(ByVal sx As Integer, ByVal sy As Integer)
        Dim tmpPic(TileMax.X, TileMax.Y) As Image
        For x = 0 To TileMax.X
            For y = 0 To TileMax.Y
                If x - sx <= TileMax.X And x - sx >= 0 And y - sy >= 0 And y - sy <= TileMax.Y Then
                    tmpPic(x - sx, y - sy) = Pic(x, y)
                End If
            Next
        Next
        ' Array.Copy treats both same-shaped multi-dimensional arrays as flat sequences, so every
        ' element lands at the same index.
        Array.Copy(tmpPic, Pic, Pic.Length)
        ' Overlay layers are shifted only when at least one of the three overlay ids is positive;
        ' each tile slot holds one image per layer.
        If OvlId(0) > 0 Or OvlId(1) > 0 Or OvlId(2) > 0 Then
            Dim tmpOvl(2, TileMax.X, TileMax.Y) As Image
            For x = 0 To TileMax.X
                For y = 0 To TileMax.Y
                    If x - sx <= TileMax.X And x - sx >= 0 And y - sy >= 0 And y - sy <= TileMax.Y Then
                        tmpOvl(0, x - sx, y - sy) = Ovl(0, x, y)
                        tmpOvl(1, x - sx, y - sy) = Ovl(1, x, y)
                        tmpOvl(2, x - sx, y - sy) = Ovl(2, x, y)
                    End If
                Next
            Next
            Array.Copy(tmpOvl, Ovl, Ovl.Length)
        End If
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' And binds tighter than AndAlso, so the weather box is drawn only with an image present
        ' and the box reaching past both the left and top panel edges; otherwise it is hidden.
        If PictureBox1.Image IsNot Nothing AndAlso PictureBox1.Left < 0 And PictureBox1.Top < 0 Then
            ' The box becomes visible only with an interval above 1, data under 70 minutes old and
            ' a non-negative wind direction.
            If pbWetter.Visible = False AndAlso WetterInterval > 1 AndAlso Now.Subtract(WetterAktuell.TimeWeb).TotalMinutes < 70 AndAlso WetterAktuell.WindDir >= 0 Then pbWetter.Visible = True
            Dim pbWt As Graphics = pbWetter.CreateGraphics
            Dim srcRec As New Rectangle(0, 0, pbWetter.Width, pbWetter.Height)
            ' The source offset turns pbWetter's position into PictureBox1 pixels, e.g. Left -300
            ' and pbWetter.Left 10 gives source x 310, so the box shows the map behind it.
            pbWt.DrawImage(PictureBox1.Image, srcRec, PictureBox1.Left * -1 + pbWetter.Left, PictureBox1.Top * -1 + pbWetter.Top, pbWetter.Width, pbWetter.Height, GraphicsUnit.Pixel)
            Dim wtxt As String = WetterAktuell.TempVal.ToString("0.0") & "°C"
            Dim fo As New Font("Arial", 10, FontStyle.Bold)
            Dim wBrushYellow As SolidBrush = New SolidBrush(Color.Yellow)
            Dim wBrushBlack As SolidBrush = New SolidBrush(Color.Black)
            Dim rectFront As New RectangleF(0, 0, pbWetter.Width, 15)
            Dim rectShadows As New RectangleF(1, 1, pbWetter.Width, 15)
            Dim strFormat As New StringFormat
            strFormat.Alignment = StringAlignment.Center
            ' The black text drawn 1 pixel lower right first and the yellow text on top give a
            ' shadow effect.
            pbWt.DrawString(wtxt, fo, wBrushBlack, rectShadows, strFormat)
            pbWt.DrawString(wtxt, fo, wBrushYellow, rectFront, strFormat)
            rectFront = New Rectangle(0, pbWetter.Height - 14, pbWetter.Width, 14)
            rectShadows = New Rectangle(1, pbWetter.Height - 13, pbWetter.Width, 14)
            ' CInt rounds the speed to a whole number before display.
            wtxt = CInt(WetterAktuell.WindSpeed).ToString & "km/h"
            pbWt.DrawString(wtxt, fo, wBrushBlack, rectShadows, strFormat)
            pbWt.DrawString(wtxt, fo, wBrushYellow, rectFront, strFormat)
            ' Adding 180 turns the arrow to the opposite direction of WindDir, e.g. 270 becomes
            ' 90; Mod 360 keeps non-negative input within 0 to 359.
            Dim windDir As Integer = (WetterAktuell.WindDir + 180) Mod 360
            ' Translating to the box centre first makes the rotation and the centred arrow image
            ' turn about the middle of the box.
            pbWt.TranslateTransform(pbWetter.Width \ 2, pbWetter.Height \ 2 - 1)
            pbWt.RotateTransform(windDir)
            pbWt.DrawImage(My.Resources.Pfeil, -My.Resources.Pfeil.Width \ 2, -My.Resources.Pfeil.Height \ 2)
        Else
            pbWetter.Visible = False
        End If
    End Sub

    Private Sub PictureBox1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles PictureBox1.DragEnter
        e.Effect = DragDropEffects.All
        ' Drag ids 110 to 130 also bring this form to the front; all others only get the drop
        ' effect.
        If DragDropID >= 110 And DragDropID <= 130 Then Me.BringToFront()
    End Sub

    Private Sub PictureBox1_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles PictureBox1.DragOver

    End Sub

    Private Sub PictureBox1_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox1.DragLeave
        ' Leaving the map during a drag clears the active drag flag.
        DragDropActive = False
    End Sub
End Class
