' Loads 256-pixel map and overlay tiles for the form's tile grid, reading them from a disk cache
' under ImageDir and fetching missing or stale ones over HTTP. GetImageOVL returns an overlay
' bitmap directly, while GetImageAsync and GetImageOVLAsync write into the Pic and Ovl arrays and
' start CGWebClient asynchronous downloads. Every download start and finish goes through
' DnldInProgress, which is keyed by cache file path, so a tile already being fetched is not
' requested a second time. wbDFCompletedNew finishes file downloads: it retries with growing
' timeouts, then loads the saved file into each Pic cell whose Tag matches the tile and calls
' PbRefresh.
Imports System.IO
Imports System.Net
Imports System.ComponentModel
Imports System.Threading
Imports System.Drawing.Imaging
Imports System.Xml.XPath
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Net.Sockets
Imports System.Net.Mail
Imports System.Text
Imports System.Management


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the overlay tile synchronously and blocks until any download finishes. Order of
    ''' preference: the cached file, then a fresh download into the cache, then a placeholder
    ''' resource. With AlwaysDownload set, the cache read is skipped and the file is overwritten.
    ''' </summary>
    Private Function GetImageOVL(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer, ByVal ovlsrc As Integer, Optional ByVal AlwaysDownload As Boolean = False) As Bitmap
        If OverlaySource(ovlsrc) Is Nothing Then Return My.Resources.LeerKachel
        ' Zoom bounds are inclusive. With ZoomMin 2 and ZoomMax 18, zl 19 or zl 1 gets the
        ' LeerKachel resource, and nothing is read or downloaded.
        If zl > OverlaySource(ovlsrc).ZoomMax Or zl < OverlaySource(ovlsrc).ZoomMin Then Return My.Resources.LeerKachel

        Dim ImageDirForSpecificMapSource As String = ImageDir & OverlaySource(ovlsrc).Dir & "\" & zl.ToString & "\"
        ' ImageDir is concatenated with no separator, so it must already end with one. With Dir
        ' "topo", zl 12, tx 2200, ty 1343 and Ext "png", the file is ImageDir &
        ' "topo\12\2200\1343.png".
        Dim OverlayDirForTx As String = ImageDir & OverlaySource(ovlsrc).Dir & "\" & zl.ToString & "\" & tx.ToString & "\"
        Dim OverlayFilename As String = OverlayDirForTx & ty.ToString & "." & OverlaySource(ovlsrc).Ext


        Dim b As New Bitmap(256, 256)
        If Not AlwaysDownload Then
            Try
                ' A missing or unreadable cache file throws here, and the empty Catch sends
                ' control on to the download attempt. A successful load jumps past all network
                ' code.
                b = Image.FromFile(OverlayFilename)
                GoTo FileExistCont
            Catch ex As Exception
            End Try

            Try

                ' Downloads are attempted when UMTSKarteOffline is 0 or cl2 reports no connection.
                ' Otherwise the placeholder is returned and nothing is written to disk.
                If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then

                    ' The per-column directory must exist before DownloadFile can write the tile
                    ' into it.
                    If Not My.Computer.FileSystem.DirectoryExists(OverlayDirForTx) Then
                        My.Computer.FileSystem.CreateDirectory(OverlayDirForTx)
                    End If

                    Dim ULStr As String = GetImageURLOVL(tx, ty, zl, ovlsrc)
                    ' An empty URL from GetImageURLOVL means no download is made for this tile, so
                    ' the placeholder is returned.
                    If ULStr <> "" Then

                        Dim wb As New CGWebClient
                        wb.Timeout = 4500
                        Try
                            ' DoEvents pumps pending window messages so the form stays responsive
                            ' during this blocking download.
                            My.Application.DoEvents()
                            wb.Proxy = HTTPProxy
                            wb.DownloadFile(ULStr, OverlayFilename)
                            b = Image.FromFile(OverlayFilename)

                        Catch ew As WebException
                            Select Case ew.Status
                                ' An HTTP error status (for example 404) writes the placeholder to
                                ' the cache path as PNG, whatever Ext is. Later calls then find a
                                ' readable file and do not request the tile again.
                                Case WebExceptionStatus.ProtocolError
                                    b = My.Resources.LeerKachel
                                    b.Save(OverlayFilename, System.Drawing.Imaging.ImageFormat.Png)
                                ' A timeout gets exactly one more attempt with a longer limit. If
                                ' that attempt also fails, the exception leaves this Catch block
                                ' and is caught by the outer handler, which returns LeerKachel.
                                Case WebExceptionStatus.Timeout
                                    My.Application.DoEvents()
                                    wb.Timeout = 5500
                                    wb.Proxy = HTTPProxy
                                    wb.DownloadFile(ULStr, OverlayFilename)
                                    b = Image.FromFile(OverlayFilename)
                                Case Else
                                    ' Other network failures return LoadError. Nothing is written
                                    ' to disk in this case, so the next call tries the download
                                    ' again.
                                    b = My.Resources.LoadError
                            End Select
                        Catch ex2 As Exception
                            b = My.Resources.LeerKachel
                        End Try
                    Else
                        b = My.Resources.LeerKachel
                    End If
                Else
                    b = My.Resources.LeerKachel
                End If
            Catch ex3 As Exception
                b = My.Resources.LeerKachel

            End Try

        Else
            Try
                ' The forced path does not check for an empty URL. Any failure, including a bad
                ' URL, ends in the Catch below and returns LeerKachel, with no retry.
                If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                    If Not My.Computer.FileSystem.DirectoryExists(OverlayDirForTx) Then
                        My.Computer.FileSystem.CreateDirectory(OverlayDirForTx)
                    End If
                    Dim ULStr As String = GetImageURLOVL(tx, ty, zl, ovlsrc)
                    Dim wb As New CGWebClient
                    wb.Timeout = 4000
                    wb.Proxy = HTTPProxy
                    wb.DownloadFile(ULStr, OverlayFilename)
                    b = Image.FromFile(OverlayFilename)
                Else
                    b = My.Resources.LeerKachel
                End If
            Catch ex3 As Exception
                b = My.Resources.LeerKachel
            End Try
        End If

FileExistCont:

        ' Both the cache-hit jump and the download paths end here, so every return first lets the
        ' UI process pending messages.
        Application.DoEvents()
        Return b

    End Function
    ''' <summary>
    ''' Fills Pic(X, Y) for one base-map tile. A usable cached file is shown at once. A missing or
    ''' empty file shows LoadingTile and starts an asynchronous download. A stale file stays visible
    ''' while this method calls itself with AlwaysDownload True to refresh it.
    ''' </summary>
    Private Sub GetImageAsync(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer, ByVal mapsrc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal AlwaysDownload As Boolean)
        If MapSource(mapsrc) Is Nothing Then Exit Sub
        If zl > MapSource(mapsrc).ZoomMax Or zl < MapSource(mapsrc).ZoomMin Then Exit Sub


        Dim ImageDirForSpecificMapSource As String = ImageDir & MapSource(mapsrc).Dir & "\" & zl.ToString & "\"
        Dim TileDirForTx As String = ImageDir & MapSource(mapsrc).Dir & "\" & zl.ToString & "\" & tx.ToString & "\"
        Dim TileFilename As String = TileDirForTx & ty.ToString & "." & MapSource(mapsrc).Ext

        ' TileName uses forward slashes and no extension, for example "topo/12/2200/1343". It is
        ' the key that completion handlers compare with each cell's Tag to decide which cells
        ' receive the downloaded image.
        Dim TileName As String = MapSource(mapsrc).Dir & "/" & zl.ToString & "/" & tx.ToString & "/" & ty.ToString
        Dim b As New Bitmap(256, 256)
        If Not AlwaysDownload Then

            Try
                Application.DoEvents()
                ' The Tag is set before anything else. If Pic(X, Y) is Nothing, this line throws
                ' and control goes straight to the download branch below.
                Pic(X, Y).Tag = TileName
                ' While the same file is downloading, it is not opened. The cell shows LoadingTile
                ' until the completion handler replaces it.
                If Not DnldInProgress.Contains(TileFilename) Then
                    Dim st As IO.Stream = File.OpenRead(TileFilename)
                    ' A zero-length file is treated as a failed earlier download. It is deleted,
                    ' and the thrown FileNotFoundException routes control into the Catch that
                    ' downloads the tile again.
                    If st.Length > 0 Then
                        Pic(X, Y) = Image.FromStream(st)
                        Pic(X, Y).Tag = TileName
                        st.Close() 'Falls eine bestehende Datei geöffnet wird und der Stream nicht geschlossen wird, entsteht ein Lock auf die Datei!
                    Else
                        If st.Length = 0 Then
                            st.Close()
                            st.Dispose()
                            Try
                                File.Delete(TileFilename)
                            Catch ex As Exception
                            End Try

                        Else
                            st.Close()
                            st.Dispose()
                        End If
                        Throw New IO.FileNotFoundException("Exception Occured")
                    End If
                Else
                    Pic(X, Y) = My.Resources.LoadingTile
                End If


                Application.DoEvents()

                ' MaxAge is in minutes. With MaxAge 10080, a file last written 11520 minutes ago
                ' is stale. For a file that does not exist, GetLastWriteTime returns a fixed early
                ' time instead of throwing, so this test also passes during an in-progress
                ' download. The forced call then finds the path in DnldInProgress and starts
                ' nothing.
                If Now.Subtract(File.GetLastWriteTime(TileFilename)).TotalMinutes > MapSource(mapsrc).MaxAge Then
                    Try
                        ' The stale image is put into the cell again so something is shown while
                        ' the refresh runs.
                        Dim stx As IO.Stream = File.OpenRead(TileFilename)
                        If stx.Length > 0 Then
                            Pic(X, Y) = Image.FromStream(stx)
                            Pic(X, Y).Tag = TileName
                            stx.Close()
                        End If

                    Catch ex As Exception

                    End Try
                    Dim Tmp As New GetImageAsyncDelegate(AddressOf GetImageAsync)
                    ' Delegate Invoke runs synchronously on this thread. The recursion therefore
                    ' only starts an asynchronous download and returns before Exit Sub.
                    Tmp.Invoke(tx, ty, zl, mapsrc, X, Y, True)
                End If

                Exit Sub
            Catch
                Try

                    Application.DoEvents()
                    ' LoadingTile fills the cell until the download completes or fails.
                    Pic(X, Y) = My.Resources.LoadingTile
                    Pic(X, Y).Tag = TileName


                    If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                        ' On the non-forced path, InternetIsOffline and NeverDownloadTiles also
                        ' block downloading. In that case the cell keeps LoadingTile.
                        If (Not InternetIsOffline) And (Not NeverDownloadTiles) Then
                            If Not My.Computer.FileSystem.DirectoryExists(TileDirForTx) Then
                                My.Computer.FileSystem.CreateDirectory(TileDirForTx)
                            End If
                            Dim ULStr As String = GetImageURL(tx, ty, zl, mapsrc)
                            ' The in-progress check prevents a second request for a file that
                            ' another cell or an earlier call is already fetching.
                            If ULStr <> "" And Not DnldInProgress.Contains(TileFilename) Then
                                Try
                                    Application.DoEvents()
                                    Dim wb As New CGWebClient
                                    ' These properties travel with the client so the completion
                                    ' handler can find the target cell, the cache path, the URL
                                    ' for retries and the retry count.
                                    wb.PicX = X
                                    wb.PicY = Y
                                    wb.Tile = TileName
                                    wb.Filename = TileFilename
                                    wb.ULRorg = ULStr
                                    wb.RetryCnt = 0
                                    wb.UserAgent = "elION www.tileviewer.example v" & My.Application.Info.Version.Major.ToString & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Build.ToString
                                    AddHandler wb.DownloadDataCompleted, New DownloadDataCompletedEventHandler(AddressOf wbDFCompletedNew2)
                                    wb.Timeout = 4000
                                    wb.AcceptType = "image/png"
                                    wb.Headers.Add("Accept-Language: de-de,en-us;q=0.7,en;q=0.3")
                                    wb.Headers.Add("Accept-Encoding: gzip, deflate")
                                    ' The path is registered before the download starts, so any
                                    ' call that arrives while the request is pending sees it as in
                                    ' progress.
                                    SyncLock DnldInProgress
                                        DnldInProgress.Add(TileFilename, TileFilename)
                                    End SyncLock
                                    wb.Proxy = HTTPProxy
                                    ' DownloadDataAsync returns at once. The result arrives
                                    ' through the handler attached above, not in this method.
                                    wb.DownloadDataAsync(New Uri(ULStr))

                                Catch ex3 As Exception
                                    ' If setting up or starting the request throws, the cell shows
                                    ' LoadError straight away and the grid is redrawn.
                                    b = My.Resources.LoadError
                                    Pic(X, Y) = b
                                    Pic(X, Y).Tag = TileName
                                    PbRefresh()
                                End Try
                            End If
                        End If
                    End If


                Catch ex11 As Exception


                End Try

            End Try
        Else
            Try
                ' The forced refresh uses a shorter 3000 ms timeout and sets no UserAgent. It
                ' checks neither InternetIsOffline nor NeverDownloadTiles, and it leaves the
                ' current image in the cell.
                If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                    If Not My.Computer.FileSystem.DirectoryExists(TileDirForTx) Then
                        My.Computer.FileSystem.CreateDirectory(TileDirForTx)
                    End If
                    Dim ULStr As String = GetImageURL(tx, ty, zl, mapsrc)
                    If ULStr <> "" And Not DnldInProgress.Contains(TileFilename) Then
                        Try
                            Dim wb As New CGWebClient
                            wb.PicX = X
                            wb.PicY = Y
                            wb.Tile = TileName
                            wb.Filename = TileFilename
                            wb.ULRorg = ULStr
                            wb.RetryCnt = 0
                            wb.AcceptType = "image/png"
                            wb.Headers.Add("Accept-Language: de-de,en-us;q=0.7,en;q=0.3")
                            wb.Headers.Add("Accept-Encoding: gzip, deflate")
                            AddHandler wb.DownloadDataCompleted, New DownloadDataCompletedEventHandler(AddressOf wbDFCompletedNew2)
                            wb.Timeout = 3000
                            SyncLock DnldInProgress
                                DnldInProgress.Add(TileFilename, TileFilename)
                            End SyncLock

                            wb.Proxy = HTTPProxy
                            wb.DownloadDataAsync(New Uri(ULStr))

                        Catch ex3 As Exception
                            b = My.Resources.LoadError
                            Pic(X, Y) = b
                            Pic(X, Y).Tag = TileName
                            PbRefresh()
                        End Try
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The overlay counterpart of GetImageAsync. It writes into layer OVLN of the Ovl array, and
    ''' its downloads go to wbDFCompletedNewOVL2 with OvlNum set so the handler can find the layer.
    ''' </summary>
    Private Sub GetImageOVLAsync(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer, ByVal ovlsrc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal OVLN As Integer, ByVal AlwaysDownload As Boolean)
        If OverlaySource(ovlsrc) Is Nothing Then Exit Sub
        If zl > OverlaySource(ovlsrc).ZoomMax Or zl < OverlaySource(ovlsrc).ZoomMin Then Exit Sub


        Dim ImageDirForSpecificMapSource As String = ImageDir & OverlaySource(ovlsrc).Dir & "\" & zl.ToString & "\"
        Dim TileDirForTx As String = ImageDir & OverlaySource(ovlsrc).Dir & "\" & zl.ToString & "\" & tx.ToString & "\"
        Dim TileFilename As String = TileDirForTx & ty.ToString & "." & OverlaySource(ovlsrc).Ext

        Dim TileName As String = OverlaySource(ovlsrc).Dir & "/" & zl.ToString & "/" & tx.ToString & "/" & ty.ToString
        Dim b As New Bitmap(256, 256)
        If Not AlwaysDownload Then

            Try
                Application.DoEvents()
                ' As in the base-map case, a Nothing cell throws here and goes to the download
                ' branch.
                Ovl(OVLN, X, Y).Tag = TileName
                ' Unlike the base map, an in-progress download leaves the current overlay image in
                ' place instead of showing a loading placeholder.
                If Not DnldInProgress.Contains(TileFilename) Then
                    Dim st As IO.Stream = File.OpenRead(TileFilename)
                    If st.Length > 0 Then
                        Ovl(OVLN, X, Y) = Image.FromStream(st)
                        Ovl(OVLN, X, Y).Tag = TileName
                        st.Close() 'Falls eine bestehende Datei geöffnet wird und der Stream nicht geschlossen wird, entsteht ein Lock auf die Datei!
                    Else
                        st.Close()
                        st.Dispose()
                        Try
                            File.Delete(TileFilename)
                        Catch ex As Exception
                        End Try
                        Throw New IO.FileNotFoundException("Exception Occured")
                    End If
                End If

                ' A stale overlay keeps its image on screen, and the forced call below only starts
                ' a download.
                If Now.Subtract(File.GetLastWriteTime(TileFilename)).TotalMinutes > OverlaySource(ovlsrc).MaxAge Then

                    My.Application.DoEvents()

                    Try
                        System.IO.File.SetCreationTime(TileFilename, Now) 'Das Dateidatum reichte nicht ganz aus, um eine Datei zu identifizieren welche noch veraltet ist und bereits per asynchron. Funktion heruntergeladen wird
                    Catch ex As Exception

                    End Try

                    Dim Tmp As New GetImageAsyncOVLDelegate(AddressOf GetImageOVLAsync)
                    ' Invoke runs synchronously, so the forced download is queued before Exit Sub
                    ' is reached.
                    Tmp.Invoke(tx, ty, zl, ovlsrc, X, Y, OVLN, True)
                    My.Application.DoEvents()

                End If

                Exit Sub
            Catch
                Try

                    ' Missing overlays show LeerKachel instead of LoadingTile while they download.
                    Ovl(OVLN, X, Y) = My.Resources.LeerKachel
                    Ovl(OVLN, X, Y).Tag = TileName


                    ' This non-forced download path checks only the connection condition.
                    ' InternetIsOffline and NeverDownloadTiles are checked only on the forced path
                    ' below.
                    If UMTSKarteOffline = 0 Or Not cl2.IsConnected Then
                        My.Application.DoEvents()
                        If Not My.Computer.FileSystem.DirectoryExists(TileDirForTx) Then
                            My.Computer.FileSystem.CreateDirectory(TileDirForTx)
                        End If
                        Dim ULStr As String = GetImageURLOVL(tx, ty, zl, ovlsrc)
                        If ULStr <> "" And Not DnldInProgress.Contains(TileFilename) Then
                            Try

                                Dim wb As New CGWebClient
                                wb.PicX = X
                                wb.PicY = Y
                                wb.Tile = TileName
                                wb.Filename = TileFilename
                                wb.ULRorg = ULStr
                                ' OvlNum tells the completion handler which overlay layer to
                                ' update.
                                wb.OvlNum = OVLN
                                wb.RetryCnt = 0
                                wb.UserAgent = "Mozilla/5.0 (Windows NT 10.0; Win64; x64; rv:141.0) Gecko/20100101 Firefox/141.0"
                                AddHandler wb.DownloadDataCompleted, New DownloadDataCompletedEventHandler(AddressOf wbDFCompletedNewOVL2)
                                wb.Timeout = 4000
                                ' The path is registered before the request starts, for the same
                                ' duplicate check as the base-map tiles.
                                SyncLock DnldInProgress
                                    DnldInProgress.Add(TileFilename, TileFilename)
                                End SyncLock

                                wb.Proxy = HTTPProxy
                                wb.DownloadDataAsync(New Uri(ULStr))
                                My.Application.DoEvents()

                            Catch ex3 As Exception
                                b = My.Resources.LeerKachel
                                Ovl(OVLN, X, Y) = b
                                Ovl(OVLN, X, Y).Tag = TileName
                                PbRefresh()
                            End Try
                        End If
                    End If

                Catch

                End Try

            End Try
        Else
            Try
                ' The forced overlay refresh needs all three conditions: the connection condition,
                ' InternetIsOffline off and NeverDownloadTiles off.
                If (UMTSKarteOffline = 0 Or Not cl2.IsConnected) And (Not InternetIsOffline) And (Not NeverDownloadTiles) Then
                    If Not My.Computer.FileSystem.DirectoryExists(TileDirForTx) Then
                        My.Computer.FileSystem.CreateDirectory(TileDirForTx)
                    End If
                    Dim ULStr As String = GetImageURLOVL(tx, ty, zl, ovlsrc)
                    If ULStr <> "" And Not DnldInProgress.Contains(TileFilename) Then
                        Try
                            My.Application.DoEvents()
                            Dim wb As New CGWebClient
                            wb.PicX = X
                            wb.PicY = Y
                            wb.Tile = TileName
                            wb.Filename = TileFilename
                            wb.ULRorg = ULStr
                            wb.RetryCnt = 0
                            wb.OvlNum = OVLN
                            wb.UserAgent = "Mozilla/5.0 (Windows NT 10.0; Win64; x64; rv:141.0) Gecko/20100101 Firefox/141.0"
                            AddHandler wb.DownloadDataCompleted, New DownloadDataCompletedEventHandler(AddressOf wbDFCompletedNewOVL2)
                            wb.Timeout = 4000
                            SyncLock DnldInProgress
                                DnldInProgress.Add(TileFilename, TileFilename)
                            End SyncLock
                            wb.Proxy = HTTPProxy
                            wb.DownloadDataAsync(New Uri(ULStr))

                        Catch ex3 As Exception
                            b = My.Resources.LeerKachel
                            Ovl(OVLN, X, Y) = b
                            Ovl(OVLN, X, Y).Tag = TileName
                            PbRefresh()
                        End Try
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Handles DownloadFileCompleted for clients started by DownloadFileAsync. In the code shown,
    ''' this is only the retry clients it creates itself. It either retries, shows the result, or
    ''' shows LoadError. The sender client is disposed at the end on every path.
    ''' </summary>
    Private Sub wbDFCompletedNew(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)

        Dim wb As CGWebClient = CType(sender, CGWebClient)

        ' A cancelled download is removed from DnldInProgress so a later call can request the tile
        ' again. No cell is changed.
        If e.Cancelled Then
            Try
                SyncLock DnldInProgress
                    DnldInProgress.Remove(wb.Filename)
                End SyncLock
            Catch

            End Try
        ElseIf e.Error IsNot Nothing Then

            ' A 404 message sets RetryCnt to 10, which skips the retry test below and goes
            ' straight to the give-up branch.
            If e.Error.Message.Contains("(404)") Then
                wb.RetryCnt = 10
            End If

            ' Retry count and timeout both grow by one step per attempt. A failing chain starting
            ' at RetryCnt 0 with a 4000 ms timeout makes up to five more attempts, at 5000 to 9000
            ' ms, before it gives up.
            If wb.RetryCnt < 5 Then

                ' A new client is created because the current one is disposed at the end of this
                ' handler. The path stays in DnldInProgress through the retry.
                Dim wb2 As New CGWebClient
                wb2.PicX = wb.PicX
                wb2.PicY = wb.PicY
                wb2.Tile = wb.Tile
                wb2.Filename = wb.Filename
                wb2.ULRorg = wb.ULRorg
                wb2.RetryCnt = wb.RetryCnt + 1
                wb2.Proxy = HTTPProxy
                AddHandler wb2.DownloadFileCompleted, New AsyncCompletedEventHandler(AddressOf wbDFCompletedNew)
                wb2.Timeout = wb.Timeout + 1000
                wb2.DownloadFileAsync(New Uri(wb.ULRorg), CStr(wb.Filename))
            Else
                ' When retries run out, the path is removed from the in-progress set before the
                ' cells are updated.
                Try
                    SyncLock DnldInProgress
                        DnldInProgress.Remove(wb.Filename)
                    End SyncLock
                Catch

                End Try

                ' Cells are matched by Tag, not by PicX and PicY, so every cell currently showing
                ' this tile is updated, wherever it is in the grid.
                For i = 0 To TileMax.X
                    For j = 0 To TileMax.Y
                        If Not Pic(i, j) Is Nothing Then
                            If Not Pic(i, j).Tag Is Nothing Then
                                If Pic(i, j).Tag.ToString = wb.Tile Then

                                    ' A partial file may still be on disk after a failed download.
                                    ' It is shown if it has content, and deleted if it is empty.
                                    If System.IO.File.Exists(wb.Filename) Then

                                        Dim stx As IO.Stream = File.OpenRead(wb.Filename)
                                        If stx.Length > 0 Then
                                            Pic(i, j) = Image.FromStream(stx)
                                            Pic(i, j).Tag = wb.Tile
                                            stx.Close()
                                        Else
                                            stx.Close()
                                            stx.Dispose()
                                            Try
                                                File.Delete(wb.Filename)
                                            Catch ex As Exception
                                            End Try

                                            Pic(i, j) = My.Resources.LoadError
                                            Pic(wb.PicX, wb.PicY).Tag = 1
                                        End If

                                    Else
                                        Pic(i, j) = My.Resources.LoadError
                                        Pic(wb.PicX, wb.PicY).Tag = 1
                                    End If
                                    PbRefresh()
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        Else

            ' On success, the path leaves the in-progress set before the file is read, so a read
            ' failure below can re-register it for a retry.
            Try
                SyncLock DnldInProgress
                    DnldInProgress.Remove(wb.Filename)
                End SyncLock
            Catch

            End Try

            For i = 0 To TileMax.X
                For j = 0 To TileMax.Y
                    If Not Pic(i, j) Is Nothing Then
                        If Not Pic(i, j).Tag Is Nothing Then
                            If Pic(i, j).Tag.ToString = wb.Tile Then
                                Try
                                    Dim b As New Bitmap(256, 256)

                                    ' A file that cannot be opened or decoded leads to a retry
                                    ' with the same rules as a network error. After five retries,
                                    ' the cell simply keeps its current image.
                                    Dim st As IO.Stream = File.OpenRead(wb.Filename)
                                    Pic(i, j) = Image.FromStream(st)
                                    Pic(i, j).Tag = wb.Tile   'Doppelt, damit auch im Designer schnell bemerkt werden kann, ob die Kachel neu geladen wurde
                                    st.Close()
                                    Pic(i, j).Tag = wb.Tile
                                    PbRefresh()

                                Catch
                                    If wb.RetryCnt < 5 Then

                                        Dim wb2 As New CGWebClient
                                        wb2.PicX = wb.PicX
                                        wb2.PicY = wb.PicY
                                        wb2.Tile = wb.Tile
                                        wb2.Filename = wb.Filename
                                        wb2.ULRorg = wb.ULRorg
                                        wb2.RetryCnt = wb.RetryCnt + 1
                                        AddHandler wb2.DownloadFileCompleted, New AsyncCompletedEventHandler(AddressOf wbDFCompletedNew)
                                        wb2.Timeout = wb.Timeout + 1000
                                        wb2.Proxy = HTTPProxy
                                        ' The path was removed above, so it is added back to keep
                                        ' other calls from starting a second download while this
                                        ' retry runs.
                                        If Not DnldInProgress.Contains(wb.Filename) Then
                                            SyncLock DnldInProgress
                                                DnldInProgress.Add(wb.Filename, wb.Filename)
                                            End SyncLock
                                        End If

                                        wb2.DownloadFileAsync(New Uri(wb.ULRorg), CStr(wb.Filename))
                                    End If
                                End Try
                            End If
                        End If
                    End If

                Next
            Next
        End If
        ' Only the client that just finished is disposed. Any retry client created above is a
        ' separate object with its own handler.
        wb.Dispose()
    End Sub


End Class
