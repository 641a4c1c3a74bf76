' Keeps Form1's tiled map view in step with the current Zoom. SetTiles gives each slot of the
' fixed Pic/Ovl grid its new tile number, requests base and overlay images for slots outside an
' excluded rectangle, then recomputes the center, the custom images and the objects and refreshes.
' Every conversion between tile numbers, pixel positions in PictureBox1 and latitude/longitude is
' anchored on Tile(0, 0), the top-left slot, and on Zoom, so the conversions only agree with the
' screen after SetTiles has filled Tile. GetImage reads a tile from the cache under ImageDir and,
' on a miss, downloads it into that same cache path using a URL from GetImageURL. Download
' failures end up as the LeerKachel or LoadError resource bitmaps rather than exceptions.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Runtime.InteropServices


Partial Public Class Form1
    Inherits Form

    'Kachel laden

    'Zoomlevel

    Private Sub SetTiles(ByVal TileX As Integer, ByVal TileY As Integer, ByVal ExX1 As Integer, ByVal ExY1 As Integer, ByVal ExX2 As Integer, ByVal ExY2 As Integer, Optional ByVal ShowProgress As Boolean = True)
        ' Returns at once when either tile number is -1, 0 or 1, so nothing is loaded or reset for
        ' such an origin.
        If Math.Abs(TileX) < 2 Or Math.Abs(TileY) < 2 Then Exit Sub
        ' Timer1 stays off for the whole reload and is switched back on only after the refresh, so
        ' its handler never runs against a half-updated grid.
        Timer1.Enabled = False
        Dim curZoom As Integer
        ' Zoom is read once so that every key and request in this pass uses the same level.
        curZoom = Me.Zoom
        Me.Cursor = Cursors.WaitCursor
        ZoomButtonsEnable(False)
        lblLadend.Visible = True
        Dim tx As Integer = 0
        Dim ty As Integer = 0
        ' The loop starts at slot 4 and wraps with Mod, which still visits each slot exactly once:
        ' with TileMax.X = 5, j runs 4..9 and tx becomes 4, 5, 0, 1, 2, 3.
        For j As Integer = 4 To TileMax.X + 4
            For i As Integer = 4 To TileMax.Y + 4
                tx = j Mod (TileMax.X + 1)
                ty = i Mod (TileMax.Y + 1)
                ' Every slot gets its new tile number, excluded ones included, so Tile matches the
                ' new origin before GetCenterLatLon and SetCustomImages read it.
                Tile(tx, ty).X = tx + TileX
                Tile(tx, ty).Y = ty + TileY
                ' Slots inside ExX1..ExX2 / ExY1..ExY2 keep their current images. Passing ExX1
                ' greater than ExX2 excludes nothing, since every tx is then either below ExX1 or
                ' above ExX2.
                If tx < ExX1 Or ty < ExY1 Or tx > ExX2 Or ty > ExY2 Then 'Auslassen wenn alt und neue field überlappen
                    ' Percentage of cells visited so far: with a 6x6 grid the first cell gives
                    ' 100*1/36, about 2.8, shown as "03%", and the last gives 100*36/36, shown as
                    ' "100%".
                    lblLadend.Text = ("Lade..." & CInt((100 * ((j - 4) * (TileMax.Y + 1) + (i - 3))) / ((TileMax.X + 1) * (TileMax.Y + 1))).ToString("00") & "%")
                    lblLadend.Refresh()
                    ' An empty slot gets the blank tile with Tag "0", a value that never equals a
                    ' real key, so the check below always requests a download for it.
                    If Pic(tx, ty) Is Nothing Then
                        Pic(tx, ty) = My.Resources.LeerKachel
                        Pic(tx, ty).Tag = "0"
                    End If
                    ' Tag holds the key "dir/zoom/x/y" of the image the slot was last asked for; a
                    ' request is only made when that key differs, so a slot already showing this
                    ' tile is not fetched again.
                    If Pic(tx, ty).Tag Is Nothing OrElse Pic(tx, ty).Tag.ToString <> MapSource(MapSourceNum).Dir & "/" & curZoom.ToString & "/" & Tile(tx, ty).X.ToString & "/" & Tile(tx, ty).Y.ToString Then
                        Pic(tx, ty).Tag = MapSource(MapSourceNum).Dir & "/" & curZoom.ToString & "/" & Tile(tx, ty).X.ToString & "/" & Tile(tx, ty).Y.ToString
                        ' Calling Invoke on a delegate runs GetImageAsync synchronously on this
                        ' thread; the trailing False is passed through as its last argument.
                        Call New GetImageAsyncDelegate(AddressOf GetImageAsync).Invoke(Tile(tx, ty).X, Tile(tx, ty).Y, curZoom, MapSourceNum, tx, ty, False)
                    End If
                    'Overlay
                    If OvlId(0) > 0 Then
                        ' Overlays have no key check: for each of the three overlay layers whose
                        ' OvlId is above 0, the image is requested again on every pass.
                        If Ovl(0, tx, ty) Is Nothing Then
                            Ovl(0, tx, ty) = My.Resources.LeerKachel
                        End If
                        Call New GetImageAsyncOVLDelegate(AddressOf GetImageOVLAsync).Invoke(Tile(tx, ty).X, Tile(tx, ty).Y, curZoom, OvlId(0), tx, ty, 0, False)
                    End If
                    If OvlId(1) > 0 Then
                        If Ovl(1, tx, ty) Is Nothing Then
                            Ovl(1, tx, ty) = My.Resources.LeerKachel
                        End If
                        Call New GetImageAsyncOVLDelegate(AddressOf GetImageOVLAsync).Invoke(Tile(tx, ty).X, Tile(tx, ty).Y, curZoom, OvlId(1), tx, ty, 1, False)
                    End If
                    If OvlId(2) > 0 Then
                        If Ovl(2, tx, ty) Is Nothing Then
                            Ovl(2, tx, ty) = My.Resources.LeerKachel
                        End If
                        Call New GetImageAsyncOVLDelegate(AddressOf GetImageOVLAsync).Invoke(Tile(tx, ty).X, Tile(tx, ty).Y, curZoom, OvlId(2), tx, ty, 2, False)
                    End If
                End If
            Next i
        Next j
        ' Follow-up work runs in this order because GetCenterLatLon and SetCustomImages both
        ' convert through the new Tile(0, 0).
        lblLadend.Visible = False
        ZoomButtonsEnable(True)
        CenterPos = GetCenterLatLon()
        SetCustomImages()
        ShowObjekte()
        PbRefresh()
        Me.Cursor = Cursors.Default
        Timer1.Enabled = True
    End Sub

    Private Sub SetCustomImages()
        Dim ImagePos As PointF
        ' Nothing is done, and CustImageColl is left as it was, when there are no custom images or
        ' their display is switched off.
        If CustImageMax < 0 Then Exit Sub
        If Not MapTypeShowCustom Then Exit Sub
        ' Lower-left corner of the view comes from the row below the last one, and the upper-right
        ' corner comes from the column right of the last one.
        ImagePos = LatLonFromTile(Tile(0, 0).X, Tile(0, 0).Y + TileMax.Y + 1)
        Dim pos2 = LatLonFromTile(Tile(0, 0).X + TileMax.X + 1, Tile(0, 0).Y)
        CustImageColl.Clear()
        Dim bmp As Bitmap
        For i As Integer = 0 To CustImageMax
            If IsWithin(CustImage(i).CoordS, CustImage(i).CoordE, ImagePos.Y, pos2.Y, ImagePos.X, pos2.X) Then
                ' Pixel Y grows downward, so the rectangle comes out with positive size only when
                ' CoordS is the south-west corner and CoordE the north-east corner.
                CustImage(i).PicXStart = GetXYfromLatLong(CustImage(i).CoordS.Y, CustImage(i).CoordS.X).X
                CustImage(i).PicYStart = GetXYfromLatLong(CustImage(i).CoordE.Y, CustImage(i).CoordE.X).Y
                CustImage(i).PicWidth = GetXYfromLatLong(CustImage(i).CoordE.Y, CustImage(i).CoordE.X).X - GetXYfromLatLong(CustImage(i).CoordS.Y, CustImage(i).CoordS.X).X
                CustImage(i).PicHeight = GetXYfromLatLong(CustImage(i).CoordS.Y, CustImage(i).CoordS.X).Y - GetXYfromLatLong(CustImage(i).CoordE.Y, CustImage(i).CoordE.X).Y
                ' Each file is loaded from disk on every call, before the size and zoom test; a
                ' missing or unreadable file throws out of this method because there is no Try
                ' here.
                bmp = Image.FromFile(CustomImageDir & CustImage(i).Filename)  'aus Performancegründen hier laden
                ' Keeps an image only if its file is less than five times wider than its on-screen
                ' width: 2000 px shown at 500 px gives 400 and is kept, shown at 300 px gives
                ' about 667 and is skipped. A zero PicWidth gives Infinity, so that image is
                ' skipped too.
                If (100 * bmp.Width) / CustImage(i).PicWidth < 500 And Zoom >= CustImage(i).ZoomMin And Zoom <= CustImage(i).ZoomMax Then
                    ' The index travels with the bitmap in its Tag so the matching CustImage entry
                    ' can be found again.
                    bmp.Tag = i.ToString
                    CustImageColl.Add(bmp)
                End If
            End If
        Next i
    End Sub
    Private Sub SetCenterLatLon(ByVal Lat As Single, ByVal Lon As Single)
        Try
            ' Converts to picture pixels and centers on them; any exception is swallowed, leaving
            ' the view where it was.
            Dim IXY As Point = New Point(GetXYfromLatLong(Lat, Lon).X, GetXYfromLatLong(Lat, Lon).Y)
            SetCenterXY(IXY.X, IXY.Y)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SetCenterXY(ByVal X As Integer, ByVal Y As Integer)
        Try
            Dim IPU As Integer = 0
            Dim IPL As Integer = 0
            ' A point outside the picture is replaced by the picture's own center.
            If X < 1 Or X > PictureBox1.Width Then X = CInt(PictureBox1.Width / 2)
            If Y < 1 Or Y > PictureBox1.Height Then Y = CInt(PictureBox1.Height / 2)
            ' Offset that puts point X at the panel center: panel width 800 and X = 1000 give Left
            ' = 400 - 1000 = -600.
            IPU = CInt(Panel1.Width / 2 - X)
            IPL = CInt(Panel1.Height / 2 - Y)
            ' Positive offsets are clamped to 0, so a point near the left or top edge leaves the
            ' picture flush with the panel instead of centered; X = 100 gives 300, which becomes
            ' 0.
            If IPU > 0 Then IPU = 0
            If IPL > 0 Then IPL = 0
            PictureBox1.Left = IPU
            PictureBox1.Top = IPL
        Catch ex As Exception
        End Try
    End Sub
    Private Function GetCenterXY() As Point
        Dim pt As New Point(0, 0)
        ' Inverse of SetCenterXY: with panel width 800 and Left = -600, the center pixel is 400 +
        ' 600 = 1000.
        pt.X = CInt(Panel1.Width / 2 - PictureBox1.Left)
        pt.Y = CInt(Panel1.Height / 2 - PictureBox1.Top)
        Return pt
    End Function
    Public Function GetCenterLatLon() As PointF
        Dim pt As Point = GetCenterXY()
        ' Pixel offsets measured from Tile(0, 0) are folded into fractional tile numbers by the
        ' four-argument overload.
        Return LatLonFromTile(Tile(0, 0).X, pt.X, Tile(0, 0).Y, pt.Y)
    End Function
    Public Function GetPosLowerLeft() As PointF
        Return LatLonFromTile(Tile(0, 0).X, Tile(0, 0).Y + TileMax.Y + 1)
    End Function
    Public Function GetPosUpperRight() As PointF
        Return LatLonFromTile(Tile(0, 0).X + TileMax.X + 1, Tile(0, 0).Y)
    End Function

    'Lons from TileX/TileY/Zoom
    Private Function LatLonFromTile(ByVal TX As Integer, ByVal TY As Integer) As PointF
        ' Longitude is linear in the tile number: at Zoom 2, TX = 1 gives 360*1/4 - 180 = -90.
        Return New PointF((360 * TX / Math.Pow(2, Zoom)) - 180, Mercator2Lat(TY, 0, Zoom))
    End Function
    Private Function LatLonFromTile(ByVal TX As Integer, ByVal OffsetX As Integer, ByVal TY As Integer, ByVal OffsetY As Integer) As PointF
        Dim ImgDim As Integer = 256
        ' Dividing by the 256-pixel tile size turns the offset into a fraction of a tile: at Zoom
        ' 2, TX = 1 and OffsetX = 128 give 360*1.5/4 - 180 = -45.
        Return New PointF(360 * (TX + OffsetX / ImgDim) / Math.Pow(2, Zoom) - 180, Mercator2Lat(TY, OffsetY, Zoom))
    End Function
    Private Function LatLonFromTileD(ByVal TX As Integer, ByVal TY As Integer) As PointD
        Return New PointD((360 * TX / Math.Pow(2, Zoom)) - 180, Mercator2LatD(TY, 0, Zoom))
    End Function
    Private Delegate Function LatLonFromTileDDelegate(ByVal TX As Integer, ByVal OffsetX As Integer, ByVal TY As Integer, ByVal OffsetY As Integer) As PointD
    Private Function LatLonFromTileD(ByVal TX As Integer, ByVal OffsetX As Integer, ByVal TY As Integer, ByVal OffsetY As Integer) As PointD
        ' When called from a worker thread, the call is marshalled to the form's thread with
        ' Invoke, so Zoom and the form are read only there.
        If InvokeRequired Then
            Dim d As New LatLonFromTileDDelegate(AddressOf LatLonFromTileD)
            Return CType(Invoke(d, New Object() {TX, OffsetX, TY, OffsetY}), PointD)
        Else
            Dim ImgDim As Integer = 256
            Return New PointD(360 * (TX + OffsetX / ImgDim) / Math.Pow(2, Zoom) - 180, Mercator2LatD(TY, OffsetY, Zoom))
        End If
        Return New PointD(0, 0)
    End Function

    'X/Y-Pixel from Long/Lat/Zoom
    Public Function GetXYfromLatLong(ByVal lat As Single, ByVal lon As Single) As Point
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Try
            ' Longitude of the left edge of Tile(0, 0), the origin of the picture's pixel
            ' coordinates.
            Dim StartPos As PointF = LatLonFromTile(Tile(0, 0).X, Tile(0, 0).Y)
            ' (1, 1) is returned when DegPerPixelX is 0; if an exception is thrown, whatever X and
            ' Y held by then (0 at the start) is returned.
            If DegPerPixelX() = 0 Then Return New Point(1, 1)
            X = CInt((lon - StartPos.X) / DegPerPixelX())
            ' getMercatorLatitude is used here in tile units, so subtracting the top tile row and
            ' multiplying by 256 gives the pixel row.
            Y = CInt((getMercatorLatitude(lat, Zoom) - Tile(0, 0).Y) * 256)
        Catch ex As Exception
        End Try
        Return New Point(X, Y)
    End Function
    Public Function GetXYfromLatLong(ByVal lat As Double, ByVal lon As Double) As Point
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Try
            ' Same as the Single overload except that the start longitude is computed in Double.
            Dim StartPos As PointD = LatLonFromTileD(Tile(0, 0).X, Tile(0, 0).Y)
            If DegPerPixelX() = 0 Then Return New Point(1, 1)
            X = CInt((lon - StartPos.X) / DegPerPixelX())
            Y = CInt((getMercatorLatitude(lat, Zoom) - Tile(0, 0).Y) * 256)
        Catch ex As Exception
        End Try
        Return New Point(X, Y)
    End Function


    'Welche Kachel für Koordinate?
    Private Function GetImageURL(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer, ByVal ms As Integer) As String
        Dim rndnum As String = ""
        Dim Url As String = ""
        ' When Random is not empty, one of its characters is picked at random for $r; two calls in
        ' the same millisecond get the same seed and so the same character.
        If MapSource(ms).Random.Length > 0 Then
            Dim r As Random = New Random(Date.Now.Millisecond)
            rndnum = MapSource(ms).Random.Substring(r.Next(0, MapSource(ms).Random.Length), 1)
        End If
        ' The source's ZoomOffset is taken off before substituting: zoom 14 with ZoomOffset 1
        ' requests level 13.
        zl -= MapSource(ms).ZoomOffset
        ' Example: URL ".../$z/$x/$y.png" with tx 3, ty 5 and zl 4 becomes ".../4/3/5.png". A Type
        ' that matches none of the four cases leaves Url empty.
        If MapSource(ms).Type = "tms" Then Url = MapSource(ms).URL.Replace("$r", rndnum).Replace("$x", tx.ToString).Replace("$y", ty.ToString).Replace("$z", zl.ToString)
        ' WMS sources get bounding boxes instead of tile numbers, with a fixed 256x256 size and
        ' EPSG:4326 filled into {proj}.
        If MapSource(ms).Type = "wms" Then Url = MapSource(ms).URL.Replace("$r", rndnum).Replace("$b", XYZoomToBBox(tx, ty, zl)).Replace("{bbox}", XYZoomToBBox(tx, ty, zl)).Replace("{bboxswne}", XYZoomToBBoxSWNE(tx, ty, zl)).Replace("{width}", "256").Replace("{height}", "256").Replace("{proj}", "EPSG:4326").Replace("{bbutm}", XYZoomToBBoxUTM(tx, ty, zl))
        If MapSource(ms).Type = "bing" Then Url = MapSource(ms).URL.Replace("$r", rndnum).Replace("$q", TileToQuadKey(tx, ty, zl))
        If MapSource(ms).Type = "google" Then Url = MapSource(ms).URL.Replace("$r", rndnum).Replace("$q", TileQuadBingToGoogle(TileToQuadKey(tx, ty, zl)))
        Return Url
    End Function

    Private Function GetImage(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer, ByVal mapsrc As Integer, Optional ByVal AlwaysDownload As Boolean = False) As Bitmap

        ' Nothing is returned for an undefined source or for a zoom outside the source's
        ' ZoomMin..ZoomMax.
        If MapSource(mapsrc) Is Nothing Then Return Nothing
        If zl > MapSource(mapsrc).ZoomMax Or zl < MapSource(mapsrc).ZoomMin Then Return Nothing
        Dim MapDir As String = ImageDir & MapSource(mapsrc).Dir & "\" & zl.ToString & "\"
        Dim MapDir1 As String = ImageDir & MapSource(mapsrc).Dir & "\" & zl.ToString & "\" & tx.ToString & "\"
        ' Cache path ImageDir\Dir\zoom\x\y.Ext; for example Dir "osm", zoom 4, tile 3/5 and Ext
        ' "png" give ImageDir\osm\4\3\5.png.
        Dim Imagefile As String = MapDir1 & ty.ToString & "." & MapSource(mapsrc).Ext

        Dim bmp As New Bitmap(256, 256)
        If Not AlwaysDownload Then
            Try
                ' The cached file is used first; any failure to load it, such as a missing file,
                ' falls through to a download.
                bmp = Image.FromFile(Imagefile)
            Catch ex As Exception
                Try
                    ' A download is attempted only when UMTSKarteOffline is 0 or cl2.IsConnected
                    ' is False; otherwise LoadError is returned.
                    If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                        If Not My.Computer.FileSystem.DirectoryExists(MapDir1) Then My.Computer.FileSystem.CreateDirectory(MapDir1)
                        Dim Url As String = GetImageURL(tx, ty, zl, mapsrc)
                        If Url <> "" Then
                            Dim wb As CGWebClient = New CGWebClient()
                            wb.Timeout = 3000
                            Try
                                My.Application.DoEvents()
                                wb.Proxy = HTTPProxy
                                wb.AcceptType = "text/html,application/xhtml+xml,application/xml;q=0.9,*/*;q=0.8"
                                wb.Headers.Add("Accept-Language: de-de,en-us;q=0.7,en;q=0.3")
                                wb.Headers.Add("Accept-Encoding: gzip, deflate")
                                wb.Headers.Add("referer: https://www.google.com/")
                                ' The download is written straight to the cache path and then read
                                ' back from it, so the next call finds it on disk.
                                wb.DownloadFile(Url, Imagefile)
                                bmp = Image.FromFile(Imagefile)
                            Catch ex2 As System.Net.WebException
                                Select Case ex2.Status
                                    ' A protocol error, such as an HTTP error status, yields the
                                    ' blank tile instead of the error image.
                                    Case WebExceptionStatus.ProtocolError
                                        bmp = My.Resources.LeerKachel
                                    ' One retry with a 4000 ms timeout; if that also fails, the
                                    ' exception leaves this Catch and the outer Catch returns
                                    ' LoadError.
                                    Case WebExceptionStatus.Timeout
                                        My.Application.DoEvents()
                                        wb.Timeout = 4000
                                        wb.Proxy = HTTPProxy
                                        wb.DownloadFile(Url, Imagefile)
                                        bmp = Image.FromFile(Imagefile)
                                    Case Else
                                        bmp = My.Resources.LoadError
                                End Select
                            Catch

                                bmp = My.Resources.LoadError
                            End Try
                        Else
                            bmp = My.Resources.LoadError
                        End If
                    Else
                        bmp = My.Resources.LoadError
                    End If
                Catch

                    bmp = My.Resources.LoadError
                End Try
            End Try
        Else
            Try
                ' AlwaysDownload skips the cache read and overwrites the cached file, with a
                ' single 3000 ms attempt and no retry.
                If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                    If Not My.Computer.FileSystem.DirectoryExists(MapDir1) Then My.Computer.FileSystem.CreateDirectory(MapDir1)
                    Dim Url As String = GetImageURL(tx, ty, zl, mapsrc)
                    Dim wb As CGWebClient = New CGWebClient()
                    wb.Timeout = 3000
                    wb.Proxy = HTTPProxy
                    wb.DownloadFile(Url, Imagefile)
                    bmp = Image.FromFile(Imagefile)
                Else
                    bmp = My.Resources.LoadError
                End If
            Catch
                bmp = My.Resources.LoadError
            End Try
        End If
        ' Pumps pending window messages so the form stays responsive between tile loads.
        Application.DoEvents()
        Return bmp
    End Function
    Private Function GetImage(ByVal quadKey As String, ByVal maptype As String, Optional ByVal AlwaysDownload As Boolean = False) As Bitmap
        ' The limit is checked against the form's Zoom and ZoomMax, not the quadKey length.
        If Zoom > ZoomMax Then Return Nothing
        ' Cache folders are named by quadKey length, which equals the zoom level, then map type:
        ' quadKey "0313" with maptype "a" gives ImageDir\04\a\a0313.jpeg.
        Dim MapDir As String = ImageDir & quadKey.Length.ToString("00") & "\"
        Dim MapDir1 As String = ImageDir & quadKey.Length.ToString("00") & "\" & maptype & "\"
        ' The directories are created outside any Try, so a failure here throws to the caller.
        If Not My.Computer.FileSystem.DirectoryExists(ImageDir) Then My.Computer.FileSystem.CreateDirectory(ImageDir)
        If Not My.Computer.FileSystem.DirectoryExists(MapDir) Then My.Computer.FileSystem.CreateDirectory(MapDir)
        If Not My.Computer.FileSystem.DirectoryExists(MapDir1) Then My.Computer.FileSystem.CreateDirectory(MapDir1)
        Dim Ext = ".jpeg"
        ' Type "r" (in either case) is stored as PNG; every other type as JPEG.
        If maptype.ToLower = "r" Then Ext = ".png"
        Dim Imagefile As String = MapDir1 & maptype & quadKey & Ext
        ' The host name is built from the map type and the last quadkey digit, so neighbouring
        ' tiles go to different hosts.
        Dim URL As String = "http://" & maptype & Microsoft.VisualBasic.Right(quadKey, 1) & ".ortho.tiles.virtualearth.net/tiles/" & maptype & quadKey & Ext & "?g=45" ' z.B. a3.ortho.tiles.virtualearth.net/tiles/a30022303213031231.jpeg?g=45
        ' For type "h" with KarteGoogle set to 1, the quadkey is converted by TileQuadBingToGoogle
        ' and sent to the other tile service instead.
        If KarteGoogle = 1 And maptype.ToLower = "h" Then
            URL = "http://khm.google.com/kh?v=99&t=t" & TileQuadBingToGoogle(quadKey)
        End If
        Dim bmp As New Bitmap(256, 256)
        If Not AlwaysDownload Then
            Try
                bmp = Image.FromFile(Imagefile)
            Catch ex As Exception
                Try
                    If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                        Dim wb As CGWebClient = New CGWebClient()
                        wb.Timeout = 3000
                        wb.Proxy = HTTPProxy
                        wb.DownloadFile(URL, Imagefile)
                        bmp = Image.FromFile(Imagefile)
                    Else
                        bmp = My.Resources.LoadError
                    End If
                Catch
                    bmp = My.Resources.LoadError
                End Try
            End Try
        Else
            Try
                If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                    Dim wb As CGWebClient = New CGWebClient()
                    ' A forced refresh here uses a shorter 2000 ms timeout than the 3000 ms used
                    ' on a cache miss.
                    wb.Timeout = 2000
                    wb.Proxy = HTTPProxy
                    wb.DownloadFile(URL, Imagefile)
                    bmp = Image.FromFile(Imagefile)
                Else
                    bmp = My.Resources.LoadError
                End If
            Catch
                bmp = My.Resources.LoadError
            End Try
        End If
        Application.DoEvents()
        Return bmp
    End Function


    Private Function GetImageURLOVL(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer, ByVal ms As Integer) As String
        Dim rndnum As String = ""
        Dim Url As String = ""
        ' Same substitution as GetImageURL, but for OverlaySource entries.
        If OverlaySource(ms).Random.Length > 0 Then
            Dim r As Random = New Random(Date.Now.Millisecond)
            rndnum = OverlaySource(ms).Random.Substring(r.Next(0, OverlaySource(ms).Random.Length), 1)
        End If
        zl -= OverlaySource(ms).ZoomOffset
        If OverlaySource(ms).Type = "tms" Then Url = OverlaySource(ms).URL.Replace("$r", rndnum).Replace("$x", tx.ToString).Replace("$y", ty.ToString).Replace("$z", zl.ToString)
        ' Generic WMS case; {bbutm} is left untouched here and handled further down.
        If OverlaySource(ms).Type = "wms" Then Url = OverlaySource(ms).URL.Replace("$r", rndnum).Replace("$b", XYZoomToBBox(tx, ty, zl)).Replace("{bbox}", XYZoomToBBox(tx, ty, zl)).Replace("{bboxswne}", XYZoomToBBoxSWNE(tx, ty, zl)).Replace("{width}", "256").Replace("{height}", "256").Replace("{proj}", "EPSG:4326")
        ' Each later If that matches overwrites Url, so the last matching WMS rule wins. URLs
        ' naming EPSG:900913 or EPSG:3857 get a bounding box in meters and EPSG:900913 in {proj}.
        If OverlaySource(ms).Type = "wms" And (OverlaySource(ms).URL.Contains("EPSG:900913") Or OverlaySource(ms).URL.Contains("EPSG:3857")) Then Url = OverlaySource(ms).URL.Replace("$r", rndnum).Replace("$b", XYZoomToBBoxMeter(tx, ty, zl)).Replace("{bbox}", XYZoomToBBoxMeter(tx, ty, zl)).Replace("{width}", "256").Replace("{height}", "256").Replace("{proj}", "EPSG:900913")
        If OverlaySource(ms).Type = "wms" And (OverlaySource(ms).URL.Contains("EPSG:25832") Or OverlaySource(ms).URL.Contains("EPSG:25832")) Then Url = OverlaySource(ms).URL.Replace("$r", rndnum).Replace("$b", XYZoomToBBoxMeter(tx, ty, zl)).Replace("{bbox}", XYZoomToBBoxMeter(tx, ty, zl)).Replace("{width}", "256").Replace("{height}", "256").Replace("{proj}", "EPSG:900913")
        ' A {bbutm} placeholder takes precedence over the rules above: it gets the UTM bounding
        ' box and EPSG:25832 in {proj}, while {bbox} is left unreplaced.
        If OverlaySource(ms).Type = "wms" And OverlaySource(ms).URL.Contains("{bbutm}") Then Url = OverlaySource(ms).URL.Replace("$r", rndnum).Replace("$b", XYZoomToBBoxMeter(tx, ty, zl)).Replace("{bbutm}", XYZoomToBBoxUTM(tx, ty, zl)).Replace("{width}", "256").Replace("{height}", "256").Replace("{proj}", "EPSG:25832")
        If OverlaySource(ms).Type = "bing" Then Url = OverlaySource(ms).URL.Replace("$r", rndnum).Replace("$q", TileToQuadKey(tx, ty, zl))
        ' Bing-type URLs take the quadkey directly; Google-type URLs take it after
        ' TileQuadBingToGoogle converts it.
        If OverlaySource(ms).Type = "google" Then Url = OverlaySource(ms).URL.Replace("$r", rndnum).Replace("$q", TileQuadBingToGoogle(TileToQuadKey(tx, ty, zl)))
        Return Url
    End Function


End Class
