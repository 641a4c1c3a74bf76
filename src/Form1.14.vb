' Builds a complete map frame in an off-screen bitmap and hands it to the given PictureBox, so
' every refresh repaints all layers from the form's shared fields. The layers are painted in a
' fixed order, each over the last: tiles and overlays, custom images, route, tracks, the mission
' target, stored drawings, ToDrawColl markers, edToDrawColl markers, the own vehicle and the
' temporary target, the drawing being edited (zObj), the measuring line or rectangle, vehicle
' positions, labels, and finally visible picture boxes. Every geographic position passes through
' GetXYfromLatLong. Point pairs keep longitude in X and latitude in Y. An exception is logged and
' leaves the box's previous image in place.
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the target box ByRef and reads its current Width and Height, so a resized box gets a
    ''' matching bitmap on the next call; the finished bitmap replaces pb.Image only after all
    ''' layers have been drawn without error.
    ''' </summary>
    Sub MapPaint(ByRef pb As PictureBox)                                                                             'Kartenhintergrund zeichnen
        ' Until Geladen is non-zero nothing is drawn and the box keeps whatever image it already
        ' shows.
        If Geladen = 0 Then Exit Sub
        ' The bitmap is created outside the Try, so it exists for the final assignment; everything
        ' is painted into it first and shown in one step.
        Dim btm As New Bitmap(pb.Width, pb.Height)
        Try
            ' The cutoff is computed once per frame, so all vehicle positions later in this method
            ' are compared against the same moment; with KartePosMaxAge = 600, only positions
            ' stamped within the last ten minutes are drawn.
            KartePosMinDate = Now.AddSeconds(-KartePosMaxAge)
            Using g As Graphics = Graphics.FromImage(btm)
                ' This blue 2-pixel pen with the arrow end cap is used only for the pointer lines
                ' of the edToDrawColl markers further down.
                Dim pen As New Pen(Color.Blue, 2.0F)
                Dim cap As New AdjustableArrowCap(5, 8, True)
                pen.CustomEndCap = cap
                ' The three fonts are sized in pixels (18, 14 and 10) through GraphicsUnit.Pixel,
                ' so text size stays fixed in bitmap pixels; fontbold30 is used for vehicle names,
                ' fontbold20 for drawing labels and large marker names, fontNorm for small names,
                ' measurements and labels.
                Dim fontbold30 As New Font("Arial", 18, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim fontbold20 As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim fontNorm As New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                '===================  Karte zeichnen   =============================================================
                Dim i, m As Integer
                Dim img As Image
                If Zoom <= Zoom Then
                    ' Tiles form a grid of 256-pixel squares indexed from 0 to TileMax inclusive
                    ' in both directions; tile (2,1) lands at pixel (512,256), so the bitmap
                    ' origin is the top-left corner of tile (0,0).
                    For i = 0 To TileMax.X
                        For m = 0 To TileMax.Y
                            ' A tile that has not arrived yet is replaced by the LoadingTile
                            ' resource, drawn at its own size rather than stretched to 256 by 256.
                            If Pic(i, m) IsNot Nothing Then g.DrawImage(Pic(i, m), i * 256, m * 256, 256, 256) Else g.DrawImage(My.Resources.LoadingTile, i * 256, m * 256)
                            ' Overlay layers are painted in the order 2, 1, 0, each only when its
                            ' OvlId is positive and its tile for this grid cell has been loaded,
                            ' so overlay 0 ends up on top of the others and of the base tile.
                            If OvlId(2) > 0 Then
                                If Ovl(2, i, m) IsNot Nothing Then g.DrawImage(Ovl(2, i, m), i * 256, m * 256, 256, 256)
                            End If
                            If OvlId(1) > 0 Then
                                If Ovl(1, i, m) IsNot Nothing Then g.DrawImage(Ovl(1, i, m), i * 256, m * 256, 256, 256)
                            End If
                            If OvlId(0) > 0 Then
                                If Ovl(0, i, m) IsNot Nothing Then g.DrawImage(Ovl(0, i, m), i * 256, m * 256, 256, 256)
                            End If
                        Next
                    Next
                End If
                ' Custom images are skipped while the map is being moved (MMoveActive) or tiles
                ' are loading, and only drawn when CustImageMax is at least 0 and
                ' MapTypeShowCustom is set.
                If CustImageMax >= 0 And Not MMoveActive And MapTypeShowCustom And Not TileLoadActive Then
                    For Each img In CustImageColl
                        ' Each image carries its index into CustImage in its Tag; that entry
                        ' supplies the pixel rectangle, so the image is stretched to PicXStart,
                        ' PicYStart, PicWidth and PicHeight rather than drawn at its native size.
                        Dim ebenenIndex As Integer = CInt(img.Tag)
                        g.DrawImage(img, CustImage(ebenenIndex).PicXStart, CustImage(ebenenIndex).PicYStart, CustImage(ebenenIndex).PicWidth, CustImage(ebenenIndex).PicHeight)
                    Next
                End If
                '===================  Karte zeichnen   =============================================================
                '===================  Routen zeichnen   =============================================================
                If RouteColl.Count > 1 Then
                    ' Route segments use a 3-pixel pink pen; with fewer than two route points
                    ' nothing is drawn.
                    Dim rpen As New Pen(Color.FromArgb(250, 40, 150), 3.0F)
                    ' Each pass joins entry i-1 to entry i, running from 2 to Count, so Count
                    ' points give Count-1 segments.
                    For i = 2 To RouteColl.Count
                        Dim p1, p2 As PosClass
                        p1 = RouteColl(i - 1)
                        p2 = RouteColl(i)
                        ' Nord is passed as latitude and Ost as longitude, matching the argument
                        ' order of GetXYfromLatLong.
                        g.DrawLine(rpen, GetXYfromLatLong(p1.Nord, p1.Ost), GetXYfromLatLong(p2.Nord, p2.Ost))
                    Next
                End If
                '===================  Routen zeichnen   =============================================================
                '===================  Trackings zeichnen   =============================================================
                For z = 0 To UBound(TrackList)
                    ' Slots in TrackList may be empty; each filled slot is drawn with the pen of
                    ' the same index in TrackPen, so the two arrays must stay aligned.
                    If Not IsNothing(TrackList(z)) Then
                        ' A track needs at least two points to form a segment; the loop below
                        ' draws from point ii-1 to point ii.
                        If TrackList(z).Count > 1 Then
                            For ii = 1 To TrackList(z).Count - 1
                                ' Only points below 85 degrees north are joined; a point at or
                                ' above that value is never an end of a drawn segment.
                                If TrackList(z)(ii).Nord < 85 Then
                                    If TrackList(z)(ii - 1).Nord < 85 Then
                                        ' Both ends passed the latitude check, so the segment from
                                        ' the previous point to the current one is drawn with the
                                        ' track's pen.
                                        g.DrawLine(TrackPen(z), GetXYfromLatLong(TrackList(z)(ii - 1).Nord, TrackList(z)(ii - 1).Ost), GetXYfromLatLong(TrackList(z)(ii).Nord, TrackList(z)(ii).Ost))
                                    Else
                                        ' Raising ii here on top of the loop's own step moves past
                                        ' the next index as well, so the segment that would start
                                        ' at the rejected previous point is not drawn and neither
                                        ' is the one after it.
                                        ii += 1
                                    End If
                                Else
                                    ' Same skip when the current point itself is at or above 85:
                                    ' the next index is passed over, so the segment starting at
                                    ' this point is not drawn.
                                    ii += 1
                                End If
                            Next
                        End If
                    End If
                Next
                '===================  Einsatzziel eigenen Koordinaten   =============================================
                If EinsatzAkt.Aktiv = 1 Then
                    ' With Kreischeck = 20 the target shows a 20-pixel yellow disc with black
                    ' outline (offset by 10) and a 10-pixel red disc inside it (offset by 5), both
                    ' centred on the target's pixel position.
                    Dim Kreischeck As Integer = 20
                    g.FillEllipse(Brushes.Yellow, GetXYfromLatLong(EinsatzAkt.ZielN, EinsatzAkt.ZielE).X - Kreischeck \ 2, GetXYfromLatLong(EinsatzAkt.ZielN, EinsatzAkt.ZielE).Y - Kreischeck \ 2, Kreischeck, Kreischeck)
                    g.DrawEllipse(Pens.Black, GetXYfromLatLong(EinsatzAkt.ZielN, EinsatzAkt.ZielE).X - Kreischeck \ 2, GetXYfromLatLong(EinsatzAkt.ZielN, EinsatzAkt.ZielE).Y - Kreischeck \ 2, Kreischeck, Kreischeck)
                    g.FillEllipse(Brushes.Red, GetXYfromLatLong(EinsatzAkt.ZielN, EinsatzAkt.ZielE).X - Kreischeck \ 4, GetXYfromLatLong(EinsatzAkt.ZielN, EinsatzAkt.ZielE).Y - Kreischeck \ 4, Kreischeck \ 2, Kreischeck \ 2)
                End If

                '===================  Zeichnungen   =================================================================
                If mniKC_ZeichnungZeigen.Checked Then
                    ' Stored drawings are painted only while the menu item mniKC_ZeichnungZeigen
                    ' is checked; items with Typ 0 or below are ignored.
                    For Each itm In edZeichnenColl
                        If itm.Typ > 0 Then
                            ' The item whose ID matches zObj is left out here because zObj is
                            ' painted on its own near the end, on top of all other layers.
                            If Not itm.ID = zObj.ID Then
                                ' Typ selects the shape: 1 circle, 2 rectangle, 3 ellipse, 4
                                ' polyline, 5 polygon, 6 arrow; any other value draws nothing.
                                Select Case itm.Typ
                                    Case 1      'Kreis
                                        ' Every shape needs its first two points set and with a
                                        ' non-zero latitude (Y); otherwise Continue For moves on
                                        ' to the next item without drawing.
                                        If Not IsNothing(itm.Punkte(0)) And Not IsNothing(itm.Punkte(1)) Then
                                            If itm.Punkte(0).Y = 0 Or itm.Punkte(1).Y = 0 Then Continue For
                                        Else
                                            Continue For
                                        End If
                                        If Not itm.ID = zObj.ID Then
                                            ' Punkte(0) is the circle's centre and Punkte(1) a
                                            ' point on its edge, each converted from latitude Y
                                            ' and longitude X to pixels.
                                            Dim fp1 As PointF = GetXYfromLatLong(itm.Punkte(0).Y, itm.Punkte(0).X)
                                            Dim fp2 As PointF = GetXYfromLatLong(itm.Punkte(1).Y, itm.Punkte(1).X)
                                            ' The radius is the pixel distance between centre and
                                            ' edge point, so it follows the zoom level; centre
                                            ' (100,100) and edge (103,104) give a radius of 5.
                                            Dim radius As Single = Math.Sqrt((fp2.X - fp1.X) ^ 2 + (fp2.Y - fp1.Y) ^ 2)
                                            Dim zBrush As New SolidBrush(itm.FarbeFuell)
                                            ' The ellipse's bounding box is the square of side
                                            ' 2*radius around the centre; the outline is only
                                            ' drawn when Linienstaerke is positive.
                                            g.FillEllipse(zBrush, fp1.X - radius, fp1.Y - radius, radius * 2, radius * 2)
                                            If itm.Linienstaerke > 0 Then g.DrawEllipse(New Pen(itm.FarbeRahmen, itm.Linienstaerke), fp1.X - radius, fp1.Y - radius, radius * 2, radius * 2)
                                            ' TextA sits centred on the circle's centre and TextE
                                            ' on the edge point, each on a white box with alpha
                                            ' 160 sized by MeasureString so the text stays
                                            ' readable over the map.
                                            If Not itm.TextA = "" Then
                                                Dim sizeTextA As New SizeF
                                                sizeTextA = g.MeasureString(itm.TextA, fontbold20)
                                                Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                                g.FillRectangle(br, fp1.X - sizeTextA.Width / 2, fp1.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                                g.DrawString(itm.TextA, fontbold20, New SolidBrush(Color.Black), fp1.X - sizeTextA.Width / 2, fp1.Y - sizeTextA.Height / 2)
                                            End If
                                            If Not itm.TextE = "" Then
                                                Dim sizeTextE As New SizeF
                                                sizeTextE = g.MeasureString(itm.TextE, fontbold20)
                                                Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                                g.FillRectangle(br, fp2.X - sizeTextE.Width / 2, fp2.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                                g.DrawString(itm.TextE, fontbold20, New SolidBrush(Color.Black), fp2.X - sizeTextE.Width / 2, fp2.Y - sizeTextE.Height / 2)
                                            End If

                                        End If
                                    Case 2      'Rechteck
                                        PictureBox1.Refresh()
                                        If Not IsNothing(itm.Punkte(0)) And Not IsNothing(itm.Punkte(1)) Then
                                            If itm.Punkte(0).Y = 0 Or itm.Punkte(1).Y = 0 Then Continue For
                                        Else
                                            Continue For
                                        End If
                                        If Not itm.ID = zObj.ID Then
                                            Dim p1, p2, pA As Point
                                            ' The two corners may be in any order on screen; they
                                            ' are sorted below before the rectangle is drawn.
                                            p1 = GetXYfromLatLong(itm.Punkte(0).Y, itm.Punkte(0).X)
                                            p2 = GetXYfromLatLong(itm.Punkte(1).Y, itm.Punkte(1).X)
                                            ' pA is the integer midpoint of the two corners and is
                                            ' where TextA is centred.
                                            pA = New Point((p1.X + p2.X) \ 2, (p1.Y + p2.Y) \ 2)
                                            Dim zBrush As New SolidBrush(itm.FarbeFuell)
                                            Dim r1, r2, r3, r4 As Integer
                                            r1 = p1.X
                                            r2 = p1.Y
                                            r3 = p2.X
                                            r4 = p2.Y
                                            ' Sorting the corners gives a positive width and
                                            ' height; corners (300,100) and (200,250) become left
                                            ' 200, top 100, right 300, bottom 250, so the
                                            ' rectangle is 100 wide and 150 high.
                                            If r1 > r3 Then
                                                r1 = p2.X
                                                r3 = p1.X
                                            End If
                                            If r2 > r4 Then
                                                r2 = p2.Y
                                                r4 = p1.Y
                                            End If
                                            g.FillRectangle(zBrush, r1, r2, r3 - r1, r4 - r2)
                                            ' The outline uses the same sorted rectangle and is
                                            ' only drawn when Linienstaerke is positive.
                                            If itm.Linienstaerke > 0 Then g.DrawRectangle(New Pen(itm.FarbeRahmen, itm.Linienstaerke), r1, r2, r3 - r1, r4 - r2)
                                            Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                            If Not itm.TextA = "" Then
                                                Dim sizeTextA As New SizeF
                                                sizeTextA = g.MeasureString(itm.TextA, fontbold20)
                                                g.FillRectangle(brb, pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                                g.DrawString(itm.TextA, fontbold20, New SolidBrush(Color.Black), pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2)
                                            End If
                                            ' TextE is centred on the second corner as entered,
                                            ' not on a sorted corner.
                                            If Not itm.TextE = "" Then
                                                Dim sizeTextE As New SizeF
                                                sizeTextE = g.MeasureString(itm.TextE, fontbold20)
                                                g.FillRectangle(brb, p2.X - sizeTextE.Width / 2, p2.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                                g.DrawString(itm.TextE, fontbold20, New SolidBrush(Color.Black), p2.X - sizeTextE.Width / 2, p2.Y - sizeTextE.Height / 2)
                                            End If

                                        End If
                                    Case 3      'Ellipse
                                        If Not IsNothing(itm.Punkte(0)) And Not IsNothing(itm.Punkte(1)) Then
                                            If itm.Punkte(0).Y = 0 Or itm.Punkte(1).Y = 0 Then Continue For
                                        Else
                                            Continue For
                                        End If
                                        If Not itm.ID = zObj.ID Then
                                            ' Punkte(0) and Punkte(1) are the corners of the
                                            ' ellipse's bounding box; pA, their midpoint, is the
                                            ' ellipse's centre.
                                            Dim fp1 As PointF = GetXYfromLatLong(itm.Punkte(0).Y, itm.Punkte(0).X)
                                            Dim p2 As Point = GetXYfromLatLong(itm.Punkte(1).Y, itm.Punkte(1).X)
                                            Dim pA As New PointF((fp1.X + p2.X) / 2, (fp1.Y + p2.Y) / 2)
                                            Dim zBrush As New SolidBrush(itm.FarbeFuell)
                                            ' Width and height are taken directly as second corner
                                            ' minus first corner, without the sorting used for
                                            ' rectangles.
                                            g.FillEllipse(zBrush, fp1.X, fp1.Y, p2.X - fp1.X, p2.Y - fp1.Y)
                                            If itm.Linienstaerke > 0 Then g.DrawEllipse(New Pen(itm.FarbeRahmen, itm.Linienstaerke), fp1.X, fp1.Y, p2.X - fp1.X, p2.Y - fp1.Y)
                                            If Not itm.TextA = "" Then
                                                Dim sizeTextA As New SizeF
                                                sizeTextA = g.MeasureString(itm.TextA, fontbold20)
                                                Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                                g.FillRectangle(br, pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                                g.DrawString(itm.TextA, fontbold20, New SolidBrush(Color.Black), pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2)
                                            End If
                                            If Not itm.TextE = "" Then

                                                Dim sizeTextE As New SizeF
                                                sizeTextE = g.MeasureString(itm.TextE, fontbold20)
                                                Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                                Dim ePoint As Point
                                                ' TextE goes to the edge of the ellipse along the
                                                ' axis where the second corner lies farther from the
                                                ' centre; with centre (150,120) and corner
                                                ' (200,140), 50 exceeds 20, so the label is placed
                                                ' at (200,120).
                                                If Math.Abs(p2.X - pA.X) > Math.Abs(p2.Y - pA.Y) Then
                                                    ePoint = New Point(p2.X, pA.Y)
                                                Else
                                                    ePoint = New Point(pA.X, p2.Y)
                                                End If
                                                g.FillRectangle(br, ePoint.X - sizeTextE.Width / 2, ePoint.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                                g.DrawString(itm.TextE, fontbold20, New SolidBrush(Color.Black), ePoint.X - sizeTextE.Width / 2, ePoint.Y - sizeTextE.Height / 2)
                                            End If

                                        End If
                                    Case 4      'Polyline
                                        If Not IsNothing(itm.Punkte(0)) And Not IsNothing(itm.Punkte(1)) Then
                                            If itm.Punkte(0).Y = 0 Or itm.Punkte(1).Y = 0 Then Continue For
                                        Else
                                            Continue For
                                        End If
                                        ' pCount becomes the index of the last point in the
                                        ' unbroken run from index 0 that is set and has a non-zero
                                        ' latitude; for points A, B, C, Nothing it ends at 2, and
                                        ' the first gap ends the line even if later entries are
                                        ' filled.
                                        Dim pCount As Integer = 0
                                        For j = 0 To UBound(itm.Punkte)
                                            If Not IsNothing(itm.Punkte(j)) Then
                                                If Not itm.Punkte(j).Y = 0 Then
                                                    pCount = j
                                                Else
                                                    Exit For
                                                End If
                                            Else
                                                Exit For
                                            End If
                                        Next
                                        ' The array is declared with upper bound pCount, so it
                                        ' holds pCount+1 points; the earlier check guarantees at
                                        ' least two.
                                        Dim pList(pCount) As Point
                                        For j As Integer = 0 To pCount
                                            pList(j) = GetXYfromLatLong(itm.Punkte(j).Y, itm.Punkte(j).X)
                                        Next
                                        ' DrawLines draws an open path through the points in
                                        ' order; TextA is centred on the first point and TextE on
                                        ' the last one kept.
                                        g.DrawLines(New Pen(itm.FarbeRahmen, itm.Linienstaerke), pList)
                                        If Not itm.TextA = "" Then
                                            Dim sizeTextA As New SizeF
                                            Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                            sizeTextA = g.MeasureString(itm.TextA, fontbold20)
                                            g.FillRectangle(brb, pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                            g.DrawString(itm.TextA, fontbold20, New SolidBrush(Color.Black), pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2)
                                        End If
                                        If Not itm.TextE = "" Then
                                            Dim sizeTextE As New SizeF
                                            Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                            sizeTextE = g.MeasureString(itm.TextE, fontbold20)
                                            g.FillRectangle(brb, pList(pCount).X - sizeTextE.Width / 2, pList(pCount).Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                            g.DrawString(itm.TextE, fontbold20, New SolidBrush(Color.Black), pList(pCount).X - sizeTextE.Width / 2, pList(pCount).Y - sizeTextE.Height / 2)
                                        End If
                                    Case 5      'Polygon
                                        If Not IsNothing(itm.Punkte(0)) And Not IsNothing(itm.Punkte(1)) Then
                                            If itm.Punkte(0).Y = 0 Or itm.Punkte(1).Y = 0 Then Continue For
                                        Else
                                            Continue For
                                        End If
                                        ' The point count is found the same way as for the
                                        ' polyline: the unbroken run of set points with non-zero
                                        ' latitude starting at index 0.
                                        Dim pCount As Integer = 0
                                        For j = 0 To UBound(itm.Punkte)
                                            If Not IsNothing(itm.Punkte(j)) Then
                                                If Not itm.Punkte(j).Y = 0 Then
                                                    pCount = j
                                                Else
                                                    Exit For
                                                End If
                                            Else
                                                Exit For
                                            End If
                                        Next
                                        Dim pList(pCount) As Point
                                        Dim pCenter As New Point(0, 0)
                                        For j As Integer = 0 To pCount
                                            pList(j) = GetXYfromLatLong(itm.Punkte(j).Y, itm.Punkte(j).X)
                                            ' Pixel coordinates are summed while the points are
                                            ' converted, so the centre can be averaged afterwards.
                                            pCenter.X += pList(j).X
                                            pCenter.Y += pList(j).Y
                                        Next
                                        ' The centre is the integer average of all vertices;
                                        ' (0,0), (10,0) and (10,10) give (20\3, 10\3) = (6,3), and
                                        ' TextE is centred there.
                                        pCenter.X = pCenter.X \ (pCount + 1)
                                        pCenter.Y = pCenter.Y \ (pCount + 1)
                                        Dim zBrush As New SolidBrush(itm.FarbeFuell)
                                        ' FillPolygon and DrawPolygon close the shape from the
                                        ' last point back to the first; TextA stays on the first
                                        ' vertex.
                                        g.FillPolygon(zBrush, pList)
                                        g.DrawPolygon(New Pen(itm.FarbeRahmen, itm.Linienstaerke), pList)
                                        If Not itm.TextA = "" Then
                                            Dim sizeTextA As New SizeF
                                            Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                            sizeTextA = g.MeasureString(itm.TextA, fontbold20)
                                            g.FillRectangle(brb, pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                            g.DrawString(itm.TextA, fontbold20, New SolidBrush(Color.Black), pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2)
                                        End If
                                        If Not itm.TextE = "" Then
                                            Dim sizeTextE As New SizeF
                                            Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                            sizeTextE = g.MeasureString(itm.TextE, fontbold20)
                                            g.FillRectangle(brb, pCenter.X - sizeTextE.Width / 2, pCenter.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                            g.DrawString(itm.TextE, fontbold20, New SolidBrush(Color.Black), pCenter.X - sizeTextE.Width / 2, pCenter.Y - sizeTextE.Height / 2)
                                        End If
                                    Case 6 ' Pfeil
                                        If Not IsNothing(itm.Punkte(0)) And Not IsNothing(itm.Punkte(1)) Then
                                            If itm.Punkte(0).Y = 0 Or itm.Punkte(1).Y = 0 Then Continue For
                                        Else
                                            Continue For
                                        End If
                                        If Not itm.ID = zObj.ID Then
                                            ' The arrow is built from two triangles that share
                                            ' their first corner, Punkte(0): pl1 uses Punkte(1)
                                            ' and (2), pl2 uses Punkte(3) and (4), so the item
                                            ' needs five points.
                                            Dim p1 As Point = GetXYfromLatLong(itm.Punkte(0).Y, itm.Punkte(0).X)
                                            Dim pl1(2), pl2(2) As Point
                                            pl1(0) = p1
                                            pl2(0) = p1
                                            pl1(1) = GetXYfromLatLong(itm.Punkte(1).Y, itm.Punkte(1).X)
                                            pl1(2) = GetXYfromLatLong(itm.Punkte(2).Y, itm.Punkte(2).X)
                                            pl2(1) = GetXYfromLatLong(itm.Punkte(3).Y, itm.Punkte(3).X)
                                            pl2(2) = GetXYfromLatLong(itm.Punkte(4).Y, itm.Punkte(4).X)
                                            Dim zBrush As New SolidBrush(itm.FarbeFuell)
                                            ' pl2 is painted first in the plain fill colour, so
                                            ' pl1, painted next, covers it where the two triangles
                                            ' overlap.
                                            g.FillPolygon(zBrush, pl2)
                                            g.DrawPolygon(New Pen(itm.FarbeRahmen, itm.Linienstaerke), pl2)
                                            ' The second triangle keeps the fill's alpha and red
                                            ' but halves green and blue; a fill of
                                            ' (255,200,100,50) becomes (255,200,50,25).
                                            zBrush = New SolidBrush(Color.FromArgb(itm.FarbeFuell.A, itm.FarbeFuell.R, itm.FarbeFuell.G \ 2, itm.FarbeFuell.B \ 2))
                                            g.FillPolygon(zBrush, pl1)
                                            g.DrawPolygon(New Pen(itm.FarbeRahmen, itm.Linienstaerke), pl1)

                                            Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                            If Not itm.TextA = "" Then
                                                Dim sizeTextA As New SizeF
                                                sizeTextA = g.MeasureString(itm.TextA, fontbold20)
                                                ' TextA is centred on the shared corner of both
                                                ' triangles.
                                                g.FillRectangle(brb, p1.X - sizeTextA.Width / 2, p1.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                                g.DrawString(itm.TextA, fontbold20, New SolidBrush(Color.Black), p1.X - sizeTextA.Width / 2, p1.Y - sizeTextA.Height / 2)
                                            End If
                                            If Not itm.TextE = "" Then
                                                ' TextE is centred on the midpoint of pl1's far
                                                ' side, between Punkte(1) and Punkte(2).
                                                Dim pA As Point = New Point((pl1(1).X + pl1(2).X) \ 2, (pl1(1).Y + pl1(2).Y) \ 2)
                                                Dim sizeTextE As New SizeF
                                                sizeTextE = g.MeasureString(itm.TextE, fontbold20)
                                                g.FillRectangle(brb, pA.X - sizeTextE.Width / 2, pA.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                                g.DrawString(itm.TextE, fontbold20, New SolidBrush(Color.Black), pA.X - sizeTextE.Width / 2, pA.Y - sizeTextE.Height / 2)
                                            End If
                                        End If

                                End Select
                            End If
                        End If
                    Next
                End If
                '===================  Zeichnungen   =================================================================
                '===================  zu zeichnende zMarker     ======================================================
                For Each itm As ObjektClass In ToDrawColl
                    ' Markers with an icon in ImageObj are centred on their position by
                    ' subtracting half the icon's width and height; a 32 by 32 icon at pixel
                    ' (400,300) is drawn from (384,284).
                    If ImageObj(itm.IconID) IsNot Nothing Then
                        Dim xpos As Integer = GetXYfromLatLong(itm.CoordN, itm.CoordE).X
                        xpos -= ImageObj(itm.IconID).Width / 2
                        Dim ypos As Integer = GetXYfromLatLong(itm.CoordN, itm.CoordE).Y
                        ypos -= ImageObj(itm.IconID).Height / 2
                        g.DrawImage(ImageObj(itm.IconID), xpos, ypos)
                    Else
                        ' Without an icon the marker falls back to DrawCircle with the item's own
                        ' Pinsel.
                        DrawCircle(g, itm.CoordN, itm.CoordE, itm.Pinsel)
                    End If
                Next
                '===================  zu zeichnende zMarker     ======================================================
                '===================  zu zeichnende edMarker     ======================================================
                If Zoom > 13 And mniKC_ZeichenZeigen.Checked Then
                    ' edToDrawColl markers appear only above zoom 13 and while mniKC_ZeichenZeigen
                    ' is checked.
                    For Each edo As edObjektClass In edToDrawColl
                        ' Hidden markers and those with CoordN equal to 0 are skipped.
                        If edo.Sichtbar And edo.CoordN <> 0 Then
                            Dim p1 As Point = GetXYfromLatLong(edo.CoordN, edo.CoordE)
                            Dim p2 As Point
                            Dim xpos As Integer = p1.X
                            Dim xpos2 As Integer = xpos
                            ' xpos is shifted left by half the icon width for the image, while
                            ' xpos2 keeps the unshifted centre for placing the name below.
                            xpos -= CInt(edo.IconImg.Width / 2)
                            Dim ypos As Integer = GetXYfromLatLong(edo.CoordN, edo.CoordE).Y
                            ypos -= CInt(edo.IconImg.Height / 2)
                            ' When a pointer position is set (PfeilCoordN non-zero), a blue arrow
                            ' line runs from the marker to it, drawn before the icon so the icon
                            ' covers the line's start.
                            If edo.PfeilCoordN <> 0 Then
                                p2 = GetXYfromLatLong(edo.PfeilCoordN, edo.PfeilCoordE)
                                g.DrawLine(pen, p1, p2)
                            End If

                            g.DrawImage(edo.IconImg, xpos, ypos)
                            ' Above zoom 15 the short name uses the 14-pixel bold font, otherwise
                            ' the 10-pixel font; in both cases it sits just under the icon.
                            If Zoom > 15 Then
                                ' The name is written twice, first in white offset by one pixel
                                ' right and down, then in dark red at the exact spot, giving a
                                ' light shadow; the width used for centring is measured on the
                                ' trimmed text.
                                g.DrawString(edo.NameKurz, fontbold20, New SolidBrush(Color.White), xpos2 - g.MeasureString(Trim(edo.NameKurz), fontbold20).Width / 2 + 1, ypos + (edo.IconImg.Height / 1) + 1)
                                g.DrawString(edo.NameKurz, fontbold20, New SolidBrush(Color.DarkRed), xpos2 - g.MeasureString(Trim(edo.NameKurz), fontbold20).Width / 2, ypos + (edo.IconImg.Height / 1))
                            Else
                                g.DrawString(edo.NameKurz, fontNorm, New SolidBrush(Color.White), xpos2 - g.MeasureString(Trim(edo.NameKurz), fontNorm).Width / 2 + 1, ypos + (edo.IconImg.Height / 1) + 1)
                                g.DrawString(edo.NameKurz, fontNorm, New SolidBrush(Color.DarkRed), xpos2 - g.MeasureString(Trim(edo.NameKurz), fontNorm).Width / 2, ypos + (edo.IconImg.Height / 1))
                            End If
                        End If
                    Next
                End If
                '===================  zu zeichnende edMarker     ======================================================
                '===================  Eigenes Fzg      ==============================================================
                If GPSInfo.Fix > 1 Then
                    ' The accuracy circle is only shown with a fix above 1 and a positive accuracy
                    ' value.
                    If GPSInfo.AccuracyMeters > 0 Then
                        ' The radius uses half the reported accuracy converted to pixels at the
                        ' current latitude and zoom; 40 metres at 2 metres per pixel give 20 / 2 =
                        ' 10 pixels.
                        Dim Kreisr As Integer = Math.Round((GPSInfo.AccuracyMeters / 2) / GISClass.MeterPerPixel(GPSInfo.Lat, Zoom))
                        ' Circles of 5 pixels or less, or 230 pixels or more, are not drawn; the
                        ' vehicle symbol is drawn regardless.
                        If Kreisr > 5 And Kreisr < 230 Then
                            Dim br As New SolidBrush(Color.FromArgb(75, 50, 50, 50))
                            g.FillEllipse(br, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).X - Kreisr, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).Y - Kreisr, Kreisr * 2, Kreisr * 2)
                            g.DrawEllipse(New Pen(Color.FromArgb(50, 50, 50), 1), GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).X - Kreisr, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).Y - Kreisr, Kreisr * 2, Kreisr * 2)
                        End If
                    End If
                    ' With ImageEigen loaded, the own icon is centred on the GPS position and
                    ' EigenerName is written below it as a white shadow and a green top copy.
                    If ImageEigen IsNot Nothing Then
                        Dim xpos As Integer = GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).X
                        Dim xpos2 As Integer = xpos
                        xpos -= ImageEigen.Width / 2
                        Dim ypos As Integer = GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).Y
                        ypos -= ImageEigen.Height / 2
                        g.DrawImage(ImageEigen, xpos, ypos)
                        g.DrawString(EigenerName, fontbold30, New SolidBrush(Color.White), xpos2 - g.MeasureString(EigenerName, fontbold30).Width / 2 + 1, ypos + ImageEigen.Height + 1)
                        g.DrawString(EigenerName, fontbold30, New SolidBrush(Color.Green), xpos2 - g.MeasureString(EigenerName, fontbold30).Width / 2, ypos + ImageEigen.Height)
                    Else
                        ' Without an icon, the own position is a 16-pixel white disc with grey
                        ' outline and an 8-pixel red disc at its centre.
                        g.FillEllipse(Brushes.White, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).X - 8, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).Y - 8, 16, 16)
                        g.DrawEllipse(Pens.Gray, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).X - 8, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).Y - 8, 16, 16)

                        g.FillEllipse(Brushes.Red, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).X - 4, GetXYfromLatLong(GPSInfo.Lat, GPSInfo.Lon).Y - 4, 8, 8)
                    End If
                End If
                ' The temporary target is only shown while FrmNeuerEinsatz is visible and both
                ' coordinates are positive; Y is passed as latitude and X as longitude.
                If FrmNeuerEinsatz.Visible And EinsatzTempZiel.X > 0 And EinsatzTempZiel.Y > 0 Then
                    If ImageZiel IsNot Nothing Then
                        Dim xpos As Integer = GetXYfromLatLong(EinsatzTempZiel.Y, EinsatzTempZiel.X).X
                        xpos -= ImageZiel.Width / 2
                        Dim ypos As Integer = GetXYfromLatLong(EinsatzTempZiel.Y, EinsatzTempZiel.X).Y
                        ypos -= ImageZiel.Height / 2
                        g.DrawImage(ImageZiel, xpos, ypos)
                    End If
                End If
                '===================  Eigenes Fzg      ==============================================================
                '===================  Eigener Zeichenkramm     =======================================================
                Select Case zObj.Typ
                    ' zObj uses the same shape rules and label placement as the stored drawings,
                    ' but is drawn here, after all markers, so the shape being edited stays on
                    ' top.
                    Case 1      'Kreis-Marker
                        If Not IsNothing(zObj.Punkte(0)) And Not IsNothing(zObj.Punkte(1)) Then
                            ' Exit Select leaves only this shape block; painting continues with
                            ' the measurement layer.
                            If zObj.Punkte(0).Y = 0 Or zObj.Punkte(1).Y = 0 Then Exit Select
                        Else
                            Exit Select
                        End If
                        Dim fp1 As PointF = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                        Dim fp2 As PointF = GetXYfromLatLong(zObj.Punkte(1).Y, zObj.Punkte(1).X)
                        Dim radius As Single = Math.Sqrt((fp2.X - fp1.X) ^ 2 + (fp2.Y - fp1.Y) ^ 2)
                        Dim zBrush As New SolidBrush(zObj.FarbeFuell)
                        g.FillEllipse(zBrush, fp1.X - radius, fp1.Y - radius, radius * 2, radius * 2)
                        If zObj.Linienstaerke > 0 Then g.DrawEllipse(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), fp1.X - radius, fp1.Y - radius, radius * 2, radius * 2)
                        If Not zObj.TextA = "" Then
                            Dim sizeTextA As New SizeF
                            sizeTextA = g.MeasureString(zObj.TextA, fontbold20)
                            Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                            g.FillRectangle(br, fp1.X - sizeTextA.Width / 2, fp1.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                            g.DrawString(zObj.TextA, fontbold20, New SolidBrush(Color.Black), fp1.X - sizeTextA.Width / 2, fp1.Y - sizeTextA.Height / 2)
                        End If
                        If Not zObj.TextE = "" Then
                            Dim sizeTextE As New SizeF
                            sizeTextE = g.MeasureString(zObj.TextE, fontbold20)
                            Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                            g.FillRectangle(br, fp2.X - sizeTextE.Width / 2, fp2.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                            g.DrawString(zObj.TextE, fontbold20, New SolidBrush(Color.Black), fp2.X - sizeTextE.Width / 2, fp2.Y - sizeTextE.Height / 2)
                        End If

                    Case 2      'Rechteck-Marker
                        PictureBox1.Refresh()
                        If Not IsNothing(zObj.Punkte(0)) And Not IsNothing(zObj.Punkte(1)) Then
                            If zObj.Punkte(0).Y = 0 Or zObj.Punkte(1).Y = 0 Then Exit Select
                        Else
                            Exit Select
                        End If
                        Dim p1, p2, pA As Point
                        p1 = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                        p2 = GetXYfromLatLong(zObj.Punkte(1).Y, zObj.Punkte(1).X)
                        ' As for stored rectangles, pA is the midpoint that carries TextA, and the
                        ' corners are sorted before drawing.
                        pA = New Point((p1.X + p2.X) \ 2, (p1.Y + p2.Y) \ 2)
                        Dim zBrush As New SolidBrush(zObj.FarbeFuell)
                        Dim r1, r2, r3, r4 As Integer
                        r1 = p1.X
                        r2 = p1.Y
                        r3 = p2.X
                        r4 = p2.Y
                        If r1 > r3 Then
                            r1 = p2.X
                            r3 = p1.X
                        End If
                        If r2 > r4 Then
                            r2 = p2.Y
                            r4 = p1.Y
                        End If
                        g.FillRectangle(zBrush, r1, r2, r3 - r1, r4 - r2)
                        If zObj.Linienstaerke > 0 Then g.DrawRectangle(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), r1, r2, r3 - r1, r4 - r2)
                        Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                        If Not zObj.TextA = "" Then
                            Dim sizeTextA As New SizeF
                            sizeTextA = g.MeasureString(zObj.TextA, fontbold20)
                            g.FillRectangle(brb, pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                            g.DrawString(zObj.TextA, fontbold20, New SolidBrush(Color.Black), pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2)
                        End If
                        If Not zObj.TextE = "" Then
                            Dim sizeTextE As New SizeF
                            sizeTextE = g.MeasureString(zObj.TextE, fontbold20)
                            g.FillRectangle(brb, p2.X - sizeTextE.Width / 2, p2.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                            g.DrawString(zObj.TextE, fontbold20, New SolidBrush(Color.Black), p2.X - sizeTextE.Width / 2, p2.Y - sizeTextE.Height / 2)
                        End If

                    Case 3      'Ellipse-Marker
                        If Not IsNothing(zObj.Punkte(0)) And Not IsNothing(zObj.Punkte(1)) Then
                            If zObj.Punkte(0).Y = 0 Or zObj.Punkte(1).Y = 0 Then Exit Select
                        Else
                            Exit Select
                        End If
                        Dim fp1 As PointF = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                        ' The ellipse's bounding box runs from the first to the second point
                        ' without sorting, and pA at its centre carries TextA.
                        Dim p2 As Point = GetXYfromLatLong(zObj.Punkte(1).Y, zObj.Punkte(1).X)
                        Dim pA As New PointF((fp1.X + p2.X) / 2, (fp1.Y + p2.Y) / 2)
                        Dim zBrush As New SolidBrush(zObj.FarbeFuell)
                        g.FillEllipse(zBrush, fp1.X, fp1.Y, p2.X - fp1.X, p2.Y - fp1.Y)
                        If zObj.Linienstaerke > 0 Then g.DrawEllipse(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), fp1.X, fp1.Y, p2.X - fp1.X, p2.Y - fp1.Y)
                        If Not zObj.TextA = "" Then
                            Dim sizeTextA As New SizeF
                            sizeTextA = g.MeasureString(zObj.TextA, fontbold20)
                            Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                            g.FillRectangle(br, pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                            g.DrawString(zObj.TextA, fontbold20, New SolidBrush(Color.Black), pA.X - sizeTextA.Width / 2, pA.Y - sizeTextA.Height / 2)
                        End If
                        If Not zObj.TextE = "" Then

                            Dim sizeTextE As New SizeF
                            sizeTextE = g.MeasureString(zObj.TextE, fontbold20)
                            Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                            Dim ePoint As Point
                            If Math.Abs(p2.X - pA.X) > Math.Abs(p2.Y - pA.Y) Then
                                ePoint = New Point(p2.X, pA.Y)
                            Else
                                ePoint = New Point(pA.X, p2.Y)
                            End If
                            g.FillRectangle(br, ePoint.X - sizeTextE.Width / 2, ePoint.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                            g.DrawString(zObj.TextE, fontbold20, New SolidBrush(Color.Black), ePoint.X - sizeTextE.Width / 2, ePoint.Y - sizeTextE.Height / 2)
                        End If

                    Case 4      'Polyline-Marker
                        If Not IsNothing(zObj.Punkte(0)) And Not IsNothing(zObj.Punkte(1)) Then
                            If zObj.Punkte(0).Y = 0 Or zObj.Punkte(1).Y = 0 Then Exit Select
                        Else
                            Exit Select
                        End If
                        ' Unlike stored polylines, the point count comes from zObjPos, the index
                        ' of the last entered point; the line is drawn only when it is at least 1,
                        ' so at least two points exist.
                        If zObjPos > 0 Then
                            Dim pList(zObjPos) As Point

                            Dim sizeTextA, sizeTextE As New SizeF
                            For i = 0 To zObjPos
                                pList(i) = GetXYfromLatLong(zObj.Punkte(i).Y, zObj.Punkte(i).X)
                            Next
                            ' TextA is centred on the first point and TextE on the point at index
                            ' zObjPos.
                            g.DrawLines(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), pList)
                            If Not zObj.TextA = "" Then
                                Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                sizeTextA = g.MeasureString(zObj.TextA, fontbold20)
                                g.FillRectangle(brb, pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                g.DrawString(zObj.TextA, fontbold20, New SolidBrush(Color.Black), pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2)
                            End If
                            If Not zObj.TextE = "" Then
                                Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                sizeTextE = g.MeasureString(zObj.TextE, fontbold20)
                                g.FillRectangle(brb, pList(zObjPos).X - sizeTextE.Width / 2, pList(zObjPos).Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                g.DrawString(zObj.TextE, fontbold20, New SolidBrush(Color.Black), pList(zObjPos).X - sizeTextE.Width / 2, pList(zObjPos).Y - sizeTextE.Height / 2)
                            End If


                        End If
                    Case 5      'Polygon-Marker
                        If Not IsNothing(zObj.Punkte(0)) And Not IsNothing(zObj.Punkte(1)) Then
                            If zObj.Punkte(0).Y = 0 Or zObj.Punkte(1).Y = 0 Then Exit Select
                        Else
                            Exit Select
                        End If
                        ' The polygon also needs zObjPos of at least 1; its centre is the integer
                        ' average of points 0 to zObjPos, as for stored polygons.
                        If zObjPos > 0 Then
                            Dim pList(zObjPos) As Point
                            Dim pCenter As New Point(0, 0)
                            For i = 0 To zObjPos
                                pList(i) = GetXYfromLatLong(zObj.Punkte(i).Y, zObj.Punkte(i).X)
                                pCenter.X += pList(i).X
                                pCenter.Y += pList(i).Y
                            Next
                            pCenter.X = pCenter.X \ (zObjPos + 1)
                            pCenter.Y = pCenter.Y \ (zObjPos + 1)
                            Dim zBrush As New SolidBrush(zObj.FarbeFuell)

                            g.FillPolygon(zBrush, pList)
                            g.DrawPolygon(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), pList)
                            If Not zObj.TextA = "" Then
                                Dim sizeTextA As New SizeF
                                Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                sizeTextA = g.MeasureString(zObj.TextA, fontbold20)
                                g.FillRectangle(brb, pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                g.DrawString(zObj.TextA, fontbold20, New SolidBrush(Color.Black), pList(0).X - sizeTextA.Width / 2, pList(0).Y - sizeTextA.Height / 2)
                            End If
                            If Not zObj.TextE = "" Then
                                Dim sizeTextE As New SizeF
                                Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                                sizeTextE = g.MeasureString(zObj.TextE, fontbold20)
                                g.FillRectangle(brb, pCenter.X - sizeTextE.Width / 2, pCenter.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                g.DrawString(zObj.TextE, fontbold20, New SolidBrush(Color.Black), pCenter.X - sizeTextE.Width / 2, pCenter.Y - sizeTextE.Height / 2)
                            End If

                        End If
                    Case 6 ' Pfeil
                        If Not IsNothing(zObj.Punkte(0)) And Not IsNothing(zObj.Punkte(1)) Then
                            If zObj.Punkte(0).Y = 0 Or zObj.Punkte(1).Y = 0 Then Exit Select
                        Else
                            Exit Select
                        End If
                        ' The arrow is only drawn once ZeichnenAktiv is false, so an arrow still
                        ' being placed is not shown.
                        If Not zObj.ZeichnenAktiv Then
                            Dim p1 As Point = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                            Dim pl1(2), pl2(2) As Point
                            pl1(0) = p1
                            pl2(0) = p1
                            pl1(1) = GetXYfromLatLong(zObj.Punkte(1).Y, zObj.Punkte(1).X)
                            pl1(2) = GetXYfromLatLong(zObj.Punkte(2).Y, zObj.Punkte(2).X)
                            pl2(1) = GetXYfromLatLong(zObj.Punkte(3).Y, zObj.Punkte(3).X)
                            pl2(2) = GetXYfromLatLong(zObj.Punkte(4).Y, zObj.Punkte(4).X)
                            Dim zBrush As New SolidBrush(zObj.FarbeFuell)
                            g.FillPolygon(zBrush, pl2)
                            g.DrawPolygon(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), pl2)
                            zBrush = New SolidBrush(Color.FromArgb(zObj.FarbeFuell.A, zObj.FarbeFuell.R, zObj.FarbeFuell.G \ 2, zObj.FarbeFuell.B \ 2))
                            g.FillPolygon(zBrush, pl1)
                            g.DrawPolygon(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), pl1)

                            Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                            If Not zObj.TextA = "" Then
                                Dim sizeTextA As New SizeF
                                sizeTextA = g.MeasureString(zObj.TextA, fontbold20)
                                g.FillRectangle(brb, p1.X - sizeTextA.Width / 2, p1.Y - sizeTextA.Height / 2, sizeTextA.Width, sizeTextA.Height)
                                g.DrawString(zObj.TextA, fontbold20, New SolidBrush(Color.Black), p1.X - sizeTextA.Width / 2, p1.Y - sizeTextA.Height / 2)
                            End If
                            If Not zObj.TextE = "" Then
                                Dim pA As Point = New Point((pl1(1).X + pl1(2).X) \ 2, (pl1(1).Y + pl1(2).Y) \ 2)
                                Dim sizeTextE As New SizeF
                                sizeTextE = g.MeasureString(zObj.TextE, fontbold20)
                                g.FillRectangle(brb, pA.X - sizeTextE.Width / 2, pA.Y - sizeTextE.Height / 2, sizeTextE.Width, sizeTextE.Height)
                                g.DrawString(zObj.TextE, fontbold20, New SolidBrush(Color.Black), pA.X - sizeTextE.Width / 2, pA.Y - sizeTextE.Height / 2)
                            End If
                        End If
                End Select
                '===================  Eigener Zeichenkramm     =======================================================
                '===================  Eigener Messstrahl      ==============================================================
                If MessenStart.X > 0 And MessenEnde.X > 0 And MessenStart <> MessenEnde And MessenModus <> 3 Then
                    ' The pixel ends are recomputed from the stored latitude/longitude pairs each
                    ' frame, so the measurement follows panning and zooming; the check above still
                    ' uses the pixel values from before this update.
                    MessenStart = GetXYfromLatLong(MessenStartF.Y, MessenStartF.X)
                    MessenEnde = GetXYfromLatLong(MessenEndeF.Y, MessenEndeF.X)
                    ' In circle mode the start point is the centre and the line length is the
                    ' radius in pixels; the fill alpha comes from MessenKreisFill.
                    If MessenKreis Then
                        Dim radius As Single = Math.Sqrt((MessenEnde.X - MessenStart.X) ^ 2 + (MessenEnde.Y - MessenStart.Y) ^ 2)
                        Dim brKreis As New SolidBrush(Color.FromArgb(MessenKreisFill, 50, 50, 255))
                        g.FillEllipse(brKreis, MessenStart.X - radius, MessenStart.Y - radius, radius * 2, radius * 2)
                        g.DrawEllipse(New Pen(Color.Red, 2), MessenStart.X - radius, MessenStart.Y - radius, radius * 2, radius * 2)
                    End If
                    Dim penBlue As New Pen(Color.Blue, 3)
                    Dim penBlack As New Pen(Color.Black, 2) With {.DashStyle = Drawing2D.DashStyle.Dash}
                    penBlack.EndCap = Drawing2D.LineCap.ArrowAnchor
                    penBlack.DashCap = Drawing2D.DashCap.Triangle
                    ' With intermediate points in MessenLineColl the direct start-to-end line is
                    ' drawn dashed black with an arrow head and the path is drawn in blue; without
                    ' them the direct line itself is solid blue.
                    If MessenLineColl.Count > 0 Then
                        g.DrawLine(penBlack, MessenStart, MessenEnde)
                    Else
                        g.DrawLine(penBlue, MessenStart, MessenEnde)
                    End If

                    Dim alength As Double = 0
                    ' alength adds up the ground distance of the path: start to first intermediate
                    ' point, between consecutive intermediate points, and last intermediate point
                    ' to the end.
                    If MessenLineColl.Count > 0 Then
                        Dim p1 As New Point
                        Dim ap1 As New PointD
                        Dim p2 As New Point

                        ap1 = MessenStartF
                        p1 = GetXYfromLatLong(MessenStartF.Y, MessenStartF.X)
                        ' p1 and ap1 always hold the previous path point in pixels and in degrees,
                        ' so each pass draws and measures exactly one segment.
                        For Each ap2 In MessenLineColl
                            p2 = GetXYfromLatLong(ap2.Y, ap2.X)
                            g.DrawLine(penBlue, p1, p2)
                            alength += GISClass.Entfernung(ap1.Y, ap1.X, ap2.Y, ap2.X)
                            p1 = p2
                            ap1 = ap2
                        Next
                        alength += GISClass.Entfernung(ap1.Y, ap1.X, MessenEndeF.Y, MessenEndeF.X)
                        ' The last blue segment closes the path from the final intermediate point
                        ' to the end marker.
                        g.DrawLine(penBlue, p1, MessenEnde)
                    End If

                    ' The start is a blue dot with white rim and the end a white dot with blue
                    ' rim, each 10 pixels wide.
                    g.FillEllipse(Brushes.Blue, MessenStart.X - 5, MessenStart.Y - 5, 10, 10)
                    g.DrawEllipse(Pens.White, MessenStart.X - 5, MessenStart.Y - 5, 10, 10)
                    g.FillEllipse(Brushes.White, MessenEnde.X - 5, MessenEnde.Y - 5, 10, 10)
                    g.DrawEllipse(Pens.Blue, MessenEnde.X - 5, MessenEnde.Y - 5, 10, 10)

                    ' The label normally sits 12 pixels right of the end point; when the end lies
                    ' left of the start, fx turns negative and is later replaced by the label's
                    ' width plus 10, so the text appears to the left.
                    Dim fx As Integer = 12 'Rechtecksverschiebung    x-Koordinnate
                    If MessenEnde.X < MessenStart.X Then fx = -36
                    ' The screen Y difference is reversed (start minus end) because pixel Y grows
                    ' downward; a negative result has 360 added, so -30 becomes 330.
                    Dim dist As Integer = AngleBetweenPoints(MessenEnde.X - MessenStart.X, MessenStart.Y - MessenEnde.Y)
                    If dist < 0 Then dist += 360
                    ' mDistance is the straight ground distance from start to end, independent of
                    ' any intermediate points.
                    Dim mDistance As Double = GISClass.Entfernung(MessenStartF.Y, MessenStartF.X, MessenEndeF.Y, MessenEndeF.X)
                    Dim mDistanceT As String = GISClass.FormatEntfernung(mDistance)
                    Dim mDistanceF As String = ""
                    ' In circle mode the area is pi times the radius squared; a radius of 200 m
                    ' gives about 125664 m², shown as 0.13 km², while 100 m gives 31416 m².
                    If MessenKreis Then
                        If mDistance > 150 Then
                            mDistanceF = vbCrLf & Format((Math.PI * (mDistance ^ 2)) / 1000000, "0.00") & "km²"
                        Else
                            mDistanceF = vbCrLf & Format(Math.PI * (mDistance ^ 2), "0") & "m²"
                        End If

                    End If
                    Dim sizeTextE As New SizeF
                    Dim s As String = ""
                    If MessenLineColl.Count > 0 Then
                        ' With intermediate points the label shows bearing, straight distance in
                        ' brackets, then the path length and, in circle mode, the area.
                        s = dist.ToString & "° (" & mDistanceT & ")" & vbCrLf & GISClass.FormatEntfernung(alength) & mDistanceF
                        ' In MessenModus 0 the text is rebuilt without the area and adds a bar
                        ' figure of length / 100 * 1.1 rounded by CInt; a path of 300 m gives 3.3,
                        ' shown as (-3bar).
                        If MessenModus = 0 Then s = dist.ToString & "° (" & mDistanceT & ")" & vbCrLf & GISClass.FormatEntfernung(alength) & " (-" & CInt(alength / 100 * 1.1) & "bar)"
                        ' Elevation text is added only in mode 0 and only when both elevations are
                        ' above -999.
                        If MessenModus = 0 And MessenElevStart > -999 And MessenElevEnde > -999 Then
                            s &= vbCrLf
                            ' elevD is end minus start in metres and elevB a tenth of it, rounded;
                            ' from 100 m to 132 m gives +32m (-3bar), from 100 m to 73 m gives
                            ' -27m (+3bar), since CInt(-2.7) is -3.
                            Dim elevD As Integer = CInt(MessenElevEnde - MessenElevStart)
                            Dim elevB As Integer = CInt(elevD / 10)

                            Dim elevBar As String = ""
                            ' A plus sign is written for zero or a rise; a fall already carries
                            ' its minus sign from ToString.
                            If elevD >= 0 Then s &= "+"
                            If elevB > 0 Then
                                elevBar = "(-" & elevB.ToString & "bar)"
                            Else
                                elevBar = "(+" & Math.Abs(elevB).ToString & "bar)"
                            End If

                            s &= elevD.ToString & "m " & elevBar

                        End If

                    Else
                        ' Without intermediate points the label holds the bearing, then the
                        ' straight distance and, in circle mode, the area.
                        s = dist.ToString & "°" & vbCrLf & mDistanceT & mDistanceF
                        ' Mode 0 again replaces the text, here using the straight distance for the
                        ' bar figure.
                        If MessenModus = 0 Then s = dist.ToString & "°" & vbCrLf & mDistanceT & " (-" & CInt(mDistance / 100 * 1.1) & "bar)"
                        If MessenModus = 0 And MessenElevStart > -999 And MessenElevEnde > -999 Then
                            s &= vbCrLf
                            Dim elevD As Integer = CInt(MessenElevEnde - MessenElevStart)
                            Dim elevB As Integer = CInt(elevD / 10)

                            Dim elevBar As String = ""
                            If elevD >= 0 Then s &= "+"
                            If elevB > 0 Then
                                elevBar = "(-" & elevB.ToString & "bar)"
                            Else
                                elevBar = "(+" & Math.Abs(elevB).ToString & "bar)"
                            End If
                            s &= elevD.ToString & "m " & elevBar
                        End If

                    End If
                    ' The text is measured with the 10-pixel font, so the backing box covers every
                    ' line of the multi-line label.
                    sizeTextE = g.MeasureString(s, fontNorm)
                    If fx < 0 Then fx = -(sizeTextE.Width + 10)
                    Dim br As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    g.FillRectangle(br, MessenEnde.X + fx, MessenEnde.Y, sizeTextE.Width, sizeTextE.Height)
                    g.DrawString(s, fontNorm, New SolidBrush(Color.Black), MessenEnde.X + fx, MessenEnde.Y)
                End If
                '===================  Eigener Messstrahl      ==============================================================
                '===================  Eigener Messrechteck  ==============================================================
                If MessenStart.X <> 0 And MessenStart.Y <> 0 And MessenEnde.X <> 0 And MessenModus = 3 Then

                    ' The area measurement needs a third corner, MessenFlaecheP, before anything
                    ' is drawn.
                    If MessenFlaecheP.X <> 0 Then
                        MessenStart = GetXYfromLatLong(MessenStartF.Y, MessenStartF.X)
                        MessenEnde = GetXYfromLatLong(MessenEndeF.Y, MessenEndeF.X)

                        Dim pA As PointD = MessenFlaecheP
                        Dim sp As Point = GetXYfromLatLong(pA.Y, pA.X)
                        Dim pp As Point

                        Dim pA2 As New PointD
                        ' The fourth corner completes a parallelogram: start plus end minus the
                        ' third corner; start (100,100), end (200,180) and third corner (200,100)
                        ' give (100,180).
                        pp.X = MessenStart.X + MessenEnde.X - sp.X
                        pp.Y = MessenStart.Y + MessenEnde.Y - sp.Y
                        ' The fourth corner is turned back into latitude and longitude through
                        ' LatLonFromTileD relative to Tile(0,0), so its ground distance from the
                        ' start can be measured like the third corner's.
                        pA2 = LatLonFromTileD(Tile(0, 0).X, pp.X, Tile(0, 0).Y, pp.Y)
                        Dim recP(3) As Point 'Viereckpunkte
                        ' Corners are listed in order around the shape (start, third corner, end,
                        ' fourth corner), so the filled polygon does not cross itself.
                        recP(0) = MessenStart
                        recP(1) = sp
                        recP(2) = MessenEnde
                        recP(3) = pp

                        Dim pen1 As New Pen(Color.Blue, 3.0F)
                        Dim zBrush As New SolidBrush(Color.FromArgb(MessenKreisFill, 50, 120, 255))
                        Dim brb As New SolidBrush(Color.FromArgb(160, 255, 255, 255))

                        g.FillPolygon(zBrush, recP)
                        g.DrawLine(pen1, MessenStart, sp)
                        g.DrawLine(pen1, MessenStart, pp)
                        g.DrawLine(pen1, MessenEnde, sp)
                        g.DrawLine(pen1, MessenEnde, pp)

                        ' a1 and a2 are screen angles of the two sides leaving the start corner,
                        ' with Y reversed as for the measuring line; their difference aw is the
                        ' angle at that corner in degrees.
                        Dim a1 As Double = AngleBetweenPoints(sp.X - MessenStart.X, MessenStart.Y - sp.Y)

                        Dim a2 As Double = AngleBetweenPoints(pp.X - MessenStart.X, MessenStart.Y - pp.Y)
                        Dim aw As Double = Math.Abs(a2 - a1)

                        Dim ac As Double = GISClass.Entfernung(MessenStartF.Y, MessenStartF.X, pA.Y, pA.X)


                        Dim bc As Double = GISClass.Entfernung(MessenStartF.Y, MessenStartF.X, pA2.Y, pA2.X)


                        ' The area is side times side times the sine of the enclosed angle; sides
                        ' of 50 m and 30 m at 90 degrees give 1500 m², and at 30 degrees 750 m².
                        Dim flaecheWert As Double = Math.Abs(ac * bc * Math.Sin(aw * Math.PI / 180))
                        Dim flaeche As String = CInt(flaecheWert).ToString("0") & "m²"


                        ' Areas over 100000 m² are shown in km² with two decimals; 250000 m²
                        ' becomes 0.25 km².
                        If flaecheWert > 100000 Then
                            Dim floate As Single = flaecheWert / 1000000
                            flaeche = floate.ToString("0.00") & "km²"
                        End If

                        Dim sizeTextE As New SizeF
                        Dim fx As Integer = 12 'Rechtecksverschiebung    x-Koordinnate
                        Dim fy As Integer = 12 'Rechtecksverschiebung    y-Koordinnate
                        Dim s As String
                        s = "L=" & GISClass.FormatEntfernung(ac) & vbCrLf & "B=" & GISClass.FormatEntfernung(bc) & vbCrLf & "F=" & flaeche
                        sizeTextE = g.MeasureString(s, fontNorm)
                        ' The label starts 12 pixels right and below the end corner and moves left
                        ' and/or up by its own size plus 10 when the end lies left of or above the
                        ' start.
                        If MessenEnde.X < MessenStart.X And MessenEnde.Y > MessenStart.Y Then fx = -(sizeTextE.Width + 10)
                        If MessenEnde.X < MessenStart.X And MessenEnde.Y < MessenStart.Y Then fx = -(sizeTextE.Width + 10)
                        If MessenEnde.X < MessenStart.X And MessenEnde.Y < MessenStart.Y Then fy = -(sizeTextE.Height + 10)
                        If MessenEnde.X > MessenStart.X And MessenEnde.Y < MessenStart.Y Then fy = -(sizeTextE.Height + 10)
                        g.FillRectangle(brb, MessenEnde.X + fx, MessenEnde.Y + fy, sizeTextE.Width, sizeTextE.Height)
                        g.DrawString(s, fontNorm, New SolidBrush(Color.Black), MessenEnde.X + fx, MessenEnde.Y + fy)
                    End If

                End If
                '===================  Eigener Messrechteck  ==============================================================
                '##########  FMS    ###############
                Dim FMSDrawn As String = ""
                ' With KartePosShowAll equal to 0 the vehicles come from the Fzg array, otherwise
                ' from FMScoll; both branches use the same display rules.
                If KartePosShowAll = 0 Then
                    For i = LBound(Fzg) To UBound(Fzg)
                        If Fzg(i) IsNot Nothing Then
                            ' Other vehicles are drawn only with positive X and Y and a position
                            ' time newer than the cutoff set at the start of this method.
                            If Not Fzg(i).FMS = EigeneKennung AndAlso Fzg(i).Position.X > 0 And Fzg(i).Position.Y > 0 AndAlso Fzg(i).ZeitPosition > KartePosMinDate Then
                                Dim ImageFMS As Bitmap = IconGet(Fzg(i).IconEMfile, Fzg(i).FMS, False)
                                If ImageFMS IsNot Nothing Then
                                    ' FMSDrawn collects drawn FMS values as text ending in a
                                    ' slash, so a vehicle that appears again with the same value
                                    ' is drawn only once per frame.
                                    If Not FMSDrawn.Contains(Fzg(i).FMS & "/") Then
                                        Dim xpos As Integer = GetXYfromLatLong(Fzg(i).Position.Y, Fzg(i).Position.X).X
                                        Dim xpos2 As Integer = xpos
                                        xpos -= ImageFMS.Width / 2
                                        Dim ypos As Integer = GetXYfromLatLong(Fzg(i).Position.Y, Fzg(i).Position.X).Y
                                        ypos -= ImageFMS.Height / 2
                                        g.DrawImage(ImageFMS, xpos, ypos)
                                        ' IconNamensTyp 0 writes Name under the icon, any other
                                        ' value writes Funkrufname; both in red with the 18-pixel
                                        ' bold font.
                                        If IconNamensTyp = 0 Then
                                            g.DrawString(Fzg(i).Name, fontbold30, New SolidBrush(Color.Red), xpos2 - g.MeasureString(Trim(Fzg(i).Name), fontbold30).Width / 2, ypos + ImageFMS.Height)
                                        Else
                                            g.DrawString(Fzg(i).Funkrufname, fontbold30, New SolidBrush(Color.Red), xpos2 - g.MeasureString(Trim(Fzg(i).Funkrufname), fontbold30).Width / 2, ypos + ImageFMS.Height)
                                        End If
                                        FMSDrawn &= Fzg(i).FMS & "/"
                                    End If
                                End If
                            End If
                            ' The own unit, matched by EigeneKennung, is shown from its reported
                            ' position only while GPS has no fix above 1, since otherwise the GPS
                            ' symbol already marks it; it always uses Name.
                            If Fzg(i).FMS = EigeneKennung AndAlso GPSInfo.Fix <= 1 And Not Fzg(i).Position.X = 0 And Not Fzg(i).Position.Y = 0 AndAlso Fzg(i).ZeitPosition > KartePosMinDate Then
                                Dim ImageFMS As Bitmap = IconGet(Fzg(i).IconEMfile, Fzg(i).FMS, False)
                                If ImageFMS IsNot Nothing Then
                                    If Not FMSDrawn.Contains(Fzg(i).FMS & "/") Then
                                        Dim xpos As Integer = GetXYfromLatLong(Fzg(i).Position.Y, Fzg(i).Position.X).X
                                        Dim xpos2 As Integer = xpos
                                        xpos -= ImageFMS.Width / 2
                                        Dim ypos As Integer = GetXYfromLatLong(Fzg(i).Position.Y, Fzg(i).Position.X).Y
                                        ypos -= ImageFMS.Height / 2
                                        g.DrawImage(ImageFMS, xpos, ypos)
                                        g.DrawString(Fzg(i).Name, fontbold30, New SolidBrush(Color.Red), xpos2 - g.MeasureString(Trim(Fzg(i).Name), fontbold30).Width / 2, ypos + ImageFMS.Height)
                                        FMSDrawn &= Fzg(i).FMS & "/"
                                    End If
                                End If
                            End If
                        End If
                    Next
                Else
                    ' Same filters as the array branch: skip the own unit unless GPS lacks a fix,
                    ' require a recent position, and draw each FMS value once.
                    For Each fz As FahrzeugClass In FMScoll
                        If Not fz.FMS = EigeneKennung AndAlso fz.Position.X > 0 And fz.Position.Y > 0 AndAlso fz.ZeitPosition > KartePosMinDate Then
                            Dim ImageFMS As Bitmap = IconGet(fz.IconEMfile, fz.FMS, False)
                            If ImageFMS IsNot Nothing Then
                                If Not FMSDrawn.Contains(fz.FMS & "/") Then
                                    Dim xpos As Integer = GetXYfromLatLong(fz.Position.Y, fz.Position.X).X
                                    Dim xpos2 As Integer = xpos
                                    xpos -= ImageFMS.Width / 2
                                    Dim ypos As Integer = GetXYfromLatLong(fz.Position.Y, fz.Position.X).Y
                                    ypos -= ImageFMS.Height / 2
                                    g.DrawImage(ImageFMS, xpos, ypos)
                                    If IconNamensTyp = 0 Then
                                        g.DrawString(fz.Name, fontbold30, New SolidBrush(Color.Red), xpos2 - g.MeasureString(Trim(fz.Name), fontbold30).Width / 2, ypos + ImageFMS.Height)
                                    Else
                                        g.DrawString(fz.Funkrufname, fontbold30, New SolidBrush(Color.Red), xpos2 - g.MeasureString(Trim(fz.Funkrufname), fontbold30).Width / 2, ypos + ImageFMS.Height)
                                    End If
                                    FMSDrawn &= fz.FMS & "/"
                                End If
                            End If
                        End If
                        If fz.FMS = EigeneKennung AndAlso GPSInfo.Fix <= 1 And Not fz.Position.X = 0 And Not fz.Position.Y = 0 AndAlso fz.ZeitPosition > KartePosMinDate Then
                            Dim ImageFMS As Bitmap = IconGet(fz.IconEMfile, fz.FMS, False)
                            If ImageFMS IsNot Nothing Then
                                If Not FMSDrawn.Contains(fz.FMS & "/") Then
                                    Dim xpos As Integer = GetXYfromLatLong(fz.Position.Y, fz.Position.X).X
                                    Dim xpos2 As Integer = xpos
                                    xpos -= ImageFMS.Width / 2
                                    Dim ypos As Integer = GetXYfromLatLong(fz.Position.Y, fz.Position.X).Y
                                    ypos -= ImageFMS.Height / 2
                                    g.DrawImage(ImageFMS, xpos, ypos)
                                    g.DrawString(fz.Name, fontbold30, New SolidBrush(Color.Red), xpos2 - g.MeasureString(Trim(fz.Name), fontbold30).Width / 2, ypos + ImageFMS.Height)
                                    FMSDrawn &= fz.FMS & "/"
                                End If
                            End If
                        End If
                    Next
                End If
                '===================  Labels   ==============================================================
                For Each l As LabelClass In LabelColl
                    ' Labels are drawn only for layers whose ShowLabelEbene entry is positive; l.X
                    ' and l.Y are already pixel positions and are not converted.
                    If ShowLabelEbene(l.Layer) > 0 Then
                        ' The text is centred on l.X and placed half an icon height below l.Y
                        ' using ImageObj(l.IconID), with a white shadow one pixel off and the blue
                        ' text on top.
                        g.DrawString(l.Text, fontNorm, New SolidBrush(Color.White), l.X - g.MeasureString(Trim(l.Text), fontNorm).Width / 2 + 1, CInt(l.Y + ImageObj(l.IconID).Height / 2) + 1)
                        g.DrawString(l.Text, fontNorm, New SolidBrush(Color.Blue), l.X - g.MeasureString(Trim(l.Text), fontNorm).Width / 2, CInt(l.Y + ImageObj(l.IconID).Height / 2))
                    End If
                Next
                '===================  Labels   ==============================================================

                For Each p As PictureBox In ObjColl
                    ' Visible picture boxes in ObjColl are copied into the frame at their own
                    ' location and image size, so they appear in the bitmap as the topmost layer.
                    If p.Visible Then g.DrawImage(p.Image, p.Location.X, p.Location.Y, p.Image.Width, p.Image.Height)
                Next
            End Using
            ' The finished bitmap is assigned only after every layer succeeded; the box then shows
            ' the new frame.
            pb.Image = btm
        Catch ex As Exception
            ' Any failure while drawing ends up here and is logged with the PB1paint prefix and
            ' the full exception text; the box keeps its previous image.
            ErrLogWrite("PB1paint:" & ex.ToString)
        End Try
    End Sub

End Class
