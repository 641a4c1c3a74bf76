' Positions, shows and hides the map's object icons and the editable drawing icons, draws markers
' on the map, and handles hover, click and drag on the drawing icons. ShowObjekte and HideObjekte
' turn the ShowEbene1..6 flags into a layer bit mask and set each PictureBox's position and
' visibility from its object's coordinates via GetXYfromLatLong. ShowObjekte also rebuilds
' LabelColl. eObjMouseDown picks a mode in eObjMove and records the start positions. eObjMouseMove
' then uses that mode to drag an icon or to draw an arrow. Both the measuring and the arrow
' overlays are drawn straight onto PictureBox1 with CreateGraphics after a Refresh, so the next
' repaint erases them.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws a 15 px white disc with a black outline centred on the coordinate, with a 7 px black
    ''' dot inside. With R = 15, integer division gives R \ 2 = 7 and R \ 4 = 3, so the outer circle
    ''' spans X-7 to X+8 and the dot spans X-3 to X+4.
    ''' </summary>
    Private Sub DrawCircle(e As Graphics, CoordN As Double, CoordE As Double)
        Dim R As Integer = 15
        e.FillEllipse(Brushes.White, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).X - R \ 2, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).Y - R \ 2, R, R)
        e.DrawEllipse(Pens.Black, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).X - R \ 2, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).Y - R \ 2, R, R)
        e.FillEllipse(Brushes.Black, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).X - R \ 4, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).Y - R \ 4, R \ 2, R \ 2)
    End Sub

    ''' <summary>
    ''' Same marker as the overload above, but the outer disc is filled with the given brush instead
    ''' of white.
    ''' </summary>
    Private Sub DrawCircle(e As Graphics, CoordN As Double, CoordE As Double, Pinsel As Brush)
        Dim R As Integer = 15
        e.FillEllipse(Pinsel, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).X - R \ 2, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).Y - R \ 2, R, R)
        e.DrawEllipse(Pens.Black, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).X - R \ 2, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).Y - R \ 2, R, R)
        e.FillEllipse(Brushes.Black, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).X - R \ 4, GetXYfromLatLong(CSng(CoordN), CSng(CoordE)).Y - R \ 4, R \ 2, R \ 2)
    End Sub

    Private Sub DrawLine(e As Graphics, Von As Point, Nach As Point)
        e.DrawLine(Pens.Black, Von, Nach)
    End Sub

    ''' <summary>
    ''' Only hides icons whose layer is switched off. It never makes an icon visible, so turning a
    ''' layer on needs ShowObjekte. Calls from another thread are re-sent to the UI thread through
    ''' Invoke.
    ''' </summary>
    Private Sub HideObjekte()
        If InvokeRequired Then
            Dim d As New HideObjekteDelegate(AddressOf HideObjekte)
            Invoke(d)
        Else

            ' Bit n of the mask stands for layer n, so ShowEbene1 sets 2 = 2^1 and ShowEbene6 sets
            ' 64 = 2^6. Layer 0 and layers of 7 or more never get a bit, so this method always
            ' hides them.
            Dim LayerToShow As Integer

            If ShowEbene1 = True Then LayerToShow = LayerToShow Or 2
            If ShowEbene2 = True Then LayerToShow = LayerToShow Or 4
            If ShowEbene3 = True Then LayerToShow = LayerToShow Or 8
            If ShowEbene4 = True Then LayerToShow = LayerToShow Or 16
            If ShowEbene5 = True Then LayerToShow = LayerToShow Or 32
            If ShowEbene6 = True Then LayerToShow = LayerToShow Or 64

            ' The flag is held for the whole loop and cleared before PbRefresh, so the repaint
            ' sees the finished visibility state.
            ObjRefreshInProgress = True
            Dim o As ObjektClass

            For Each p As PictureBox In ObjColl
                o = LColl(p.Tag)
                If (LayerToShow And 2 ^ o.Layer) = 0 Then
                    p.Visible = False
                    Try
                        ' Hidden icons also lose their label entry, keyed by the PictureBox Tag.
                        ' Errors from the collection are ignored.
                        If LabelColl.Contains(p.Tag.ToString) = True Then
                            LabelColl.Remove(p.Tag.ToString)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Next

            ObjRefreshInProgress = False
            PbRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Full refresh after the map view changes. It repositions every object icon, decides its
    ''' visibility by layer, view bounds and per-layer count, and rebuilds LabelColl from the icons
    ''' that end up visible. Like HideObjekte, it marshals itself to the UI thread, but only while
    ''' the form is not disposed.
    ''' </summary>
    Public Sub ShowObjekte()
        If Me.InvokeRequired Then
            Dim d As New ShowObjekteDelegate(AddressOf ShowObjekte)
            If Me.IsDisposed = False Then
                Me.Invoke(d)
            End If
        Else
            Try

                ' Geographic corners of the tile grid on screen: p1 from the first tile column and
                ' the row just past the last, p2 from the column just past the last and the first
                ' row. IsWithin tests object coordinates against these bounds.
                Dim p1 As PointF = LatLonFromTile(Tile(0, 0).X, Tile(0, 0).Y + TileMax.Y + 1)
                Dim p2 As PointF = LatLonFromTile(Tile(0, 0).X + TileMax.X + 1, Tile(0, 0).Y)

                Dim LayerToShow As Integer

                If ShowEbene1 = True Then LayerToShow = LayerToShow Or 2
                If ShowEbene2 = True Then LayerToShow = LayerToShow Or 4
                If ShowEbene3 = True Then LayerToShow = LayerToShow Or 8
                If ShowEbene4 = True Then LayerToShow = LayerToShow Or 16
                If ShowEbene5 = True Then LayerToShow = LayerToShow Or 32
                If ShowEbene6 = True Then LayerToShow = LayerToShow Or 64


                ' Per-layer count of in-view icons, indexed by layer 0..6. This is why layers of 7
                ' or more are rejected before indexing.
                Dim iL(6) As Integer

                ' Caps icons per layer. Because the count is incremented before the strict < test,
                ' at most ImageLimit - 1 icons show per layer: 799 normally, or 49 when the OS
                ' major version is below 6.
                Dim ImageLimit As Integer = 800
                If Environment.OSVersion.Version.Major < 6 Then ImageLimit = 50

                Dim o As ObjektClass
                Dim EO As edObjektClass
                ' Labels are rebuilt from scratch, so only icons made visible in this pass get a
                ' label.
                LabelColl.Clear()

                Me.SuspendLayout()
                PictureBox1.SuspendLayout()
                PictureBoxX.SuspendLayout()
                Panel1.SuspendLayout()

                ObjRefreshInProgress = True


                For Each p As PictureBox In ObjColl
                    ' The label keeps the icon's centre point, while the PictureBox is shifted
                    ' left and up by half the icon image size so the image is centred on the
                    ' coordinate. For example, a 32 px wide icon at X = 200 gets Left = 184.
                    Dim L As New LabelClass
                    o = LColl(p.Tag)
                    Dim xP = GetXYfromLatLong(CSng(o.CoordN), CSng(o.CoordE)).X
                    L.X = xP
                    xP -= CInt(ImageObj(o.IconID).Width / 2)

                    Dim yP = GetXYfromLatLong(CSng(o.CoordN), CSng(o.CoordE)).Y
                    L.Y = yP
                    L.Text = o.TextKurz
                    yP -= CInt(ImageObj(o.IconID).Height / 2)

                    p.Left = xP
                    p.Top = yP

                    If o.Layer < 7 Then
                        If (LayerToShow And 2 ^ o.Layer) Then
                            If IsWithin(New PointF(o.CoordE, o.CoordN), p1.Y, p2.Y, p1.X, p2.X) Then
                                iL(o.Layer) += 1

                                If iL(o.Layer) < ImageLimit Then
                                    p.Visible = True
                                    L.Layer = o.Layer
                                    L.IconID = o.IconID
                                    Try
                                        ' One label per Tag key. A duplicate key throws and is
                                        ' silently skipped.
                                        LabelColl.Add(L, p.Tag.ToString)
                                    Catch ex As Exception

                                    End Try
                                Else
                                    p.Visible = False
                                End If
                            Else

                                p.Visible = False
                            End If

                        Else

                            p.Visible = False
                        End If

                    Else

                        p.Visible = False
                    End If

                Next

                ' Drawing objects are repositioned the same way, centred on their IconImg. They
                ' are only visible when the mniKC_ZeichenZeigen menu item is checked and either
                ' the object itself or its arrow target lies within the view bounds.
                If EDAkt.Aktiv >= -1 Then
                    For Each p As PictureBox In eObjColl
                        EO = edToDrawColl(p.Tag)

                        Dim xP = GetXYfromLatLong(CSng(EO.CoordN), CSng(EO.CoordE)).X
                        xP -= CInt(EO.IconImg.Width / 2)

                        Dim yP = GetXYfromLatLong(CSng(EO.CoordN), CSng(EO.CoordE)).Y
                        yP -= CInt(EO.IconImg.Height / 2)

                        p.Left = xP
                        p.Top = yP

                        If mniKC_ZeichenZeigen.Checked = True Then
                            If IsWithin(New PointF(EO.CoordE, EO.CoordN), p1.Y, p2.Y, p1.X, p2.X) = True Or
                                IsWithin(New PointF(EO.PfeilCoordE, EO.PfeilCoordN), p1.Y, p2.Y, p1.X, p2.X) = True Then
                                p.Visible = True
                            Else
                                p.Visible = False
                            End If
                        Else
                            p.Visible = False
                        End If
                    Next
                End If
                ObjRefreshInProgress = False
                Me.ResumeLayout()
                PictureBox1.ResumeLayout()
                PictureBoxX.ResumeLayout()
                Panel1.ResumeLayout()
            Catch ex As Exception
                ErrLogWrite("ShowObjekte:" & ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the tooltip text when hovering over a drawing icon. The text is the remark followed
    ''' by either a unit list (IconFile starting with "$") or the URL and coordinates.
    ''' </summary>
    Sub eObjMouseHover(sender As Object, e As EventArgs)
        Dim p As PictureBox = CType(sender, PictureBox)
        Dim eObj As edObjektClass = CType(edToDrawColl(p.Tag), edObjektClass)

        ToolTip1.ToolTipTitle = eObj.NameKurz
        Dim t As String = eObj.Bemerkung & vbNewLine
        If eObj.IconFile.StartsWith("$") Then
            If EinsatzColl.Contains(eObj.ID) Then
                Dim einSatz As EDokuClass = CType(EinsatzColl(eObj.ID), EDokuClass)

                ' Lists each non-empty unit entry of the matching EinsatzColl record, looked up by
                ' the object's ID. Only entries that split into more than 13 fields on Delimiter2
                ' are listed, as first field plus the EID from the current status timestamp.
                For i = LBound(einSatz.Einheiten) To UBound(einSatz.Einheiten)
                    If einSatz.Einheiten(i) IsNot Nothing Then
                        If einSatz.Einheiten(i).Trim <> "" Then
                            Dim s() As String = einSatz.Einheiten(i).Split(Delimiter2)
                            If UBound(s) > 12 Then
                                Dim TS As EDokuTimestampClass = FrmTEL_Master.StatusAktuellTS(einSatz.Einheiten(i))
                                t = t & s(0) & " (" & TS.EID & ")" & vbNewLine
                            End If
                        End If
                    End If
                Next
            End If
        Else
            If eObj.URL.Trim <> "" Then
                t = t & eObj.URL & vbNewLine
            End If
            ' A non-zero PfeilCoordN means the object has an arrow target, and then those
            ' coordinates are shown instead of the object's own. The "00.0000" format pads to two
            ' integer digits, so 8.5 becomes 08.5000.
            If eObj.PfeilCoordN <> 0 Then
                t = t & eObj.PfeilCoordN.ToString("00.0000") & "°N" & vbNewLine
                t = t & eObj.PfeilCoordE.ToString("00.0000") & "°O"
            Else
                t = t & eObj.CoordN.ToString("00.0000") & "°N" & vbNewLine
                t = t & eObj.CoordE.ToString("00.0000") & "°O"
            End If
        End If

        ToolTip1.SetToolTip(sender, t)

    End Sub

    ''' <summary>
    ''' Records the clicked icon's Tag and original location, then sets eObjMove, which
    ''' eObjMouseMove reads. Right button alone sets 1 (drag the icon), right button with Ctrl sets
    ''' 2 (draw an arrow), and any other button sets -1.
    ''' </summary>
    Sub eObjMouseDown(sender As Object, e As MouseEventArgs)
        Dim Img As PictureBox = CType(sender, PictureBox)
        eObjSelected = Img.Tag.ToString
        eLocOrig = Img.Location

        If (e.Button And System.Windows.Forms.MouseButtons.Right) = System.Windows.Forms.MouseButtons.Right Then
            If Not My.Computer.Keyboard.CtrlKeyDown Then
                eObjMove = 1
                eOrig = e.Location
                Me.Cursor = Cursors.Hand
            Else
                eObjMove = 2
            End If

        Else
            eObjMove = -1
        End If

        ' Left click with Ctrl and Shift loads the object into FrmZeichen for editing and copies
        ' its image, file, ID, scale and rotation into the edTemp* fields that form works with.
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left And
            My.Computer.Keyboard.CtrlKeyDown = True And
            My.Computer.Keyboard.ShiftKeyDown Then

            Dim eobj As edObjektClass = CType(edToDrawColl(Img.Tag), edObjektClass)

            FrmZeichen.txtName.Text = eobj.NameKurz
            FrmZeichen.txtBemerkung.Text = eobj.Bemerkung
            FrmZeichen.btnBild.Image = eobj.IconImg
            edTempImage = eobj.IconImg
            edTempImageFile = eobj.IconFile
            edTempObj = eobj.ID
            edTempImageScale = eobj.Skalierung
            edTempImageRotate = eobj.Drehung

            FrmZeichen.lblScale.Text = edTempImageScale.ToString & "%"
            FrmZeichen.trkScale.Value = FrmZeichen.GetSkalierung(edTempImageScale)

            FrmZeichen.Show()
            FrmZeichen.grpBearbeiten.Enabled = True
            FrmZeichen.grpBearbeiten.Visible = True
            FrmZeichen.BringToFront()
        End If

    End Sub

    Sub eObjMouseMove(sender As Object, e As MouseEventArgs)
        ' Measuring overlay while the cursor is over an icon. Comparing MessenStart.X/Y with
        ' Nothing compares them with 0, so a start point with a zero coordinate counts as not set.
        If MessenStart.X <> Nothing And MessenStart.Y <> Nothing And MessenInProgress = True Then

            Dim Img As PictureBox = CType(sender, PictureBox)

            ' The mouse position is relative to the icon, so the icon's Left/Top is added to get
            ' PictureBox1 coordinates.
            Dim Punkt As Point = New Point(Img.Left + e.X, Img.Top + e.Y)

            PictureBox1.Refresh()

            Dim myPen As Pen

            myPen = New Pen(Color.Blue, 4)
            myPen.EndCap = Drawing2D.LineCap.ArrowAnchor
            myPen.StartCap = Drawing2D.LineCap.RoundAnchor
            PictureBox1.CreateGraphics.DrawLine(myPen, MessenStart, Punkt)


            Dim f As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)

            Dim x As Integer = 12
            ' The text sits 12 px right of the cursor, or 35 px to its left when the line points
            ' leftwards, so it stays beside the arrow head.
            If Punkt.X < MessenStart.X Then x = -35

            ' The Y difference is inverted because screen Y grows downwards. Negative results are
            ' wrapped into 0..359, so -90 becomes 270.
            Dim Winkel As Integer = AngleBetweenPoints(Punkt.X - MessenStart.X, MessenStart.Y - Punkt.Y)
            If Winkel < 0 Then Winkel += 360

            Dim Entfernung As String = GISClass.EntfernungFormatted(MessenStartF.Y,
                                                                    MessenStartF.X,
                                                                    LatLonFromTileD(Tile(0, 0).X, Punkt.X, Tile(0, 0).Y, Punkt.Y).Y,
                                                                    LatLonFromTileD(Tile(0, 0).X, Punkt.X, Tile(0, 0).Y, Punkt.Y).X)

            PictureBox1.CreateGraphics.DrawString(Winkel.ToString & "°" & vbNewLine & Entfernung, f, New SolidBrush(Color.Black), Punkt.X + x, Punkt.Y)

            lblMessen.Text = Entfernung

        End If


        ' Drag mode 1: shifting by the offset from the grab point keeps the icon under the cursor,
        ' since e is relative to the icon being moved.
        If (e.Button And System.Windows.Forms.MouseButtons.Right) = System.Windows.Forms.MouseButtons.Right And eObjMove = 1 Then
            Dim Img As PictureBox = CType(sender, PictureBox)
            Img.Left += (e.X - eOrig.X)
            Img.Top += (e.Y - eOrig.Y)

            ' Once the icon has moved more than 5 px from where it was grabbed, both context menus
            ' are removed so releasing the right button does not open a menu.
            If Math.Abs(eLocOrig.X - Img.Left) > 5 Or
            Math.Abs(eLocOrig.Y - Img.Top) > 5 Then
                Img.ContextMenuStrip = Nothing
                PictureBox1.ContextMenuStrip = Nothing
            End If

            Dim eObj As edObjektClass = CType(edToDrawColl(Img.Tag), edObjektClass)
            ' The object's Sichtbar flag is cleared once, on the first move after the menu is
            ' removed, and the map is repainted.
            If eObj.Sichtbar = True AndAlso Img.ContextMenuStrip Is Nothing Then
                eObj.Sichtbar = False
                PbRefresh()
            End If

            ' For objects with an arrow target, a live arrow is redrawn from the icon's centre to
            ' the target on every move.
            If eObj.PfeilCoordN <> 0 Then
                PictureBox1.Refresh()

                Dim myPen As Pen
                myPen = New Pen(Color.Blue, 2)
                Dim myArrowCap As New Drawing2D.AdjustableArrowCap(5, 8, True)
                myPen.CustomEndCap = myArrowCap

                Dim p1 = New Point(Img.Left + (Img.Width \ 2), Img.Top + (Img.Height \ 2))
                Dim p2 = GetXYfromLatLong(eObj.PfeilCoordN, eObj.PfeilCoordE)

                PictureBox1.CreateGraphics.DrawLine(myPen, p1, p2)
            End If
        End If

        ' Arrow mode 2: draws a rubber-band arrow from the selected object's position to the
        ' current mouse position.
        If (e.Button And System.Windows.Forms.MouseButtons.Right) = System.Windows.Forms.MouseButtons.Right And eObjMove = 2 Then
            Dim Img As PictureBox = CType(sender, PictureBox)
            Dim eObj As edObjektClass = CType(edToDrawColl(eObjSelected), edObjektClass)

            ' When the offset is 5 px or less, the arrow target is reset to 0, which elsewhere
            ' means "no arrow". A larger offset removes the context menus instead.
            If Math.Abs(eLocOrig.X - Img.Left + (e.X - eOrig.X)) > 5 Or
            Math.Abs(eLocOrig.Y - Img.Top + (e.Y - eOrig.Y)) > 5 Then
                Img.ContextMenuStrip = Nothing
                PictureBox1.ContextMenuStrip = Nothing
            Else
                eObj.PfeilCoordN = 0
                eObj.PfeilCoordE = 0
            End If

            PictureBox1.Refresh()

            ' MousePosition is in screen coordinates, so it is converted to PictureBox1 client
            ' coordinates before drawing.
            Dim p1 As Point = PictureBox1.PointToClient(MousePosition)

            Dim myPen As Pen
            myPen = New Pen(Color.Blue, 2)
            Dim myArrowCap As New Drawing2D.AdjustableArrowCap(5, 8, True)
            myPen.CustomEndCap = myArrowCap

            Dim p2 As Point = GetXYfromLatLong(eObj.CoordN, eObj.CoordE)

            PictureBox1.CreateGraphics.DrawLine(myPen, p2, p1)

        End If

    End Sub

End Class
