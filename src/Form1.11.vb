' Gives live feedback while the mouse moves over the map picture box. Depending on state held in
' form fields, it draws a rubber-band distance or circle measurement, a parallelogram area
' measurement, a preview of the drawing object in zObj, drags the picture box, or reports the
' cursor's geographic position. Each drawing branch first calls PictureBox1.Refresh so the repaint
' erases the previous frame's overlay, then draws straight onto CreateGraphics, so nothing drawn
' here outlasts the next repaint. Screen pixels and coordinates are converted with
' GetXYfromLatLong and LatLonFromTileD relative to the Tile(0, 0) origin, and GISClass.Entfernung
' measures the distances in meters. The state fields (MessenStart, MessenStartF, MessenLineColl,
' MessenFlaecheP, MessenModus, zObj, zObjPos, Orig, PB1MouseButton) must already have been set
' before these branches have any effect.
Imports System.Device.Location
Imports System.Runtime.InteropServices
Imports GMap.NET
Imports System.Data.Odbc
Imports System.Math
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports System.Drawing.Drawing2D
Imports GMap.NET.Internals
Imports GMap.NET.MapProviders
Imports GMap.NET.Projections
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports GMap.NET.MapProviders.GoogleMapProvider
Imports System.Data.SQLite
Imports GMap.NET.MapProviders.OpenStreetMapProvider
Imports EASendDXP5.EASendDXP5
Imports System.Management
Imports System.Xml.XPath
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Text.Encoding
Imports System.Media
Imports DocumentFormat.OpenXml
Imports vb = Microsoft.VisualBasic
Imports System.Web.UI.WebControls.WebControl

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


