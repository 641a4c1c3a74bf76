' Handles the form's side of a line-based, encrypted text exchange with up to two TCP clients, and
' positions and fills the tile grid of the map. RecData joins received chunks into complete
' CRLF-terminated lines, decrypts each one and passes it to ProcDataAAF. ProcDataAAF dispatches on
' a four-character prefix to update the incident, vehicle status and position, device features or
' SDS and call handling. SendeAAF encrypts outgoing text in the same line format for both clients.
' CenterMapLatLon turns a coordinate into 256-pixel Mercator tile indices and hands them to
' SetTiles, which loads base and overlay images into the Pic and Ovl grids and then repaints.
#Disable Warning IDE1006 ' Naming Styles
Imports System.IO.Ports
Imports System.Management
Imports Microsoft.Win32
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography

Partial Public Class Form1
   Inherits Form

   Private WithEvents serialPortGPS As New SerialPort
   Private WithEvents serialPortAT As New SerialPort

   Public WithEvents cl As New TCPClientAHK
   Public WithEvents cl2 As New TCPClientAHK

   Private imgListObj As New ImageList
   ''' <summary>
   ''' Array bounds are inclusive, so this holds 2001 slots; CustImageMax at -1 means none of them
   ''' is in use yet.
   ''' </summary>
   Private CustImage(2000) As CustImageClass
   Private CustImageMax As Integer = -1
   Private CustImageColl As New Collection

   Private MMoveActive As Boolean = False
   Private TileLoadActive As Boolean = False
   Private ObjRefreshInProgress As Boolean = False
   Private StillPainting As Boolean = False
   Private PB1MouseButton As MouseButtons = MouseButtons.None
   Private MouseKlickPosL As New Point(0, 0) 'Grad
   Private MouseKlickPosRgrad As New PointD(0, 0) 'Grad
   Private MouseKlickPosR As New Point(0, 0) 'Pixel
   Private RefreshRequired As Boolean = False

   Private WithEvents myPrintDocument As New System.Drawing.Printing.PrintDocument

   Private DoShowFrmEDoku As Boolean = False
   Private DoHideFrmEDoku As Boolean = False

   Private CancelTileDownload As Boolean = False

   Private InternetIsOffline As Boolean = False
   Private InternetIsOfflineTime As Date = "01.01.2000 00:00:00"
   Private InternetIsOfflineCount As Integer = 0

   Private TimeCheck As Date = Now
   Private CurrentLizenzUpdateCheck As Date = "01.01.2000 00:00:00"

   Private WetterInitialDone As Boolean = False

   Private UpdateOnExit As Boolean = False
   Private LastMousePosition As New Point(0, 0)

   Friend RouteColl As New Collection

   ''' <summary>
   ''' TrackList and TrackPen are parallel arrays with six entries each, indices 0 to 5.
   ''' </summary>
   Private TrackList(5) As List(Of PosClass)
   Private TrackPen(5) As Pen

   Private AppClosing As Boolean = False

   ''' <summary>
   ''' Both clients share this handler and the RecDataOffen buffer. Chunks arriving off the UI
   ''' thread are re-invoked on it, so the buffer and the form state are only touched from one
   ''' thread.
   ''' </summary>
   Private Sub RecData(ByVal Data As String) Handles cl.ReceivedData, cl2.ReceivedData
      If Me.InvokeRequired Then
         Dim d As New delRecData(AddressOf RecData)
         Me.Invoke(d, New Object() {Data})
      Else
         ' Chunks shorter than two characters are ignored and do not update LastDataReceived.
         If Len(Data) >= 2 Then
            LastDataReceived = Now
            Data = RecDataOffen & Data
            RecDataOffen = ""
            ' When the chunk ends on CRLF, every piece of the split is processed. The last piece
            ' is then the empty text after the final CRLF, and it is passed through as well.
            If Data.EndsWith(vbCrLf) Then
               Dim s() As String = Split(Data, vbCrLf)
               For i As Integer = LBound(s) To UBound(s)
                  ProcDataAAF(Decrypt(s(i), AAFServerKey))
               Next
            Else
               ' A trailing partial line is kept for the next chunk. Example: buffer "AB" plus
               ' chunk "C" & vbCrLf & "DE" gives "ABC" & vbCrLf & "DE"; "ABC" is processed and
               ' "DE" becomes RecDataOffen.
               If Data.Contains(vbCrLf) Then
                  Dim s() As String = Split(Data, vbCrLf)
                  For i As Integer = LBound(s) To UBound(s) - 1
                     ProcDataAAF(Decrypt(s(i), AAFServerKey))
                  Next
                  RecDataOffen = s(UBound(s))
               End If
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' The ":EC:" test stands apart from the If/ElseIf chain that follows. An incident line
   ''' therefore also runs through that chain, where none of the other prefixes match.
   ''' </summary>
   Private Sub ProcDataAAF(sData As String)
      If sData.StartsWith(":EC:") Then
         ' A new incident is only taken over while EDAkt.Aktiv is below 1; otherwise the ":EC:"
         ' line is dropped.
         If EDAkt.Aktiv < 1 Then
            EinsatzAkt = EinsatzAkt.String2EinsatzClass(sData, Delimiter)
            EinsatzAkt.Strasse = GetStrasse(EinsatzAkt.StrasseNummer)
            Console.Beep(1000, 100)
            ' This branch covers a StichwortID starting with "B-" or "F", or an empty ID whose
            ' text contains "*B-". It puts the OvlHydranten overlay into slot 0 and switches map
            ' source by ZielPrecision: above 1 uses source 1 at zoom 17, exactly 1 uses source 2
            ' at zoom 16.
            If EinsatzAkt.StichwortID.StartsWith("B-") Or EinsatzAkt.StichwortID.StartsWith("F") OrElse (EinsatzAkt.StichwortID = "" And EinsatzAkt.StichwortText.Contains("*B-")) Then
               If OvlHydranten > 0 Then
                  OvlId(0) = OvlHydranten
                  mniOverlayChecks()
               End If
               If EinsatzAkt.ZielPrecision > 1 Then
                  MapTypeStr = "h"
                  MapSourceNum = 1
                  Zoom = 17
                  ' The zoom is capped one below the source's ZoomMax. Example: ZoomMax 16 gives
                  ' Zoom 15 instead of 17.
                  If MapSource(1).ZoomMax < 18 Then
                     Zoom = MapSource(1).ZoomMax - 1
                  End If
                  ZoomIn(False)
               End If
               If EinsatzAkt.ZielPrecision = 1 Then
                  MapTypeStr = "r"
                  MapSourceNum = 2
                  Zoom = 16
                  If MapSource(2).ZoomMax < 18 Then
                     Zoom = MapSource(2).ZoomMax - 1
                  End If
                  ZoomIn(False)
               End If
               SetzeKontextMenuKarte()
            End If
            ' For "H-" incidents the hydrant overlay is cleared from whichever of the three slots
            ' holds it. The current map source is kept and only the zoom is adjusted.
            If EinsatzAkt.StichwortID.StartsWith("H-") OrElse (EinsatzAkt.StichwortID = "" And EinsatzAkt.StichwortText.Contains("*H-")) Then
               If OvlHydranten > 0 Then
                  If OvlId(0) = OvlHydranten Then OvlId(0) = 0
                  If OvlId(1) = OvlHydranten Then OvlId(1) = 0
                  If OvlId(2) = OvlHydranten Then OvlId(2) = 0
                  mniOverlayChecks()
               End If
               If EinsatzAkt.ZielPrecision > 1 Then
                  Zoom = 17
                  If MapSource(MapSourceNum).ZoomMax < 18 Then
                     Zoom = MapSource(MapSourceNum).ZoomMax - 1
                  End If
                  ZoomIn(False)
               End If
               If EinsatzAkt.ZielPrecision = 1 Then
                  Zoom = 16
                  If MapSource(MapSourceNum).ZoomMax < 18 Then
                     Zoom = MapSource(MapSourceNum).ZoomMax - 1
                  End If
                  ZoomIn(False)
               End If
            End If
         End If
      End If
      If sData.StartsWith(":FZ:") Then
         Dim vFzg As New FahrzeugClass
         vFzg = vFzg.String2FahrzeugClass(sData, Delimiter)
         ' Vehicle lines whose FMS has fewer than two characters are discarded entirely.
         If vFzg.FMS.Length >= 2 Then
            Call SetStatusAll(vFzg.FMS, vFzg.Status, vFzg.ZeitStatus, vFzg.Status1Zeit, vFzg.Status2Zeit, vFzg.Status3Zeit, vFzg.Status4Zeit, vFzg.Status7Zeit, vFzg.Status8Zeit, vFzg.Status6Zeit)
            ' Status 4 on this unit's own FMS opens FrmEDoku.
            If (EigeneKennung = vFzg.FMS) And (vFzg.Status = 4) Then
               DoShowFrmEDoku = True
               FrmEDoku.Show()
            End If
            ' Only status changes under 120 seconds old are forwarded to FrmEDoku, and only while
            ' an operation is active. StatusZuEDoku 3 and 4 differ only in the fourth argument
            ' passed to EinheitenSetzeStatus.
            If Now.Subtract(vFzg.ZeitStatus).TotalSeconds < 120 Then
               If (EDAkt.Aktiv > 0) And (StatusZuEDoku = 3) Then
                  FrmEDoku.EinheitenSetzeStatus(vFzg.FMS, vFzg.Status, vFzg.ZeitStatus, False, False)
               End If
               If (EDAkt.Aktiv > 0) And (StatusZuEDoku = 4) Then
                  FrmEDoku.EinheitenSetzeStatus(vFzg.FMS, vFzg.Status, vFzg.ZeitStatus, True, False)
               End If
            End If
         End If
      ElseIf sData.StartsWith(":FP:") Then
         Dim vFzg As New FahrzeugClass
         vFzg = vFzg.String2FahrzeugClass(sData, Delimiter)
         If vFzg.FMS.Length >= 2 Then
            ' Other units' positions are always applied. The unit's own position from the server
            ' is used only when GPSComPort is empty.
            If vFzg.FMS <> EigeneKennung Then
               SetPosition(vFzg.FMS, vFzg.Position, vFzg.ZeitPosition)
            End If
            If ((vFzg.FMS = EigeneKennung) And (GPSComPort = "")) Then
               SetPosition(vFzg.FMS, vFzg.Position, vFzg.ZeitPosition)
            End If
         End If
      ElseIf sData.StartsWith(":KA:") Then
         ' Fields from index 2 onward are scanned. TC is reset to None and rebuilt only from
         ' fields starting with "TC". A line without the delimiter leaves TC and TCdev unchanged.
         If sData.Contains(Delimiter) Then
            Dim s() As String = Split(sData, Delimiter)
            If UBound(s) > 1 Then
               Dim TCdevLocal As TETRAgeraetClass
               TC = TCfeature.None
               For i As Integer = 2 To UBound(s)
                  If s(i).StartsWith("TC") Then
                     TCdevLocal = New TETRAgeraetClass(s(i))
                     ' An entry with Idx above 0 replaces the TCdev entry with the same Idx, or is
                     ' appended if there is none. An entry with Idx of 0 or less is always
                     ' appended.
                     If TCdevLocal.Idx > 0 Then
                        If TCdev.Exists(Function(x) x.Idx = TCdevLocal.Idx) Then
                           TCdev(TCdev.FindIndex(Function(x) x.Idx = TCdevLocal.Idx)) = TCdevLocal
                        Else
                           TCdev.Add(TCdevLocal)
                        End If
                     Else
                        TCdev.Add(TCdevLocal)
                     End If
                     If TCdevLocal.Mode = 0 Then TC = TC Or TCfeature.TMO
                     If TCdevLocal.Mode = 1 Then TC = TC Or TCfeature.DMO
                     If TCdevLocal.LIP > 0 Then TC = TC Or TCfeature.LIP
                     If TCdevLocal.RC > 0 Then TC = TC Or TCfeature.RC
                     If TCdevLocal.CallOut > 0 Then TC = TC Or TCfeature.CallOut
                     If TCdevLocal.HomeDisplay > 0 Then TC = TC Or TCfeature.HomeDisplay
                  End If
               Next
            Else
               TC = TCfeature.None
            End If
         End If
      ElseIf sData.StartsWith(":TC:") Then
         If sData.Contains(Delimiter) Then
            Dim s() As String = Split(sData, Delimiter)
            ' An SDSIN line needs at least five fields, because s(3) and s(4) are passed on. A
            ' CALL line needs at least twelve and is handed over whole.
            If UBound(s) > 3 Then
               If s(1) = "SDSIN" Then
                  Call ProcSDS(s(3), s(4))
               End If
            End If
            If UBound(s) > 10 Then
               If s(1) = "CALL" Then
                  Call ProcTCCall(sData)
               End If
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' Each connected client gets its own encrypted copy terminated by CRLF, which is the framing
   ''' RecData splits on. If neither client is connected, nothing is sent.
   ''' </summary>
   Public Sub SendeAAF(ByVal S As String)
      If Me.InvokeRequired Then
         Dim d As New SendeAAFdel(AddressOf SendeAAF)
         Me.Invoke(d, New Object() {S})
      Else
         If cl.IsConnected Then cl.SendData(Encrypt(S, AAFServerKey) & vbCrLf)
         If cl2.IsConnected Then cl2.SendData(Encrypt(S, AAFServerKey) & vbCrLf)
      End If
   End Sub

   ''' <summary>
   ''' Only cl.Connected is wired here, so the ":ID:" line is sent on cl alone and never on cl2.
   ''' </summary>
   Private Sub ClientConnected(ByVal IP As String, ByVal Port As Integer) Handles cl.Connected
      If Me.InvokeRequired Then
         Dim d As New delClientConnected(AddressOf ClientConnected)
         Me.Invoke(d, New Object() {IP, Port})
      Else
         DisconnectCount = 0
         LastDataReceived = Now
         If ServerUID <> "" Then
            Dim S As String = ":ID:" & Delimiter & ServerUID & Delimiter
            cl.SendData(Encrypt(S, AAFServerKey) & vbCrLf)
         End If
      End If
   End Sub

   ''' <summary>
   ''' The bounds may be given in either order, and points on an edge count as inside. Example: X =
   ''' 5 with Lon1 = 10 and Lon2 = 2 is neither above nor below both bounds, so it passes.
   ''' </summary>
   Private Function IsWithin(ByVal P As PointF, ByVal Lat1 As Single, ByVal Lat2 As Single, ByVal Lon1 As Single, ByVal Lon2 As Single) As Boolean
      If P.X > Lon1 And P.X > Lon2 Then Return False
      If P.X < Lon1 And P.X < Lon2 Then Return False
      If P.Y > Lat1 And P.Y > Lat2 Then Return False
      If P.Y < Lat1 And P.Y < Lat2 Then Return False
      Return True
   End Function

   ''' <summary>
   ''' Box overlap test; it expects Lon1 &lt;= Lon2, Lat1 &lt;= Lat2, and PS as the lower and PE as
   ''' the upper corner. Boxes that only touch count as overlapping.
   ''' </summary>
   Private Function IsWithin(ByVal PS As PointF, ByVal PE As PointF, ByVal Lat1 As Single, ByVal Lat2 As Single, ByVal Lon1 As Single, ByVal Lon2 As Single) As Boolean
      If PS.X > Lon2 Then Return False
      If PE.X < Lon1 Then Return False
      If PS.Y > Lat2 Then Return False
      If PE.Y < Lat1 Then Return False
      Return True
   End Function

   ''' <summary>
   ''' Integer copy of the single-point IsWithin above, with the same either-order, edge-inclusive
   ''' rules.
   ''' </summary>
   Private Function IsWithinInt(ByVal P As Point, ByVal Lat1 As Integer, ByVal Lat2 As Integer, ByVal Lon1 As Integer, ByVal Lon2 As Integer) As Boolean
      If P.X > Lon1 And P.X > Lon2 Then Return False
      If P.X < Lon1 And P.X < Lon2 Then Return False
      If P.Y > Lat1 And P.Y > Lat2 Then Return False
      If P.Y < Lat1 And P.Y < Lat2 Then Return False
      Return True
   End Function

   Public Sub CenterMapLatLon(ByVal Latitude As Single, ByVal Longitude As Single, Optional ByVal ShowProgress As Boolean = True)
      ' 0/0 is treated as "no position". Latitudes beyond ±80 are rejected because the Mercator Y
      ' term grows without bound toward the poles.
      If Latitude = 0 And Longitude = 0 Then Exit Sub
      If Latitude > 80 Or Latitude < -80 Or Longitude > 180 Or Longitude < -180 Then Exit Sub
      Try
         Dim sinLatitude As Double = Math.Sin(Latitude * Math.PI / 180)
         ' The world is 256·2^Zoom pixels wide. Example: longitude 0 at zoom 10 gives 0.5·256·1024
         ' = 131072, which is tile 512, so TileX = 508.
         Dim pixelX As Single = CSng(((Longitude + 180) / 360 * 256 * (2 ^ Zoom)))
         Dim pixelY As Single = CSng((0.5 - Math.Log((1 + sinLatitude) / (1 - sinLatitude)) / (4 * Math.PI)) * 256 * (2 ^ Zoom))
         ' Subtracting 4 makes the target tile land at grid index 4. SetTiles starts loading from
         ' index 4, so that tile is requested first.
         Dim TileX As Integer = Math.Floor(pixelX / 256) - 4
         Dim TileY As Integer = Math.Floor(pixelY / 256) - 4
         SetTiles(TileX, TileY, ShowProgress)
         SetCenterLatLon(Latitude, Longitude)
         PbRefresh()
      Catch e As Exception

      End Try
   End Sub

   ''' <summary>
   ''' The Zoom parameter shadows the form's Zoom field. Tiles are fetched here without moving the
   ''' visible grid.
   ''' </summary>
   Public Sub DownloadTiles(ByVal LatStart As Single, ByVal LatEnd As Single, ByVal LonStart As Single, ByVal LonEnd As Single, ByVal Zoom As Integer, Optional AlwaysDownload As Boolean = False)
      Dim sinLatitudeStart As Double = Math.Sin(LatStart * Math.PI / 180)
      Dim sinLatitudeEnd As Double = Math.Sin(LatEnd * Math.PI / 180)
      Dim pixelXS As Single = CSng(((LonStart + 180) / 360 * 256 * (2 ^ Zoom)))
      Dim pixelXE As Single = CSng(((LonEnd + 180) / 360 * 256 * (2 ^ Zoom)))
      Dim pixelYS As Single = CSng((0.5 - Math.Log((1 + sinLatitudeStart) / (1 - sinLatitudeStart)) / (4 * Math.PI)) * 256 * (2 ^ Zoom))
      Dim pixelYE As Single = CSng((0.5 - Math.Log((1 + sinLatitudeEnd) / (1 - sinLatitudeEnd)) / (4 * Math.PI)) * 256 * (2 ^ Zoom))
      Dim TileXS As Integer = Math.Floor(pixelXS / 256)
      Dim TileYS As Integer = Math.Floor(pixelYS / 256)
      ' The end indices reach one tile past the box. Example: X tiles 10 to 12 and Y tiles 20 to
      ' 21 give Gesamt = 3·2 = 6.
      Dim TileXE As Integer = Math.Floor(pixelXE / 256) + 1
      Dim TileYE As Integer = Math.Floor(pixelYE / 256) + 1
      Dim Gesamt As Integer = ((TileXE - TileXS) + 1) * ((TileYE - TileYS) + 1)
      Dim Geladen As Integer = 0
      lblText.Text = "Downloading Z=" & Zoom.ToString & "..."
      CancelTileDownload = False
      ' Tile Y falls as latitude rises, so the inner loop only runs when LatStart is the more
      ' northern bound.
      For tX As Integer = TileXS To TileXE
         ' DoEvents lets a cancel request set CancelTileDownload between columns. A cancel inside
         ' a column leaves that column's loop first and re-enables the zoom buttons before the
         ' outer loop ends.
         Application.DoEvents()
         If CancelTileDownload Then Exit For
         ZoomButtonsEnable(False)
         For tY As Integer = TileYS To TileYE
            Geladen += 1
            lblOrtStrasse.Text = Geladen.ToString & "/" & Gesamt.ToString
            lblOrtStrasse.Refresh()
            ' Every downloaded tile is written into grid slot Pic(1,1), overwriting it each time.
            Pic(1, 1) = GetImage(tX, tY, Zoom, MapSourceNum, AlwaysDownload)
            If CancelTileDownload Then Exit For
         Next
         ZoomButtonsEnable(True)
      Next
   End Sub

   ''' <summary>
   ''' These delegates are called with Invoke, which runs synchronously on the calling thread, so
   ''' tiles load one after another.
   ''' </summary>
   Delegate Sub GetImageAsyncDelegate(ByVal Tx As Integer, ByVal Ty As Integer, ByVal Z As Integer, ByVal MapSource As Integer, ByVal XPos As Integer, ByVal YPos As Integer, ByVal AlwaysDownload As Boolean)
   Delegate Sub GetImageAsyncOVLDelegate(ByVal Tx As Integer, ByVal Ty As Integer, ByVal Z As Integer, ByVal MapSource As Integer, ByVal XPos As Integer, ByVal YPos As Integer, ByVal OvlXPos As Integer, ByVal AlwaysDownload As Boolean)
   ''' <summary>
   ''' Three overlay slots; an ID of 0 marks a slot as empty. OvlHydranten is the overlay
   ''' ProcDataAAF adds or removes, and 0 turns that behaviour off.
   ''' </summary>
   Private OvlId(2) As Integer
   Private OvlHydranten As Integer = 0

   Private Sub SetTiles(ByVal TileX As Integer, ByVal TileY As Integer, Optional ByVal ShowProgress As Boolean = True)
      ' Nothing is loaded while Geladen is 0, or when either tile index is within 1 of zero.
      If Geladen = 0 Then Exit Sub
      If Math.Abs(TileX) < 2 Or Math.Abs(TileY) < 2 Then Exit Sub
      ' Timer1 is stopped and the zoom buttons are disabled for the whole reload and restored at
      ' the end.
      Timer1.Enabled = False
      Me.Cursor = Cursors.WaitCursor
      Dim Z As Integer = Zoom
      ZoomButtonsEnable(False)
      lblLadend.Visible = ShowProgress
      Dim XCount, YCount As Integer
      XCount = 0
      YCount = 0
      Dim AsyncDel As GetImageAsyncDelegate
      For i As Integer = 4 To TileMax.X + 4
         For j As Integer = 4 To TileMax.Y + 4
            ' The loop starts at 4 and wraps with Mod, so every grid index is visited once,
            ' beginning at index 4. Grid column XCount always shows tile TileX + XCount.
            XCount = i Mod (TileMax.X + 1)
            YCount = j Mod (TileMax.Y + 1)
            ' Progress example with TileMax 5×5 (36 cells): i = 4, j = 4 gives 1/36, shown as 03%;
            ' i = 9, j = 9 gives 36/36, shown as 100%.
            lblLadend.Text = "Lade..." & CInt((100 * (CInt(i - 4) * CInt(TileMax.Y + 1) + (j - 3))) / ((CInt(TileMax.X + 1) * CInt(TileMax.Y + 1)))).ToString("00") & "%"
            lblLadend.Refresh()
            Tile(XCount, YCount).X = XCount + TileX
            Tile(XCount, YCount).Y = YCount + TileY 'VORSICHT!!! Koordinatensystem Y (Grd) oben 100%  Y (PB) unten 0%
            ' Empty slots get the placeholder image with Tag "0", so the key comparison below
            ' always differs and the tile is fetched.
            If Pic(XCount, YCount) Is Nothing Then
               Pic(XCount, YCount) = My.Resources.LeerKachel
               Pic(XCount, YCount).Tag = "0"
            End If
            ' The Tag holds the key "Dir/Z/X/Y". A base tile is requested only when the key
            ' changed, and the key is written first so a fetch is not repeated for the same tile.
            If Pic(XCount, YCount).Tag Is Nothing OrElse Pic(XCount, YCount).Tag.ToString <> MapSource(MapSourceNum).Dir & "/" & Z.ToString & "/" & Tile(XCount, YCount).X.ToString & "/" & Tile(XCount, YCount).Y.ToString Then
               Pic(XCount, YCount).Tag = MapSource(MapSourceNum).Dir & "/" & Z.ToString & "/" & Tile(XCount, YCount).X.ToString & "/" & Tile(XCount, YCount).Y.ToString
               AsyncDel = New GetImageAsyncDelegate(AddressOf GetImageAsync)
               AsyncDel.Invoke(Tile(XCount, YCount).X, Tile(XCount, YCount).Y, Z, MapSourceNum, XCount, YCount, False)
            End If
            ' Unlike base tiles, overlays in active slots are requested again on every call,
            ' whether or not their tile changed.
            If OvlId(0) > 0 Then
               If Ovl(0, XCount, YCount) Is Nothing Then
                  Ovl(0, XCount, YCount) = My.Resources.LeerKachel
               End If
               Dim AsyncDelOVL As GetImageAsyncOVLDelegate = New GetImageAsyncOVLDelegate(AddressOf GetImageOVLAsync)
               AsyncDelOVL.Invoke(Tile(XCount, YCount).X, Tile(XCount, YCount).Y, Z, OvlId(0), XCount, YCount, 0, False)
            End If
            If OvlId(1) > 0 Then
               If Ovl(1, XCount, YCount) Is Nothing Then
                  Ovl(1, XCount, YCount) = My.Resources.LeerKachel
               End If
               Dim AsyncDelOVL As GetImageAsyncOVLDelegate = New GetImageAsyncOVLDelegate(AddressOf GetImageOVLAsync)
               AsyncDelOVL.Invoke(Tile(XCount, YCount).X, Tile(XCount, YCount).Y, Z, OvlId(1), XCount, YCount, 1, False)
            End If
            If OvlId(2) > 0 Then
               If Ovl(2, XCount, YCount) Is Nothing Then
                  Ovl(2, XCount, YCount) = My.Resources.LeerKachel
               End If
               Dim AsyncDelOVL As GetImageAsyncOVLDelegate = New GetImageAsyncOVLDelegate(AddressOf GetImageOVLAsync)
               AsyncDelOVL.Invoke(Tile(XCount, YCount).X, Tile(XCount, YCount).Y, Z, OvlId(2), XCount, YCount, 2, False)
            End If
         Next
      Next
      lblLadend.Visible = False
      ZoomButtonsEnable(True)
      ' Once all tiles are placed, the center is recomputed from the grid before custom images and
      ' objects are laid out and the map is repainted.
      CenterPos = GetCenterLatLon()
      SetCustomImages()
      ShowObjekte()
      PbRefresh()
      Me.Cursor = Cursors.Default
      Timer1.Enabled = True
      GC.Collect()
   End Sub

End Class
