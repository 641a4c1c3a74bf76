' Handles mouse input on the map picture box, turning pixel clicks into latitude/longitude through
' LatLonFromTile/LatLonFromTileD with Tile(0, 0) as the origin. A double-click near the top
' reopens a collapsed top panel row. A left press records the drag origin, then sets a geo-info
' target, starts a drawing object, or drives the distance/area measurement. A right press adds
' measurement waypoints. Measurement runs across several presses: a Ctrl press sets MessenStart
' and MessenInProgress; Shift or right presses add points to MessenLineColl; a plain press sets
' the end and clears MessenInProgress.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.ComponentModel.Design
Imports System.Net.Cache
Imports System.Device.Location
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports MITARO.ModVersionierung
Imports MITARO.Stellungsfeld
Imports MITARO.Peilungspfeil

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox1_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDoubleClick
        ' The strip height is larger in touch mode, so a wider area at the top of the map reopens
        ' the panel.
        Dim NewTlp1Row0Height As Integer = 28 'in Pixel abzüglich 4 Pixel für den TableLayoutPanel Spalte 0 border
        If TouchMode > 0 Then
            NewTlp1Row0Height = 42 'in Pixel abzüglich 4 Pixel für den TableLayoutPanel Spalte 0 border
        End If
        ' The row counts as collapsed when its height is under 10. Adding PictureBox1.Top turns
        ' the click Y into container coordinates, so only a double-click inside the top strip
        ' restores the stored Tlp1Row0 height and swaps the two menu entries.
        If tlp1.RowStyles(0).Height < 10 And e.Location.Y + PictureBox1.Top < NewTlp1Row0Height Then
            tlp1.RowStyles(0).Height = Tlp1Row0
            mniKC_EinsatzdatenAUS.Visible = True
            mniKC_EinsatzdatenEIN.Visible = False
        End If
    End Sub 'zeichnen_NEU 8.4.18

    Private Sub PictureBox1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Try
            ' Pressed buttons are ORed into a flag set, so a left and a right press together show
            ' up as both bits.
            PB1MouseButton = PB1MouseButton Or e.Button 'zu errechnendes FlagsArray
            ' Left presses are ignored while tiles are loading, so a map drag never starts on
            ' half-loaded tiles.
            If (e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left And TileLoadActive = False Then
                OrigMouseDown = PictureBox1.PointToClient(MousePosition)
                Orig = e.Location 'absolut für Tile Move
                Cursor = Cursors.Hand
                ' A Ctrl press only sets the geo-info target if no measurement start exists, the
                ' geo window is visible and no drawing type is active. The Exit Sub keeps that
                ' same press from also starting a measurement.
                If My.Computer.Keyboard.CtrlKeyDown And MessenStart.X = 0 AndAlso FrmGeo.Visible = True And zObj.Typ < 1 Then
                    Dim NeuesKreuzPos As Point = PictureBox1.PointToClient(MousePosition)
                    SetzeGeoInfoZiel(LatLonFromTile(Tile(0, 0).X, NeuesKreuzPos.X, Tile(0, 0).Y, NeuesKreuzPos.Y))
                    Exit Sub
                End If
                ' A drawing type above zero takes the press as the first point of a drawing. The
                ' overlay is cleared first so earlier temporary graphics disappear.
                If zObj.Typ > 0 Then 'zeichnen_NEU 10.6.18
                    PbRefresh() 'beim ersten Punkt einer (neuen) Zeichnung sofort alles ausblenden
                    zObj.ZeichnenAktiv = True
                    Me.Cursor = Cursors.Cross

                    Select Case zObj.Typ
                        Case 1 'Punkte
                            zObj.Punkte(0) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                            zObj.Punkte(1) = Nothing '30.7.20
                            zObj.Punkte(2) = Nothing '17.10.22 zur Text-Setzung
                        Case 2 'Linien
                            zObj.Punkte(0) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                            zObj.Punkte(1) = Nothing '30.7.20 letzten Punkt löschen
                            zObj.Punkte(2) = Nothing '17.10.22 Text löschen
                        Case 3 'Richtungsstrahl
                            zObj.Punkte(0) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                            zObj.Punkte(1) = Nothing '30.7.20
                            zObj.Punkte(2) = Nothing '17.10.22
                        Case 4 'geschlossene Fläche
                            ' For closed areas the first point is kept once it is set and zObjPos
                            ' is not negative, so later presses do not move the anchor point.
                            ' Otherwise the point list restarts at index 0.
                            If zObjPos >= 0 And IsNothing(zObj.Punkte(0)) = False Then
                                'nur einmal den Sizepunkt setzen
                            Else
                                zObjPos = 0
                                zObj.Punkte(zObjPos) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)

                            End If

                        Case 5 'Text
                            PbRefresh() 'wenn es ein text ist, gleich vorher löschen (5.7.20)
                            ' A text is anchored only when zObjPos is negative; otherwise the
                            ' existing anchor stays.
                            If zObjPos >= 0 Then
                            Else
                                zObjPos = 0
                                zObj.Punkte(zObjPos) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                            End If
                        Case 6 'Kopftextfenster
                            zObj.Punkte(0) = LatLonFromTileD(Tile(0, 0).X, PictureBox1.PointToClient(MousePosition).X, Tile(0, 0).Y, PictureBox1.PointToClient(MousePosition).Y)
                            zObj.Punkte(1) = Nothing
                            zObj.Punkte(2) = Nothing
                    End Select

                End If
                'Messen
                If (My.Computer.Keyboard.CtrlKeyDown Or MessenPreStart) And zObj.Typ < 1 Then
                    MessenPreStart = False
                    If MessenStart.X <> 0 Then 'es wurde schon ein Start gesetzt
                        MessenStart = New Point(0, 0)
                        MessenStartF = New PointD(0, 0)
                        MessenEnde = New Point(0, 0)
                        MessenElevStart = -9999
                        MessenElevEnde = -9999
                        lblMessen.Text = ""
                        lblMessen.Visible = False
                        MessenInProgress = False
                    Else 'dieser Klick muss der Startpunkt sein
                        MessenLineColl.Clear()
                        MessenFlaecheP = New PointD(0, 0)
                        MessenEnde = New Point(0, 0)
                        MessenStart = PictureBox1.PointToClient(MousePosition)
                        MessenStartF = LatLonFromTileD(Tile(0, 0).X, MessenStart.X, Tile(0, 0).Y, MessenStart.Y)
                        MessenInProgress = True
                        lblMessen.Visible = True
                        If MessenModus = 0 Then
                            MessenElevStart = -9999
                            MessenElevEnde = -9999
                            ' Elevations are requested only in mode 0, with latitude (Y) before
                            ' longitude (X). The tag tells the result apart from the "ENDE"
                            ' request.
                            GetElevAsync(MessenStartF.Y, MessenStartF.X, "START") 'Höhe ermitteln
                        End If
                    End If
                End If
                'letzten punkt neu setzen
                If ((MessenStart.X <> 0 And MessenStart.Y <> 0) And MessenInProgress = True) And Not My.Computer.Keyboard.CtrlKeyDown And Not My.Computer.Keyboard.ShiftKeyDown And (Not MessenModus = 3 Or Not MessenFlaecheP.X = Nothing) AndAlso MessenStart.X <> e.X And MessenStart.Y <> e.Y Then
                    MessenPreStart = False
                    MessenEnde = New Point(e.X, e.Y)
                    MessenEndeF = LatLonFromTileD(Tile(0, 0).X, MessenEnde.X, Tile(0, 0).Y, MessenEnde.Y)
                    If MessenModus = 0 Then GetElevAsync(MessenEndeF.Y, MessenEndeF.X, "ENDE") 'Höhe Ende

                    ' The path length is summed leg by leg. With start S, waypoints P1 and P2, and
                    ' end E, ges = d(S,P1) + d(P1,P2) + d(P2,E).
                    Dim ges As Double = 0
                    If MessenLineColl.Count > 0 Then
                        Dim LastPunkt As New PointD

                        LastPunkt = MessenStartF
                        For Each Punkt As PointD In MessenLineColl
                            ges = ges + GISClass.Entfernung(LastPunkt.Y, LastPunkt.X, Punkt.Y, Punkt.X)
                            LastPunkt = Punkt
                        Next
                        'letzten Punkt hinzufügen
                        ges = ges + GISClass.Entfernung(LastPunkt.Y, LastPunkt.X, LatLonFromTileD(Tile(0, 0).X, MessenEnde.X, Tile(0, 0).Y, MessenEnde.Y).Y, LatLonFromTileD(Tile(0, 0).X, MessenEnde.X, Tile(0, 0).Y, MessenEnde.Y).X)
                        lblMessen.Text = GISClass.FormatEntfernung(ges)
                    Else
                        ' Without waypoints the label shows the direct distance from start to end.
                        ' In area mode 3 the label is left unchanged.
                        If MessenModus <> 3 Then lblMessen.Text = GISClass.EntfernungFormatted(MessenStartF.Y, MessenStartF.X, LatLonFromTileD(Tile(0, 0).X, MessenEnde.X, Tile(0, 0).Y, MessenEnde.Y).Y, LatLonFromTileD(Tile(0, 0).X, MessenEnde.X, Tile(0, 0).Y, MessenEnde.Y).X)
                    End If
                    lblMessen.Visible = True
                    ' Clearing the flag ends the measurement while MessenStart stays set, so the
                    ' next Ctrl press takes the reset branch above.
                    MessenInProgress = False
                End If


                'zwischenpunkt setzen
                If ((MessenStart.X <> 0 And MessenStart.Y <> 0) And MessenInProgress = True) And Not My.Computer.Keyboard.CtrlKeyDown And My.Computer.Keyboard.ShiftKeyDown And Not MessenModus = 3 Then
                    Dim ZwischenpunktAbs As New Point(e.X, e.Y)
                    Dim ZwischenpunktF As New PointD
                    ZwischenpunktF = LatLonFromTileD(Tile(0, 0).X, ZwischenpunktAbs.X, Tile(0, 0).Y, ZwischenpunktAbs.Y)
                    MessenLineColl.Add(ZwischenpunktF)
                End If


                'messen Fläche
                If ((MessenStart.X <> 0 And MessenStart.Y <> 0) And MessenInProgress = True) AndAlso Not My.Computer.Keyboard.CtrlKeyDown AndAlso MessenModus = 3 And MessenStart.X <> e.X And MessenStart.Y <> e.Y _
                    And (MessenFlaecheP.X = Nothing Or My.Computer.Keyboard.ShiftKeyDown) Then 'mit Shift kann HÖHENPUNKT weiter verschoben werden
                    ' Area mode trace: MessenFlaecheP.X is 0 after the start, so the end block
                    ' above is skipped and this press sets the area point. The next plain press
                    ' passes the end block, which clears MessenInProgress, so this block no longer
                    ' runs. Holding Shift lets the area point be moved again before the
                    ' measurement ends.
                    Dim MessenFlaechePointAbs As New Point(e.X, e.Y)
                    Dim MessenFlaecheP0 As New PointD
                    MessenFlaecheP0 = LatLonFromTileD(Tile(0, 0).X, MessenFlaechePointAbs.X, Tile(0, 0).Y, MessenFlaechePointAbs.Y)
                    MessenFlaecheP = MessenFlaecheP0
                End If

            End If
            If (e.Button And System.Windows.Forms.MouseButtons.Right) = System.Windows.Forms.MouseButtons.Right Then
                ' The right-press position is kept both in client pixels and as
                ' latitude/longitude.
                MouseKlickPosR = PictureBox1.PointToClient(MousePosition)
                MouseKlickPosRgrad = LatLonFromTileD(Tile(0, 0).X, MouseKlickPosR.X, Tile(0, 0).Y, MouseKlickPosR.Y)

                'zwischenpunkt rechte Maustaste
                If ((MessenStart.X <> 0 And MessenStart.Y <> 0) And MessenInProgress = True) And Not My.Computer.Keyboard.CtrlKeyDown And Not MessenModus = 3 Then
                    Dim ZwischenpunktAbs As New Point(e.X, e.Y)
                    Dim ZwischenpunktF As New PointD
                    ZwischenpunktF = LatLonFromTileD(Tile(0, 0).X, ZwischenpunktAbs.X, Tile(0, 0).Y, ZwischenpunktAbs.Y)
                    MessenLineColl.Add(ZwischenpunktF)
                End If
            End If


        Catch ex As Exception

        End Try


    End Sub


End Class