''' <summary>
''' Runs on every mouse move, so each branch redraws its whole overlay from the current state and
''' the cursor position in e.
''' </summary>
Private Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
' Resets the tooltip title on every move, so any title set elsewhere lasts only until the mouse
' moves.
ToolTip1.ToolTipTitle = ""
' The whole body sits in a Try with an empty Catch, so any exception (an index past the end of
' zObj.Punkte, an overflowing conversion) silently ends this update and the next move tries again.
Try
    ' MessenStart.X = 0 is treated as "no start point yet". The cross cursor shows that Ctrl is
    ' held and a measurement can begin.
    If My.Computer.Keyboard.CtrlKeyDown AndAlso MessenStart.X = 0 AndAlso Not MessenInProgress Then
        Me.Cursor = Cursors.Cross
    Else
        ' The cross cursor stays on while MessenPreStart is set. Once a start point exists, the
        ' cross reverts to the default cursor.
        If Cursor = Cursors.Cross And Not MessenPreStart Then Me.Cursor = Cursors.Default
        If MessenPreStart AndAlso MessenStart.X = 0 Then Cursor = Cursors.Cross
    End If

    ' Line and circle measurement needs a start point with nonzero X and Y, a running measurement,
    ' and no first area corner (MessenFlaecheP.X = 0). Otherwise the area branch below takes over.
    If MessenStart.X <> 0 And MessenStart.Y <> 0 And MessenInProgress And MessenFlaecheP.X = 0 Then
        ' The first move after a start point ends the pre-start phase.
        MessenPreStart = False
        Dim ptE As New Point(e.X, e.Y)
        PictureBox1.Refresh()

        If MessenKreis Then
            ' Radius in pixels from the start point to the cursor. For example, dx = 87 and dy =
            ' 116 give 145.
            Dim Radius As Single = Math.Sqrt((ptE.X - MessenStart.X) ^ 2 + (ptE.Y - MessenStart.Y) ^ 2) 'z.B. 145
            ' The alpha channel comes from MessenKreisFill, so the fill transparency depends on
            ' that field.
            Dim mySolidBrush As New SolidBrush(Color.FromArgb(MessenKreisFill, 50, 50, 255))
            PictureBox1.CreateGraphics.FillEllipse(mySolidBrush, MessenStart.X - Radius, MessenStart.Y - Radius, Radius * 2, Radius * 2)
            PictureBox1.CreateGraphics.DrawEllipse(New Pen(Color.Red, 2), MessenStart.X - Radius, MessenStart.Y - Radius, Radius * 2, Radius * 2)
        End If

        Dim myPen As New Pen(Color.Blue, 4)
        Dim myPenS As New Pen(Color.Black, 2)
        myPen.EndCap = Drawing2D.LineCap.ArrowAnchor
        myPen.StartCap = Drawing2D.LineCap.RoundAnchor
        myPenS.EndCap = Drawing2D.LineCap.ArrowAnchor
        myPenS.StartCap = Drawing2D.LineCap.RoundAnchor
        myPenS.DashStyle = Drawing2D.DashStyle.Dash
        ' With recorded segments, the direct start-to-cursor line is drawn dashed and black, and
        ' the solid blue path through the segments is drawn below. Without segments, the single
        ' line is solid blue.
        If MessenLineColl.Count > 0 Then
            PictureBox1.CreateGraphics.DrawLine(myPenS, MessenStart, ptE)
        Else
            PictureBox1.CreateGraphics.DrawLine(myPen, MessenStart, ptE)
        End If

        Dim LinienlaengePoints As Double = 0

        ' PointD holds longitude in X and latitude in Y, as the swapped arguments to
        ' GetXYfromLatLong show. Starting at the geographic start MessenStartF, each recorded
        ' point is projected, joined to the previous one and its distance added, in collection
        ' order.
        If MessenLineColl.Count > 0 Then
            Dim MessenStartXY As New Point
            Dim MessenStartP As New PointD
            Dim MessenEndeXY As New Point
            MessenStartP = MessenStartF
            MessenStartXY = GetXYfromLatLong(MessenStartF.Y, MessenStartF.X)
            For Each PaP As PointD In MessenLineColl
                MessenEndeXY = GetXYfromLatLong(PaP.Y, PaP.X)
                PictureBox1.CreateGraphics.DrawLine(myPen, MessenStartXY, MessenEndeXY)
                LinienlaengePoints += GISClass.Entfernung(MessenStartP.Y, MessenStartP.X, PaP.Y, PaP.X)
                MessenStartXY = MessenEndeXY
                MessenStartP = PaP
            Next
            ' Adds the open leg from the last recorded point to the cursor, whose pixel position
            ' is converted to latitude and longitude relative to Tile(0, 0).
            LinienlaengePoints += GISClass.Entfernung(MessenStartP.Y, MessenStartP.X, LatLonFromTileD(Tile(0, 0).X, ptE.X, Tile(0, 0).Y, ptE.Y).Y, LatLonFromTileD(Tile(0, 0).X, ptE.X, Tile(0, 0).Y, ptE.Y).X)
            ' Draws that open leg from the last projected point to the cursor.
            PictureBox1.CreateGraphics.DrawLine(myPen, MessenStartXY, ptE)
        End If

        Dim fnt As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fntS As New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Pixel)
        ' The label normally sits 12 px right of the cursor. A negative value only flags left
        ' placement, and the real offset is computed from the text width further down.
        Dim tx As Integer = 12
        If ptE.X < MessenStart.X Then tx = -36
        ' Screen Y grows downward, so start.Y - cursor.Y makes upward movement positive. Negative
        ' results are shifted into 0..359, e.g. -30 becomes 330.
        Dim mWinkel As Integer = AngleBetweenPoints(ptE.X - MessenStart.X, MessenStart.Y - ptE.Y) ' Winkel zur Mitte
        If mWinkel < 0 Then mWinkel = mWinkel + 360
        ' Straight-line distance in meters from the geographic start to the cursor, regardless of
        ' any segments.
        Dim mEntfernung As Double = GISClass.Entfernung(MessenStartF.Y, MessenStartF.X, LatLonFromTileD(Tile(0, 0).X, ptE.X, Tile(0, 0).Y, ptE.Y).Y, LatLonFromTileD(Tile(0, 0).X, ptE.X, Tile(0, 0).Y, ptE.Y).X) 'in Meter
        Dim mEntfernungS As String = GISClass.FormatEntfernung(mEntfernung)
        Dim mEntfernungK As String = ""
        ' For a circle, the area is pi times the squared radius. Above 150 m it is shown in km²,
        ' e.g. r = 200 m gives 125664 m², shown as 0.13km². Otherwise it is shown in m², e.g. r =
        ' 100 m gives 31416m².
        If MessenKreis Then
            If mEntfernung > 150 Then
                mEntfernungK = vbCrLf + Format((CLng(Math.PI * (mEntfernung ^ 2)) / 1000000), "0.00") & "km²" 'Direkt als 'Fläche'
            Else mEntfernungK = vbCrLf + Format(CLng(Math.PI * (mEntfernung ^ 2)), "0") & "m²"
            End If
        End If
        Dim SizeMS, SizeNP As New SizeF
        Dim text, textNS As String
        ' Hint that a right click appends a segment. It is drawn only in MessenModus 0.
        text = "" : textNS = "(Rechtsklick=" + vbCrLf + "Segment anfügen)"

        ' With segments, the label shows the angle with the direct distance in brackets, then the
        ' total path length. lblMessen receives the total path. Without segments, both show the
        ' direct distance.
        If MessenLineColl.Count > 0 Then
            text = mWinkel.ToString + "° (" + mEntfernungS + ")" + vbCrLf + GISClass.FormatEntfernung(LinienlaengePoints) + mEntfernungK
            lblMessen.Text = GISClass.FormatEntfernung(LinienlaengePoints)
        Else
            text = mWinkel.ToString + "°" + vbCrLf + mEntfernungS + mEntfernungK
            lblMessen.Text = mEntfernungS
        End If
        SizeMS = PictureBox1.CreateGraphics.MeasureString(text, fnt)
        SizeNP = PictureBox1.CreateGraphics.MeasureString(textNS, fntS)
        ' For left placement, the label's right edge ends 10 px left of the cursor, whatever the
        ' text width.
        If tx < 0 Then tx = -SizeMS.Width - 10
        ' Semi-transparent white backing (alpha 160) keeps the text readable over the map. The
        ' hint gets a pale red backing.
        Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
        Dim solidBrushS As New SolidBrush(Color.FromArgb(160, 255, 210, 210))
        PictureBox1.CreateGraphics.FillRectangle(solidBrush, ptE.X + tx, ptE.Y, SizeMS.Width, SizeMS.Height)
        PictureBox1.CreateGraphics.DrawString(text, fnt, New SolidBrush(Color.Black), ptE.X + tx, ptE.Y)
        ' The hint box is stacked directly below the main label.
        If MessenModus = 0 Then
            PictureBox1.CreateGraphics.FillRectangle(solidBrushS, ptE.X + tx, ptE.Y + SizeMS.Height + 1, SizeNP.Width, SizeNP.Height)
            PictureBox1.CreateGraphics.DrawString(textNS, fntS, New SolidBrush(Color.Black), ptE.X + tx, ptE.Y + SizeMS.Height)
        End If
    End If


    ' Area measurement in MessenModus 3 applies once the first corner MessenFlaecheP is fixed. The
    ' shape is a parallelogram through the start point, that corner and the cursor.
    If MessenStart.X <> 0 And MessenStart.Y <> 0 And MessenInProgress And MessenModus = 3 And MessenFlaecheP.X <> 0 Then 'Fläche messen
        MessenPreStart = False
        Dim ptE As New Point(e.X, e.Y)
        Dim ptF As PointD = MessenFlaecheP
        Dim ptFXY As Point = GetXYfromLatLong(ptF.Y, ptF.X)
        Dim ptD As New Point
        Dim ptDP As New PointD
        ' The fourth corner is start + (cursor - corner). For example, start (100,100), corner
        ' (200,100) and cursor (250,180) give D = (150,180). It is converted to coordinates for
        ' its distance.
        ptD.X = MessenStart.X + ptE.X - ptFXY.X
        ptD.Y = MessenStart.Y + ptE.Y - ptFXY.Y
        ptDP = LatLonFromTileD(Tile(0, 0).X, ptD.X, Tile(0, 0).Y, ptD.Y)

        ' Corner order start, F, cursor, D walks the parallelogram's outline, so FillPolygon does
        ' not cross itself.
        Dim myPoints(3) As Point
        myPoints(0) = MessenStart
        myPoints(1) = ptFXY
        myPoints(2) = ptE
        myPoints(3) = ptD

        Dim myPen As New Pen(Color.Blue, 3)
        Dim mySolidBrush As New SolidBrush(Color.FromArgb(MessenKreisFill, 50, 120, 255))
        Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
        PictureBox1.Refresh()
        PictureBox1.CreateGraphics.FillPolygon(mySolidBrush, myPoints)
        PictureBox1.CreateGraphics.DrawLine(myPen, MessenStart, ptFXY)
        PictureBox1.CreateGraphics.DrawLine(myPen, MessenStart, ptD)
        PictureBox1.CreateGraphics.DrawLine(myPen, ptE, ptFXY)
        PictureBox1.CreateGraphics.DrawLine(myPen, ptE, ptD)

        ' The angle between the two sides meeting at the start point is taken from screen pixels.
        ' Only their absolute difference is used.
        Dim mWinkel1 As Double = AngleBetweenPoints(ptFXY.X - MessenStart.X, MessenStart.Y - ptFXY.Y) ' Winkel zur Mitte
        Dim mWinkel2 As Double = AngleBetweenPoints(ptD.X - MessenStart.X, MessenStart.Y - ptD.Y) ' Winkel zur Mitte
        Dim mWinkelDiff As Double = Abs(mWinkel2 - mWinkel1)
        Dim Seite1, Seite2, Flaeche As Double
        Dim FlaecheI As Integer
        Dim FlaecheS As String
        ' Side lengths are geodesic distances in meters from the start to F and to D.
        Seite1 = GISClass.Entfernung(MessenStartF.Y, MessenStartF.X, ptF.Y, ptF.X)
        Seite2 = GISClass.Entfernung(MessenStartF.Y, MessenStartF.X, ptDP.Y, ptDP.X)
        ' Parallelogram area = side1 × side2 × sin(angle). For example, 100 m and 50 m at 90° give
        ' 5000 m². Abs keeps it positive when the angle difference exceeds 180°.
        Flaeche = Abs(Seite1 * Seite2 * Math.Sin(mWinkelDiff * Math.PI / 180))

        ' CInt throws on values beyond the Integer range (about 2.1e9 m²). The empty Catch then
        ' ends the update without a label.
        FlaecheI = CInt(Flaeche)
        FlaecheS = FlaecheI.ToString("0") + "m²"
        ' Above 100000 m² the area switches to km² with two decimals, e.g. 250000 m² gives
        ' 0.25km².
        If Flaeche > 100000 Then FlaecheS = (CSng(Flaeche / 1000000)).ToString("0.00") + "km²"

        Dim fnt As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim SizeMS As New SizeF
        Dim tx As Integer = 12
        Dim ty As Integer = 12
        Dim text As String

        text = "L=" + GISClass.FormatEntfernung(Seite1) + vbCrLf + "B=" + GISClass.FormatEntfernung(Seite2) + vbCrLf + "F=" + FlaecheS
        SizeMS = PictureBox1.CreateGraphics.MeasureString(text, fnt)
        ' The label defaults to below-right of the cursor. It moves left when the cursor is left
        ' of the start, and up when it is above. On equal coordinates the default holds.
        If ptE.X < MessenStart.X And ptE.Y > MessenStart.Y Then tx = -SizeMS.Width - 10
        If ptE.X < MessenStart.X And ptE.Y < MessenStart.Y Then tx = -SizeMS.Width - 10 : ty = -SizeMS.Height - 10
        If ptE.X > MessenStart.X And ptE.Y < MessenStart.Y Then ty = -SizeMS.Height - 10
        PictureBox1.CreateGraphics.FillRectangle(solidBrush, ptE.X + tx, ptE.Y + ty, SizeMS.Width, SizeMS.Height)
        PictureBox1.CreateGraphics.DrawString(text, fnt, New SolidBrush(Color.Black), ptE.X + tx, ptE.Y + ty)
        ' lblMessen shows the formatted area, the same text as the F= line.
        lblMessen.Text = FlaecheS
    End If


    ' Dragging needs the left button in this event and in the stored PB1MouseButton, no tile
    ' loading in progress, and no drawing tool (zObj.Typ < 1).
    If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left And (PB1MouseButton And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left And Not TileLoadActive And zObj.Typ < 1 Then
        MMoveActive = True
        ' Timer1 is stopped while dragging, and MMoveActive records that a drag took place.
        Timer1.Enabled = False
        ' e is relative to the moving picture box, so shifting by e - Orig keeps the grabbed map
        ' point under the cursor.
        PictureBox1.Left = PictureBox1.Left + e.X - Orig.X
        PictureBox1.Top = PictureBox1.Top + e.Y - Orig.Y
    Else

        ' Drawing tools preview only while the left button is held. zObj.Typ selects the shape,
        ' and every case uses Punkte(0) as the anchor.
        If zObj.Typ > 0 Then
            If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then

            Select Case zObj.Typ

                Case 1 'Kreis zeichnen
                    PictureBox1.Refresh()
                    Dim mME As New Point(e.X, e.Y)
                    ' A latitude of 0 in Punkte(0) counts as "no anchor yet", so nothing is drawn.
                    If zObj.Punkte(0).Y = 0 Then Exit Sub
                    Dim mOrigin As PointF = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                    Dim Radius As Single = Math.Sqrt((mME.X - mOrigin.X) ^ 2 + (mME.Y - mOrigin.Y) ^ 2) 'z.B. 145
                    ' Radius in meters from the anchor to the cursor, converted from pixels via
                    ' Tile(0, 0).
                    Dim mEntfernung As Double = GISClass.Entfernung(zObj.Punkte(0).Y, zObj.Punkte(0).X, LatLonFromTileD(Tile(0, 0).X, mME.X, Tile(0, 0).Y, mME.Y).Y, LatLonFromTileD(Tile(0, 0).X, mME.X, Tile(0, 0).Y, mME.Y).X) 'in Meter
                    Dim mEntfernungS As String = GISClass.FormatEntfernung(mEntfernung)
                    Dim mEntfernungK As String = ""
                    ' Area text is added only for radii between 1 m and 200 km. The 150 m
                    ' threshold picks the unit as in the measurement branch.
                    If mEntfernung > 1 And mEntfernung < 200000 Then
                        If mEntfernung > 150 Then
                            mEntfernungK = vbCrLf + Format((CLng(Math.PI * (mEntfernung ^ 2)) / 1000000), "0.00") & "km²" 'Direkt als 'Fläche'
                        Else mEntfernungK = vbCrLf + Format(CLng(Math.PI * (mEntfernung ^ 2)), "0") & "m²"
                        End If
                    End If

                    Dim myBrush As New SolidBrush(zObj.FarbeFuell)
                    PictureBox1.CreateGraphics.FillEllipse(myBrush, mOrigin.X - Radius, mOrigin.Y - Radius, Radius * 2, Radius * 2)
                    ' A Linienstaerke of 0 or less means a filled shape without an outline.
                    If zObj.Linienstaerke > 0 Then PictureBox1.CreateGraphics.DrawEllipse(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), mOrigin.X - Radius, mOrigin.Y - Radius, Radius * 2, Radius * 2)

                    Dim myFont As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))

                    ' TextA is centered on the anchor. TextE plus the measurements go 24 px below
                    ' the cursor.
                    If zObj.TextA <> "" Then
                        Dim SizeMSA As New SizeF
                        SizeMSA = PictureBox1.CreateGraphics.MeasureString(zObj.TextA, myFont)
                        PictureBox1.CreateGraphics.FillRectangle(solidBrush, mOrigin.X - SizeMSA.Width / 2, mOrigin.Y - SizeMSA.Height / 2, SizeMSA.Width, SizeMSA.Height)
                        PictureBox1.CreateGraphics.DrawString(zObj.TextA, myFont, New SolidBrush(Color.Black), mOrigin.X - SizeMSA.Width / 2, mOrigin.Y - SizeMSA.Height / 2)
                    End If

                    Dim SizeMS As New SizeF
                    Dim text As String
                    text = zObj.TextE
                    If zObj.TextE <> "" Then text = text + vbCrLf
                    text = text + mEntfernungS + mEntfernungK
                    SizeMS = PictureBox1.CreateGraphics.MeasureString(text, myFont)
                    PictureBox1.CreateGraphics.FillRectangle(solidBrush, mME.X - SizeMS.Width / 2, mME.Y + 24, SizeMS.Width, SizeMS.Height)
                    PictureBox1.CreateGraphics.DrawString(text, myFont, New SolidBrush(Color.Black), mME.X - SizeMS.Width / 2, mME.Y + 24)
                    ' The shown texts are stored on zObj, and Trim removes the leading line break
                    ' of the area text.
                    zObj.Label1 = mEntfernungS.Trim
                    zObj.Label2 = mEntfernungK.Trim

                Case 2 'Rechtecke zeichnen
                    PictureBox1.Refresh()
                    If zObj.Punkte(0).Y = 0 Then Exit Sub
                    Dim mOriginP As Point = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                    Dim mME As New Point(e.X, e.Y)
                    ' BoxTitle is the pixel midpoint (integer division). BoxTitleD is the same
                    ' midpoint as coordinates.
                    Dim BoxTitle As New PointF((mOriginP.X + mME.X) \ 2, (mOriginP.Y + mME.Y) \ 2)
                    Dim BoxTitleD As PointD = LatLonFromTileD(Tile(0, 0).X, (mOriginP.X + mME.X) / 2, Tile(0, 0).Y, (mOriginP.Y + mME.Y) / 2)
                    ' Half-width is measured along the midpoint's latitude from the anchor's
                    ' longitude. Half-height is measured along the midpoint's longitude from the
                    ' anchor's latitude. Both are doubled for display.
                    Dim BoxEntfernungX As Double = GISClass.Entfernung(BoxTitleD.Y, zObj.Punkte(0).X, BoxTitleD.Y, BoxTitleD.X)
                    Dim BoxEntfernungY As Double = GISClass.Entfernung(zObj.Punkte(0).Y, BoxTitleD.X, BoxTitleD.Y, BoxTitleD.X)
                    Dim BoxEntfernungXS As String = GISClass.FormatEntfernung(BoxEntfernungX * 2)
                    Dim BoxEntfernungYS As String = GISClass.FormatEntfernung(BoxEntfernungY * 2)
                    Dim BoxEntfernungK As String = ""
                    ' Rectangle area = 4 × half-width × half-height, in km² when the half extents
                    ' sum above 300 m. For example, halves of 150 m and 100 m give 300 m x 200 m
                    ' and 60000 m², shown in m² because 250 is not above 300.
                    If (BoxEntfernungX + BoxEntfernungY) > 300 Then
                        BoxEntfernungK = vbCrLf + Format((CLng(4 * BoxEntfernungX * BoxEntfernungY) / 1000000), "0.00") & "km²" 'Direkt als 'Fläche'
                    Else BoxEntfernungK = vbCrLf + Format(CLng(4 * BoxEntfernungX * BoxEntfernungY), "0") & "m²"
                    End If
                    Dim myBrush As New SolidBrush(zObj.FarbeFuell)
                    ' Corners are sorted so width and height stay non-negative whichever way the
                    ' cursor is dragged from the anchor.
                    Dim bx1 = mOriginP.X : Dim by1 = mOriginP.Y : Dim bx2 = mME.X : Dim by2 = mME.Y
                    If bx1 > bx2 Then bx1 = mME.X : bx2 = mOriginP.X
                    If by1 > by2 Then by1 = mME.Y : by2 = mOriginP.Y
                    PictureBox1.CreateGraphics.FillRectangle(myBrush, bx1, by1, bx2 - bx1, by2 - by1)
                    If zObj.Linienstaerke > 0 Then PictureBox1.CreateGraphics.DrawRectangle(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), bx1, by1, bx2 - bx1, by2 - by1)
                    Dim myFont As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    If zObj.TextA <> "" Then
                        Dim SizeMSA As New SizeF
                        SizeMSA = PictureBox1.CreateGraphics.MeasureString(zObj.TextA, myFont)
                        PictureBox1.CreateGraphics.FillRectangle(solidBrush, BoxTitle.X - SizeMSA.Width / 2, BoxTitle.Y - SizeMSA.Height / 2, SizeMSA.Width, SizeMSA.Height)
                        PictureBox1.CreateGraphics.DrawString(zObj.TextA, myFont, New SolidBrush(Color.Black), BoxTitle.X - SizeMSA.Width / 2, BoxTitle.Y - SizeMSA.Height / 2)
                    End If
                    Dim SizeMS As New SizeF
                    Dim text As String
                    text = zObj.TextE
                    If zObj.TextE <> "" Then text = text + vbCrLf
                    text = text + BoxEntfernungXS + " x " + BoxEntfernungYS + BoxEntfernungK
                    SizeMS = PictureBox1.CreateGraphics.MeasureString(text, myFont)
                    PictureBox1.CreateGraphics.FillRectangle(solidBrush, mME.X - SizeMS.Width / 2, mME.Y + 24, SizeMS.Width, SizeMS.Height)
                    PictureBox1.CreateGraphics.DrawString(text, myFont, New SolidBrush(Color.Black), mME.X - SizeMS.Width / 2, mME.Y + 24)
                    zObj.Label1 = BoxEntfernungXS.Trim + " x " + BoxEntfernungYS.Trim
                    zObj.Label2 = BoxEntfernungK.Trim

                ' The ellipse uses the same half-axes as the rectangle, and its area is pi × a ×
                ' b. For example, 150 m and 100 m give 47124 m².
                Case 3 'Ellipse zeichnen
                    PictureBox1.Refresh()
                    If zObj.Punkte(0).Y = 0 Then Exit Sub
                    Dim mOriginP As Point = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                    Dim mME As New Point(e.X, e.Y)
                    Dim BoxTitle As New PointF((mOriginP.X + mME.X) \ 2, (mOriginP.Y + mME.Y) \ 2)
                    Dim BoxTitleD As PointD = LatLonFromTileD(Tile(0, 0).X, (mOriginP.X + mME.X) / 2, Tile(0, 0).Y, (mOriginP.Y + mME.Y) / 2)
                    Dim BoxEntfernungX As Double = GISClass.Entfernung(BoxTitleD.Y, zObj.Punkte(0).X, BoxTitleD.Y, BoxTitleD.X)
                    Dim BoxEntfernungY As Double = GISClass.Entfernung(zObj.Punkte(0).Y, BoxTitleD.X, BoxTitleD.Y, BoxTitleD.X)
                    Dim BoxEntfernungXS As String = GISClass.FormatEntfernung(BoxEntfernungX * 2)
                    Dim BoxEntfernungYS As String = GISClass.FormatEntfernung(BoxEntfernungY * 2)
                    Dim BoxEntfernungK As String = ""
                    If (BoxEntfernungX + BoxEntfernungY) > 300 Then
                        BoxEntfernungK = vbCrLf + Format((CLng(Math.PI * BoxEntfernungX * BoxEntfernungY) / 1000000), "0.00") & "km²" 'Direkt als 'Fläche'
                    Else BoxEntfernungK = vbCrLf + Format(CLng(Math.PI * BoxEntfernungX * BoxEntfernungY), "0") & "m²"
                    End If
                    Dim mOriginE As Point
                    ' The measurement label goes at the end of the longer axis: beside the cursor
                    ' on the mid row when the X half-axis is longer, otherwise on the mid column
                    ' at the cursor's row.
                    If BoxEntfernungX > BoxEntfernungY Then mOriginE = New Point(mME.X, CInt(BoxTitle.Y)) Else mOriginE = New Point(CInt(BoxTitle.X), mME.Y)
                    Dim myBrush As New SolidBrush(zObj.FarbeFuell)
                    ' Unlike the rectangle, the bounding box runs straight from the anchor to the
                    ' cursor without sorting the corners.
                    PictureBox1.CreateGraphics.FillEllipse(myBrush, mOriginP.X, mOriginP.Y, mME.X - mOriginP.X, mME.Y - mOriginP.Y)
                    If zObj.Linienstaerke > 0 Then PictureBox1.CreateGraphics.DrawEllipse(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), mOriginP.X, mOriginP.Y, mME.X - mOriginP.X, mME.Y - mOriginP.Y)
                    Dim myFont As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    If zObj.TextA <> "" Then
                        Dim SizeMSA As New SizeF
                        SizeMSA = PictureBox1.CreateGraphics.MeasureString(zObj.TextA, myFont)
                        PictureBox1.CreateGraphics.FillRectangle(solidBrush, BoxTitle.X - SizeMSA.Width / 2, BoxTitle.Y - SizeMSA.Height / 2, SizeMSA.Width, SizeMSA.Height)
                        PictureBox1.CreateGraphics.DrawString(zObj.TextA, myFont, New SolidBrush(Color.Black), BoxTitle.X - SizeMSA.Width / 2, BoxTitle.Y - SizeMSA.Height / 2)
                    End If
                    Dim SizeMS As New SizeF
                    Dim text As String
                    text = zObj.TextE
                    If zObj.TextE <> "" Then text = text + vbCrLf
                    text = text + BoxEntfernungXS + " x " + BoxEntfernungYS + BoxEntfernungK
                    SizeMS = PictureBox1.CreateGraphics.MeasureString(text, myFont)
                    PictureBox1.CreateGraphics.FillRectangle(solidBrush, mOriginE.X - SizeMS.Width / 2, mOriginE.Y - SizeMS.Height / 2, SizeMS.Width, SizeMS.Height)
                    PictureBox1.CreateGraphics.DrawString(text, myFont, New SolidBrush(Color.Black), mOriginE.X - SizeMS.Width / 2, mOriginE.Y - SizeMS.Height / 2)
                    zObj.Label1 = BoxEntfernungXS + " x " + BoxEntfernungYS.Trim
                    zObj.Label2 = BoxEntfernungK.Trim

                ' zObjPos is the index of the last fixed vertex, and the cursor becomes a
                ' temporary vertex after it. When zObjPos already sits at the last slot of Punkte,
                ' it steps back one and PbRefresh runs, so fixed vertices plus cursor fit the
                ' capacity.
                Case 4 'Linie mehrseitig
                    PictureBox1.Refresh()
                    If zObj.Punkte(0).Y = 0 Then Exit Sub
                    If zObjPos = UBound(zObj.Punkte) Then zObjPos -= 1 : PbRefresh()
                    ' Holds zObjPos + 2 points. For example, zObjPos = 2 gives three fixed
                    ' vertices plus the cursor.
                    Dim myPointsP(zObjPos + 1) As Point
                    Dim myLength As Double = 0
                    myPointsP(zObjPos + 1) = New Point(e.X, e.Y)
                    For i = 0 To zObjPos
                        myPointsP(i) = GetXYfromLatLong(zObj.Punkte(i).Y, zObj.Punkte(i).X)
                    Next
                    ' The length sums the fixed segments in order, then adds the open leg from the
                    ' last fixed vertex to the cursor.
                    For i = 0 To zObjPos - 1
                        myLength += GISClass.Entfernung(zObj.Punkte(i).Y, zObj.Punkte(i).X, zObj.Punkte(i + 1).Y, zObj.Punkte(i + 1).X)
                    Next
                    Dim ptD As PointD = LatLonFromTileD(Tile(0, 0).X, myPointsP(zObjPos + 1).X, Tile(0, 0).Y, myPointsP(zObjPos + 1).Y)
                    myLength += GISClass.Entfernung(zObj.Punkte(zObjPos).Y, zObj.Punkte(zObjPos).X, ptD.Y, ptD.X)
                    Dim myBrush As New SolidBrush(zObj.FarbeFuell)
                    ' Only an open line is drawn. The fill brush created just above is not used in
                    ' this case.
                    PictureBox1.CreateGraphics.DrawLines(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), myPointsP)
                    Dim myFont As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    Dim SizeMS As New SizeF
                    If zObj.TextA <> "" Then
                        SizeMS = PictureBox1.CreateGraphics.MeasureString(zObj.TextA, myFont)
                        PictureBox1.CreateGraphics.FillRectangle(solidBrush, myPointsP(0).X - SizeMS.Width / 2, myPointsP(0).Y - SizeMS.Height / 2, SizeMS.Width, SizeMS.Height)
                        PictureBox1.CreateGraphics.DrawString(zObj.TextA, myFont, New SolidBrush(Color.Black), myPointsP(0).X - SizeMS.Width / 2, myPointsP(0).Y - SizeMS.Height / 2)
                    End If
                    Dim text As String
                    text = zObj.TextE
                    If zObj.TextE <> "" Then text = text + vbCrLf
                    text = text + GISClass.FormatEntfernung(myLength)
                    SizeMS = PictureBox1.CreateGraphics.MeasureString(text, myFont)
                    PictureBox1.CreateGraphics.FillRectangle(solidBrush, myPointsP(zObjPos + 1).X - SizeMS.Width / 2, myPointsP(zObjPos + 1).Y + 24, SizeMS.Width, SizeMS.Height)
                    PictureBox1.CreateGraphics.DrawString(text, myFont, New SolidBrush(Color.Black), myPointsP(zObjPos + 1).X - SizeMS.Width / 2, myPointsP(zObjPos + 1).Y + 24)
                    zObj.Label1 = GISClass.FormatEntfernung(myLength).Trim
                    zObj.Label2 = ""

                ' The polygon preview closes back to the first vertex. The label is placed at the
                ' average of all vertices, cursor included.
                Case 5 'Fläche mehrseitig
                    PictureBox1.Refresh()
                    If zObj.Punkte(0).Y = 0 Then Exit Sub
                    If zObjPos = UBound(zObj.Punkte) Then zObjPos -= 1 : PbRefresh()
                    Dim myPointsP(zObjPos + 1) As Point
                    Dim myLength As Double = 0
                    Dim myPointC As New Point(0, 0)
                    myPointsP(zObjPos + 1) = New Point(e.X, e.Y)
                    For i = 0 To zObjPos
                        myPointsP(i) = GetXYfromLatLong(zObj.Punkte(i).Y, zObj.Punkte(i).X)
                        myPointC.X += myPointsP(i).X : myPointC.Y += myPointsP(i).Y
                    Next
                    For i = 0 To zObjPos - 1
                        myLength += GISClass.Entfernung(zObj.Punkte(i).Y, zObj.Punkte(i).X, zObj.Punkte(i + 1).Y, zObj.Punkte(i + 1).X)
                    Next
                    Dim ptD As PointD = LatLonFromTileD(Tile(0, 0).X, myPointsP(zObjPos + 1).X, Tile(0, 0).Y, myPointsP(zObjPos + 1).Y)
                    myPointC.X = myPointC.X + myPointsP(zObjPos + 1).X : myPointC.Y += myPointsP(zObjPos + 1).Y
                    ' Integer division by the vertex count zObjPos + 2. For example, X values 100,
                    ' 200 and 300 average to 200.
                    myPointC.X = myPointC.X \ (zObjPos + 2) : myPointC.Y = myPointC.Y \ (zObjPos + 2)
                    myLength += GISClass.Entfernung(zObj.Punkte(zObjPos).Y, zObj.Punkte(zObjPos).X, ptD.Y, ptD.X)
                    ' Adds the closing edge from the cursor back to the first vertex, so the shown
                    ' value is the perimeter, not an area.
                    myLength += GISClass.Entfernung(ptD.Y, ptD.X, zObj.Punkte(0).Y, zObj.Punkte(0).X)
                    Dim myBrush As New SolidBrush(zObj.FarbeFuell)
                    PictureBox1.CreateGraphics.FillPolygon(myBrush, myPointsP)
                    PictureBox1.CreateGraphics.DrawPolygon(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), myPointsP)
                    Dim myFont As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    Dim SizeMS As New SizeF
                    If zObj.TextA <> "" Then
                        SizeMS = PictureBox1.CreateGraphics.MeasureString(zObj.TextA, myFont)
                        PictureBox1.CreateGraphics.FillRectangle(solidBrush, myPointsP(0).X - SizeMS.Width / 2, myPointsP(0).Y - SizeMS.Height / 2, SizeMS.Width, SizeMS.Height)
                        PictureBox1.CreateGraphics.DrawString(zObj.TextA, myFont, New SolidBrush(Color.Black), myPointsP(0).X - SizeMS.Width / 2, myPointsP(0).Y - SizeMS.Height / 2)
                    End If
                    Dim text As String
                    text = zObj.TextE
                    If zObj.TextE <> "" Then text = text + vbCrLf
                    text = text + GISClass.FormatEntfernung(myLength)
                    SizeMS = PictureBox1.CreateGraphics.MeasureString(text, myFont)
                    PictureBox1.CreateGraphics.FillRectangle(solidBrush, myPointC.X - SizeMS.Width / 2, myPointC.Y - SizeMS.Height / 2, SizeMS.Width, SizeMS.Height)
                    PictureBox1.CreateGraphics.DrawString(text, myFont, New SolidBrush(Color.Black), myPointC.X - SizeMS.Width / 2, myPointC.Y - SizeMS.Height / 2)
                    zObj.Label1 = GISClass.FormatEntfernung(myLength).Trim
                    zObj.Label2 = ""

                ' The wedge points from the anchor toward the cursor. Wert1 and Wert2 are the two
                ' distances passed to ZielCoord, and Wert3 is the opening angle split evenly
                ' around the direction, e.g. direction 90 and Wert3 40 give 70 and 110.
                Case 6 'Keil mit Winkel
                    PictureBox1.Refresh()
                    If zObj.Punkte(0).Y = 0 Then Exit Sub
                    Dim mPointA As Point = GetXYfromLatLong(zObj.Punkte(0).Y, zObj.Punkte(0).X)
                    Dim mME As New Point(e.X, e.Y)
                    Dim mMid As New Point((mPointA.X + mME.X) \ 2, (mPointA.Y + mME.Y) \ 2)
                    Dim mWinkel As Double = AngleBetweenPoints(mME.X - mPointA.X, mPointA.Y - mME.Y) ' Winkel zur Mitte
                    If mWinkel < 0 Then mWinkel += 360
                    Dim myPointsP(2), myPointsB(2) As Point
                    Dim myPointA1, myPointA2, myPointA3, myPointA4 As PointD
                    myPointsP(0) = mPointA : myPointsB(0) = mPointA
                    ' Edge points are computed geographically from the anchor, then projected to
                    ' pixels. Punkte(1) to Punkte(4) store them, and Punkte(5) stores direction
                    ' and opening, so Punkte needs at least six slots.
                    myPointA1 = GISClass.ZielCoord(zObj.Punkte(0), zObj.Wert1, mWinkel - zObj.Wert3 / 2)
                    myPointA2 = GISClass.ZielCoord(zObj.Punkte(0), zObj.Wert1, mWinkel + zObj.Wert3 / 2)
                    myPointA3 = GISClass.ZielCoord(zObj.Punkte(0), zObj.Wert2, mWinkel - zObj.Wert3 / 2)
                    myPointA4 = GISClass.ZielCoord(zObj.Punkte(0), zObj.Wert2, mWinkel + zObj.Wert3 / 2)
                    myPointsP(1) = GetXYfromLatLong(myPointA1.Y, myPointA1.X)
                    myPointsP(2) = GetXYfromLatLong(myPointA2.Y, myPointA2.X)
                    myPointsB(1) = GetXYfromLatLong(myPointA3.Y, myPointA3.X)
                    myPointsB(2) = GetXYfromLatLong(myPointA4.Y, myPointA4.X)
                    zObj.Punkte(1) = myPointA1
                    zObj.Punkte(2) = myPointA2
                    zObj.Punkte(3) = myPointA3
                    zObj.Punkte(4) = myPointA4
                    zObj.Punkte(5) = New PointD(mWinkel, zObj.Wert3)
                    Dim myBrush As New SolidBrush(zObj.FarbeFuell)
                    ' The Wert2 triangle is drawn first, then the Wert1 triangle on top with a
                    ' darker fill (green and blue halved, alpha and red kept).
                    PictureBox1.CreateGraphics.FillPolygon(myBrush, myPointsB)
                    PictureBox1.CreateGraphics.DrawPolygon(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), myPointsB)
                    myBrush = New SolidBrush(Color.FromArgb(zObj.FarbeFuell.A, zObj.FarbeFuell.R, zObj.FarbeFuell.G \ 2, zObj.FarbeFuell.B \ 2))
                    PictureBox1.CreateGraphics.FillPolygon(myBrush, myPointsP)
                    PictureBox1.CreateGraphics.DrawPolygon(New Pen(zObj.FarbeRahmen, zObj.Linienstaerke), myPointsP)
                    Dim myPen As New Pen(Color.Blue, 4)
                    myPen.EndCap = Drawing2D.LineCap.ArrowAnchor
                    myPen.StartCap = Drawing2D.LineCap.RoundAnchor
                    ' The arrow runs only to the midpoint between the anchor and the cursor. The
                    ' angle label sits 16 px below that midpoint.
                    PictureBox1.CreateGraphics.DrawLine(myPen, mPointA, mMid)
                    Dim myFont As New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim solidBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    ' TextE is centered on the middle of the Wert1 triangle's far edge.
                    Dim TextPunkt As New Point((myPointsP(1).X + myPointsP(2).X) \ 2, (myPointsP(1).Y + myPointsP(2).Y) \ 2)
                    If zObj.TextA <> "" Then
                        Dim SizeMS As New SizeF
                        SizeMS = PictureBox1.CreateGraphics.MeasureString(zObj.TextA, myFont)
                        PictureBox1.CreateGraphics.FillRectangle(solidBrush, mPointA.X - SizeMS.Width / 2, mPointA.Y - SizeMS.Height / 2, SizeMS.Width, SizeMS.Height)
                        PictureBox1.CreateGraphics.DrawString(zObj.TextA, myFont, New SolidBrush(Color.Black), mPointA.X - SizeMS.Width / 2, mPointA.Y - SizeMS.Height / 2)
                    End If
                    If zObj.TextE <> "" Then
                        Dim SizeMS As New SizeF
                        SizeMS = PictureBox1.CreateGraphics.MeasureString(zObj.TextE, myFont)
                        PictureBox1.CreateGraphics.FillRectangle(solidBrush, TextPunkt.X - SizeMS.Width / 2, TextPunkt.Y - SizeMS.Height / 2, SizeMS.Width, SizeMS.Height)
                        PictureBox1.CreateGraphics.DrawString(zObj.TextE, myFont, New SolidBrush(Color.Black), TextPunkt.X - SizeMS.Width / 2, TextPunkt.Y - SizeMS.Height / 2)
                    End If
                    Dim SizeMS2 As New SizeF
                    Dim text As String
                    text = mWinkel.ToString("0") + "°"
                    SizeMS2 = PictureBox1.CreateGraphics.MeasureString(text, myFont)
                    PictureBox1.CreateGraphics.FillRectangle(solidBrush, mMid.X - SizeMS2.Width / 2, mMid.Y + 16, SizeMS2.Width, SizeMS2.Height - 1)
                    PictureBox1.CreateGraphics.DrawString(text, myFont, New SolidBrush(Color.Black), mMid.X - SizeMS2.Width / 2, mMid.Y + 16)

            End Select
            End If
        Else
            ' With no drawing tool and no drag, the cursor position is read from
            ' Control.MousePosition, converted to picture-box coordinates and then to a geographic
            ' position. SetzeGeoInfo receives it together with the Ctrl key state.
            Dim Pkt As Point = PictureBox1.PointToClient(Control.MousePosition)
            Dim CursorGeoPos As PointF = LatLonFromTile(Tile(0, 0).X, Pkt.X, Tile(0, 0).Y, Pkt.Y)
            SetzeGeoInfo(CursorGeoPos, My.Computer.Keyboard.CtrlKeyDown)
        End If

    End If

Catch ex As Exception
End Try
End Sub


End Class
