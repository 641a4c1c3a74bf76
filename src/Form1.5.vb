' Finishes the map form's asynchronous downloads and holds the tile math the form uses to build
' tile requests. Each CGWebClient carries one request: its grid slot, tile key, cache file name,
' URL, retry count and, for overlays, the layer number. Its completion handler does one of three
' things: it starts a fresh client with a higher retry count and a longer timeout, it gives up and
' shows an error or empty tile, or it writes the bytes to the cache file and puts the bitmap into
' every Pic or Ovl slot whose Tag matches the key, then calls PbRefresh. DnldInProgress is shared
' by all handlers and is keyed by file name; handlers lock on it, remove the entry when a download
' ends and add it back when a retry starts. The remaining functions turn tile coordinates into
' latitudes, quadkeys and bounding-box strings in degrees or meters.
Imports System.IO
Imports System.Globalization
Imports System.Threading
Imports System.Net
Imports System.Web
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a base-map tile downloaded as a byte array finishes. The sender is the CGWebClient
    ''' that made the request, and its fields say which cache file and tile key the result belongs
    ''' to. The outer Try swallows every exception, so a failure here never reaches the caller.
    ''' </summary>
    Private Sub wbDFCompletedNew2(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs)
        Try
            Dim myClient As CGWebClient
            myClient = CType(sender, CGWebClient)
            ' A cancelled download is only taken out of the in-progress set; the grid is left as
            ' it is.
            If e.Cancelled Then
                Try
                    SyncLock DnldInProgress
                        DnldInProgress.Remove(myClient.Filename)
                    End SyncLock
                Catch ex As Exception
                End Try
            Else
                ' Error path: the entry stays in DnldInProgress while a retry runs and is removed
                ' only when the handler gives up.
                If Not e.Error Is Nothing Then
                    ' Name-resolution failures are counted across all downloads. The eleventh such
                    ' failure sets InternetIsOffline and records the time, and GetElevAsync then
                    ' starts no more requests.
                    If e.Error.Message.Contains("could not be resolved") Then
                        InternetIsOfflineCount += 1
                        If InternetIsOfflineCount > 10 Then
                            InternetIsOffline = True
                            InternetIsOfflineTime = Now
                        End If
                    End If
                    ' A 404 will not change on retry, so the count is pushed past the retry limit
                    ' of 5, which sends control straight to the give-up branch.
                    If e.Error.Message.Contains("(404)") Then
                        myClient.RetryCnt = 10
                    End If

                    ' A client whose RetryCnt is below 5 gets another attempt. The finished client
                    ' is disposed at the end of this handler, so the retry copies its context into
                    ' a new client.
                    If myClient.RetryCnt < 5 Then
                        Dim MyWeb As New CGWebClient
                        MyWeb.PicX = myClient.PicX
                        MyWeb.PicY = myClient.PicY
                        MyWeb.Tile = myClient.Tile
                        MyWeb.Filename = myClient.Filename
                        MyWeb.ULRorg = myClient.ULRorg
                        MyWeb.RetryCnt = myClient.RetryCnt + 1
                        MyWeb.Proxy = HTTPProxy
                        AddHandler MyWeb.DownloadDataCompleted, AddressOf wbDFCompletedNew2
                        ' Each retry waits one second longer than the attempt before it. With an
                        ' assumed timeout of 2000 ms, the retries would wait 3000, 4000 and so on.
                        MyWeb.Timeout = myClient.Timeout + 1000
                        ' The retry fetches ULRorg, the stored URL, and comes back to this same
                        ' handler.
                        MyWeb.DownloadDataAsync(New System.Uri(myClient.ULRorg))
                    Else

                        ' Give-up path: the entry is released first, so a later request for the
                        ' same file is not treated as still running.
                        Try
                            SyncLock DnldInProgress
                                DnldInProgress.Remove(myClient.Filename)
                            End SyncLock
                        Catch ex As Exception
                        End Try
                        ' The grid is scanned from 0 to TileMax in each direction. One tile key
                        ' can sit in more than one slot, and each slot whose Tag still holds this
                        ' key is updated.
                        For tx = 0 To TileMax.X
                            For ty = 0 To TileMax.Y
                                If Not Pic(tx, ty) Is Nothing Then
                                    If Not Pic(tx, ty).Tag Is Nothing Then
                                        If Pic(tx, ty).Tag.ToString = myClient.Tile Then
                                            If File.Exists(myClient.Filename) Then
                                                Dim sr As Stream
                                                sr = File.OpenRead(myClient.Filename)
                                                ' An older copy in the cache is shown if one exists
                                                ' and is not empty. A zero-length file is deleted so
                                                ' that it is not read as a valid tile later.
                                                If sr.Length > 0 Then
                                                    Pic(tx, ty) = Bitmap.FromStream(sr)
                                                    Pic(tx, ty).Tag = myClient.Tile
                                                    sr.Close()
                                                Else
                                                    sr.Close()
                                                    sr.Dispose()
                                                    Try
                                                        File.Delete(myClient.Filename)
                                                    Catch ex As Exception
                                                    End Try
                                                    ' With no usable cache file, the slot shows the
                                                    ' LoadError image and its Tag is set to 1 instead of
                                                    ' the tile key.
                                                    Pic(tx, ty) = My.Resources.LoadError
                                                    Pic(myClient.PicX, myClient.PicY).Tag = 1
                                                End If
                                            Else
                                                Pic(tx, ty) = My.Resources.LoadError
                                                Pic(myClient.PicX, myClient.PicY).Tag = 1
                                            End If
                                            PbRefresh()
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End If
                Else
                    ' Success path: the download is over, so its entry is removed before the slots
                    ' are filled.
                    Try
                        If DnldInProgress.Contains(myClient.Filename) Then
                            SyncLock DnldInProgress
                                DnldInProgress.Remove(myClient.Filename)
                            End SyncLock
                        End If
                    Catch ex As Exception
                    End Try
                    For tx = 0 To TileMax.X
                        For ty = 0 To TileMax.Y
                            If Not Pic(tx, ty) Is Nothing Then
                                If Not Pic(tx, ty).Tag Is Nothing Then
                                    ' Only slots that still hold this tile key are filled. A slot
                                    ' that was given another key while the request ran keeps its
                                    ' new contents.
                                    If Pic(tx, ty).Tag.ToString = myClient.Tile Then
                                        Try
                                            Dim patFil As New Bitmap(256, 256)
                                            Dim data() As Byte
                                            data = e.Result
                                            ' A reply of 40 bytes or fewer is taken as not being
                                            ' an image. It is neither cached nor decoded, and the
                                            ' slot shows LoadError with Tag 1.
                                            If data.Length > 40 Then
                                                Dim fs As FileStream
                                                ' FileMode.Create overwrites any earlier cache file.
                                                ' The bitmap is then decoded from the bytes in
                                                ' memory, not read back from disk.
                                                fs = New FileStream(myClient.Filename, FileMode.Create)
                                                fs.Write(data, 0, data.Length)
                                                fs.Close()

                                                Dim ms As MemoryStream
                                                ms = New MemoryStream(data)
                                                Pic(tx, ty) = Bitmap.FromStream(ms)
                                                Pic(tx, ty).Tag = myClient.Tile
                                            Else
                                                Pic(tx, ty) = My.Resources.LoadError
                                                Pic(tx, ty).Tag = 1
                                            End If
                                            PbRefresh()
                                        Catch ex2 As Exception
                                            If myClient.RetryCnt < 5 Then
                                                Dim MyWeb As New CGWebClient
                                                MyWeb.PicX = myClient.PicX
                                                MyWeb.PicY = myClient.PicY
                                                MyWeb.Tile = myClient.Tile
                                                MyWeb.Filename = myClient.Filename
                                                MyWeb.ULRorg = myClient.ULRorg
                                                MyWeb.RetryCnt = myClient.RetryCnt + 1
                                                AddHandler MyWeb.DownloadDataCompleted, AddressOf wbDFCompletedNew2
                                                MyWeb.Timeout = myClient.Timeout + 1000
                                                MyWeb.Proxy = HTTPProxy
                                                If Not DnldInProgress.Contains(myClient.Filename) Then
                                                    SyncLock DnldInProgress
                                                        DnldInProgress.Add(myClient.Filename, myClient.Filename)
                                                    End SyncLock
                                                End If
                                                MyWeb.DownloadDataAsync(New System.Uri(myClient.ULRorg))
                                            End If
                                        End Try

                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If
            ' The completed client is released on every path that gets this far; retries always
            ' run on new clients.
            myClient.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs when an overlay tile, downloaded straight to its cache file by DownloadFileAsync,
    ''' finishes. OvlNum picks the overlay layer in Ovl that is searched. Unlike the byte-array
    ''' handlers, it does not count name-resolution failures.
    ''' </summary>
    Private Sub wbDFCompletedNewOVL(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim myClient As CGWebClient
        myClient = CType(sender, CGWebClient)
        If e.Cancelled Then
            Try
                SyncLock DnldInProgress
                    DnldInProgress.Remove(myClient.Filename)
                End SyncLock
            Catch ex As Exception
            End Try

        Else
            If Not e.Error Is Nothing Then
                Dim NoErr As Boolean = False
                ' On a 404 the LeerKachel image is saved as a PNG under the cache file name, so
                ' the cache holds a placeholder for the missing tile. RetryCnt 10 then stops any
                ' retry.
                If e.Error.Message.Contains("(404)") Then
                    NoErr = False
                    Try
                        My.Resources.LeerKachel.Save(myClient.Filename, System.Drawing.Imaging.ImageFormat.Png)
                    Catch ex As Exception
                    End Try
                    myClient.RetryCnt = 10
                End If
                If Not NoErr Then
                    If myClient.RetryCnt < 5 Then
                        Dim MyWeb As New CGWebClient
                        MyWeb.PicX = myClient.PicX
                        MyWeb.PicY = myClient.PicY
                        MyWeb.Tile = myClient.Tile
                        MyWeb.Filename = myClient.Filename
                        MyWeb.ULRorg = myClient.ULRorg
                        MyWeb.OvlNum = myClient.OvlNum
                        MyWeb.RetryCnt = myClient.RetryCnt + 1
                        AddHandler MyWeb.DownloadFileCompleted, AddressOf wbDFCompletedNewOVL
                        MyWeb.Timeout = myClient.Timeout + 1000
                        MyWeb.Proxy = HTTPProxy
                        MyWeb.DownloadFileAsync(New System.Uri(myClient.ULRorg), myClient.Filename)
                    Else
                        Try
                            SyncLock DnldInProgress
                                DnldInProgress.Remove(myClient.Filename)
                            End SyncLock
                        Catch ex As Exception
                        End Try

                        ' When the handler gives up, matching overlay slots get LeerKachel. They
                        ' keep the tile key as their Tag, so unlike base tiles they still match
                        ' this key afterwards.
                        Dim ovlnum As Integer
                        ovlnum = myClient.OvlNum
                        For tx = 0 To TileMax.X
                            For ty = 0 To TileMax.Y
                                If Not Ovl(ovlnum, tx, ty) Is Nothing Then
                                    If Not Ovl(ovlnum, tx, ty).Tag Is Nothing Then
                                        If Ovl(ovlnum, tx, ty).Tag.ToString = myClient.Tile Then
                                            Ovl(ovlnum, tx, ty) = My.Resources.LeerKachel
                                            Ovl(ovlnum, tx, ty).Tag = myClient.Tile
                                            PbRefresh()
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If
            Else
                ' The file is already on disk when this event fires, so success only means
                ' decoding it from the cache file.
                Try
                    SyncLock DnldInProgress
                        DnldInProgress.Remove(myClient.Filename)
                    End SyncLock
                Catch ex As Exception
                End Try
                Try


                    Dim ovlnum As Integer
                    ovlnum = myClient.OvlNum
                    For tx = 0 To TileMax.X
                        For ty = 0 To TileMax.Y
                            If Not Ovl(ovlnum, tx, ty) Is Nothing Then
                                If Not Ovl(ovlnum, tx, ty).Tag Is Nothing Then
                                    If Ovl(ovlnum, tx, ty).Tag.ToString = myClient.Tile Then
                                        Try
                                            Dim patFil As New Bitmap(256, 256)
                                            Dim sr As Stream
                                            ' The bitmap is decoded from the cache file, not from
                                            ' memory. A truncated or non-image file throws here
                                            ' and sends control to the retry below.
                                            sr = File.OpenRead(myClient.Filename)
                                            Ovl(ovlnum, tx, ty) = Bitmap.FromStream(sr)
                                            Ovl(ovlnum, tx, ty).Tag = myClient.Tile
                                            sr.Close()
                                            PbRefresh()
                                        Catch ex2 As Exception
                                            ' The retry downloads to the same file name with
                                            ' DownloadFileAsync and adds the entry back, because
                                            ' it was removed just above.
                                            If myClient.RetryCnt < 5 Then
                                                Dim MyWeb As New CGWebClient
                                                MyWeb.PicX = myClient.PicX
                                                MyWeb.PicY = myClient.PicY
                                                MyWeb.Tile = myClient.Tile
                                                MyWeb.Filename = myClient.Filename
                                                MyWeb.ULRorg = myClient.ULRorg
                                                MyWeb.OvlNum = myClient.OvlNum
                                                MyWeb.RetryCnt = myClient.RetryCnt + 1
                                                AddHandler MyWeb.DownloadFileCompleted, AddressOf wbDFCompletedNewOVL
                                                MyWeb.Timeout = myClient.Timeout + 1000
                                                MyWeb.Proxy = HTTPProxy
                                                If Not DnldInProgress.Contains(myClient.Filename) Then
                                                    SyncLock DnldInProgress
                                                        DnldInProgress.Add(myClient.Filename, myClient.Filename)
                                                    End SyncLock
                                                End If
                                                MyWeb.DownloadFileAsync(New System.Uri(myClient.ULRorg), myClient.Filename)
                                            End If
                                        End Try
                                    End If
                                End If
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try
            End If
        End If
        myClient.Dispose()
    End Sub

    ''' <summary>
    ''' This is the byte-array form of the overlay handler. It counts name-resolution failures the
    ''' way the base-tile handler does, writes the bytes to the cache file and then reads that file
    ''' back to build the overlay bitmap.
    ''' </summary>
    Private Sub wbDFCompletedNewOVL2(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs)
        Dim myClient As CGWebClient
        myClient = CType(sender, CGWebClient)
        If e.Cancelled Then
            Try
                SyncLock DnldInProgress
                    DnldInProgress.Remove(myClient.Filename)
                End SyncLock
            Catch ex As Exception
            End Try

        Else
            If Not e.Error Is Nothing Then

                If e.Error.Message.Contains("could not be resolved") Then
                    InternetIsOfflineCount += 1
                    If InternetIsOfflineCount > 10 Then
                        InternetIsOffline = True
                        InternetIsOfflineTime = Now
                    End If
                End If

                Dim NoErr As Boolean = False
                If e.Error.Message.Contains("(404)") Then
                    NoErr = False
                    Try
                        ' As in the file-based overlay handler, a 404 stores LeerKachel as the
                        ' cached tile and then blocks any retry.
                        My.Resources.LeerKachel.Save(myClient.Filename, System.Drawing.Imaging.ImageFormat.Png)
                    Catch ex As Exception
                    End Try
                    myClient.RetryCnt = 10
                End If
                If Not NoErr Then
                    If myClient.RetryCnt < 5 Then
                        Dim MyWeb As New CGWebClient
                        MyWeb.PicX = myClient.PicX
                        MyWeb.PicY = myClient.PicY
                        MyWeb.Tile = myClient.Tile
                        MyWeb.Filename = myClient.Filename
                        MyWeb.ULRorg = myClient.ULRorg
                        MyWeb.OvlNum = myClient.OvlNum
                        MyWeb.RetryCnt = myClient.RetryCnt + 1
                        AddHandler MyWeb.DownloadDataCompleted, AddressOf wbDFCompletedNewOVL2
                        MyWeb.Timeout = myClient.Timeout + 1000
                        MyWeb.Proxy = HTTPProxy
                        MyWeb.DownloadDataAsync(New System.Uri(myClient.ULRorg))
                    Else
                        Try
                            SyncLock DnldInProgress
                                DnldInProgress.Remove(myClient.Filename)
                            End SyncLock
                        Catch ex As Exception
                        End Try

                        Dim ovlnum As Integer
                        ovlnum = myClient.OvlNum
                        ' When the handler gives up, every overlay slot on this layer that still
                        ' holds the key shows LeerKachel and keeps the key as its Tag.
                        For tx = 0 To TileMax.X
                            For ty = 0 To TileMax.Y
                                If Not Ovl(ovlnum, tx, ty) Is Nothing Then
                                    If Not Ovl(ovlnum, tx, ty).Tag Is Nothing Then
                                        If Ovl(ovlnum, tx, ty).Tag.ToString = myClient.Tile Then
                                            Ovl(ovlnum, tx, ty) = My.Resources.LeerKachel
                                            Ovl(ovlnum, tx, ty).Tag = myClient.Tile
                                            PbRefresh()
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If
            Else
                Try
                    SyncLock DnldInProgress
                        DnldInProgress.Remove(myClient.Filename)
                    End SyncLock
                Catch ex As Exception
                End Try
                Try


                    Dim ovlnum As Integer
                    ovlnum = myClient.OvlNum
                    For tx = 0 To TileMax.X
                        For ty = 0 To TileMax.Y
                            If Not Ovl(ovlnum, tx, ty) Is Nothing Then
                                If Not Ovl(ovlnum, tx, ty).Tag Is Nothing Then
                                    If Ovl(ovlnum, tx, ty).Tag.ToString = myClient.Tile Then
                                        ' Unlike the base-tile handler, this one has no minimum
                                        ' reply size. Any reply is written to disk, and a reply
                                        ' that is not an image fails when it is decoded from the
                                        ' file.
                                        Try
                                            Dim patFil As New Bitmap(256, 256)
                                            Dim data() As Byte
                                            data = e.Result
                                            Dim fs As FileStream
                                            ' FileMode.Create replaces any earlier cache file with
                                            ' the new bytes before the bitmap is read back from
                                            ' it.
                                            fs = New FileStream(myClient.Filename, FileMode.Create)
                                            fs.Write(data, 0, data.Length)
                                            fs.Close()

                                            Dim sr As Stream
                                            sr = File.OpenRead(myClient.Filename)
                                            Ovl(ovlnum, tx, ty) = Bitmap.FromStream(sr)
                                            Ovl(ovlnum, tx, ty).Tag = myClient.Tile
                                            sr.Close()
                                            PbRefresh()
                                        Catch ex2 As Exception
                                            ' A failed write or decode retries with the same
                                            ' overlay handler and adds the entry back to
                                            ' DnldInProgress.
                                            If myClient.RetryCnt < 5 Then
                                                Dim MyWeb As New CGWebClient
                                                MyWeb.PicX = myClient.PicX
                                                MyWeb.PicY = myClient.PicY
                                                MyWeb.Tile = myClient.Tile
                                                MyWeb.Filename = myClient.Filename
                                                MyWeb.ULRorg = myClient.ULRorg
                                                MyWeb.OvlNum = myClient.OvlNum
                                                MyWeb.RetryCnt = myClient.RetryCnt + 1
                                                AddHandler MyWeb.DownloadDataCompleted, AddressOf wbDFCompletedNewOVL2
                                                MyWeb.Timeout = myClient.Timeout + 1000
                                                MyWeb.Proxy = HTTPProxy
                                                If Not DnldInProgress.Contains(myClient.Filename) Then
                                                    SyncLock DnldInProgress
                                                        DnldInProgress.Add(myClient.Filename, myClient.Filename)
                                                    End SyncLock
                                                End If
                                                MyWeb.DownloadDataAsync(New System.Uri(myClient.ULRorg))
                                            End If
                                        End Try
                                    End If
                                End If
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try
            End If
        End If
        myClient.Dispose()
    End Sub

    ''' <summary>
    ''' Runs when a configuration file downloaded to Filename &amp; ".tmp" finishes. On cancellation
    ''' or error it does nothing but dispose the client. No retry is started and nothing is added to
    ''' or removed from DnldInProgress.
    ''' </summary>
    Private Sub wbDFCompletedConfig(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim myClient As CGWebClient
        myClient = CType(sender, CGWebClient)
        If e.Cancelled Then
        Else
            If Not e.Error Is Nothing Then
                If e.Error.Message.Contains("(404)") Then
                End If
            Else
                Try
                    ' A temporary file of 10 bytes or less is taken as a bad download and deleted,
                    ' and the current file is kept. If the temporary file is missing, reading its
                    ' length throws, and the outer Catch tries to delete it.
                    If My.Computer.FileSystem.GetFileInfo(myClient.Filename & ".tmp").Length > 10 Then
                        Try
                            ' The current file is deleted first, because a rename onto an existing
                            ' file name fails.
                            File.Delete(myClient.Filename)
                        Catch ex3 As Exception
                        End Try
                        Try
                            My.Computer.FileSystem.RenameFile((myClient.Filename & ".tmp"), myClient.Filename)
                            ' A file whose name ends in ".upd" is handed to CheckUpdateTxt right
                            ' after it replaces the current copy.
                            If myClient.Filename.EndsWith(".upd") Then
                                CheckUpdateTxt()
                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        File.Delete(myClient.Filename & ".tmp")
                    End If
                Catch ex4 As Exception
                    Try
                        File.Delete(myClient.Filename & ".tmp")
                    Catch ex5 As Exception
                    End Try
                End Try
            End If
        End If
        myClient.Dispose()
    End Sub

    ''' <summary>
    ''' Asks the geonames astergdem service for the elevation at one point. SEType travels in the
    ''' client's Tile field, and wbCompletedElev uses it to decide which result the reply fills in.
    ''' Every failure, including any thrown by the request setup, is ignored.
    ''' </summary>
    Private Sub GetElevAsync(ByVal lat As Double, ByVal lon As Double, ByVal SEType As String)
        ' Points with latitude above 80 or below -60, or longitude outside ±180, are dropped
        ' without making a request.
        If (lat > 80) Or (lat < -60) Or (lon > 180) Or (lon < -180) Then Exit Sub
        ' The request is skipped when downloads are turned off or the name-resolution counter has
        ' marked the connection as offline.
        If InternetIsOffline Or NeverDownloadTiles Then Exit Sub
        Dim ulr As String
        ' Coordinates are formatted with the en-US culture, so the decimal mark is always a dot;
        ' for example, 47.5 becomes "47.500000". Six decimals are kept.
        ulr = "http://api.geonames.org/astergdemXML?lat=" & lat.ToString("0.000000", New System.Globalization.CultureInfo("en-US")) & "&lng=" & lon.ToString("0.000000", New System.Globalization.CultureInfo("en-US")) & "&username=YOUR_GEONAMES_USERNAME"
        Dim MyWeb As CGWebClient
        Try
            MyWeb = New CGWebClient
            MyWeb.Tile = SEType
            ' The reply is handled in memory, so the client needs no cache file name.
            MyWeb.Filename = ""
            MyWeb.ULRorg = ulr
            MyWeb.OvlNum = 0
            MyWeb.RetryCnt = 0
            AddHandler MyWeb.DownloadDataCompleted, AddressOf wbCompletedElev
            ' Elevation requests get a fixed 2000 ms timeout, and the handler starts no retry.
            MyWeb.Timeout = 2000
            MyWeb.Proxy = HTTPProxy
            MyWeb.DownloadDataAsync(New System.Uri(ulr))
        Catch ex As Exception
        End Try
        ' Messages are pumped so the form stays responsive after the request starts.
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Reads the elevation from the service reply and stores it as the start or end value named by
    ''' the client's Tile field.
    ''' </summary>
    Private Sub wbCompletedElev(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs)
        Dim myClient As CGWebClient
        myClient = CType(sender, CGWebClient)
        If e.Cancelled Then
        Else
            If Not e.Error Is Nothing Then
                If e.Error.Message.Contains("(404)") Then
                End If
            Else
                Try
                    Dim s As String
                    ' The reply is decoded as ASCII and searched as plain text; it is not parsed
                    ' as XML.
                    s = System.Text.Encoding.ASCII.GetString(e.Result)
                    If s.Contains("<astergdem>") And myClient.Tile = "START" Then
                        ' Val reads the leading number from the text between the tags and returns
                        ' 0 if that text does not start with a number.
                        MessenElevStart = Val(Xtract(s, "<astergdem>", "</astergdem>"))
                    End If

                    ' Only the end value triggers a redraw. Tile values other than START and ENDE
                    ' are ignored.
                    If s.Contains("<astergdem>") And myClient.Tile = "ENDE" Then
                        MessenElevEnde = Val(Xtract(s, "<astergdem>", "</astergdem>"))
                        PbRefresh()
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        myClient.Dispose()
    End Sub

    ''' <summary>
    ''' Turns a tile row plus a pixel row inside that 256-pixel tile into latitude in degrees at the
    ''' given zoom. It works in Single precision; Mercator2LatD below does the same in Double.
    ''' </summary>
    Public Function Mercator2Lat(ByVal TileY As Integer, ByVal y As Integer, ByVal zzoom As Integer) As Single
        Dim latitude As Single
        Dim MaxY As Integer
        Dim yf, Lat2 As Single
        Dim wert As Single
        ' The value of 2 ^ zoom is the number of tile rows at this zoom.
        MaxY = 2 ^ zzoom
        ' VB's / operator divides as floating point, so y / 256 is a fraction of a tile and not a
        ' whole number.
        yf = (TileY + y / 256)
        ' Maps the row to a Mercator value that runs from π at the top edge to -π at the bottom
        ' edge.
        latitude = Math.PI * (1 - 2 * yf / MaxY)
        ' These steps compute tanh, then sinh, then atan, which together invert the Mercator
        ' projection. At zoom 1 with TileY 0 and y 0, the value is π and the result is about
        ' 85.05; with TileY 1 it is 0 and the result is 0.
        wert = Math.Exp(2 * latitude)
        wert = (wert - 1) / (wert + 1)
        wert = wert / Math.Sqrt(1 - wert * wert)
        Lat2 = Math.Atan(wert) * 180 / Math.PI
        Return Lat2
    End Function
    ''' <summary>
    ''' Does the same as Mercator2Lat in Double precision, for callers that need more than about
    ''' seven significant digits.
    ''' </summary>
    Public Function Mercator2LatD(ByVal TileY As Integer, ByVal y As Integer, ByVal zzoom As Integer) As Double
        Dim latitude As Double
        Dim MaxY As Integer
        Dim yf, Lat2 As Double
        Dim wert As Double
        MaxY = 2 ^ zzoom
        yf = (TileY + y / 256)
        latitude = Math.PI * (1 - 2 * yf / MaxY)
        wert = Math.Exp(2 * latitude)
        wert = (wert - 1) / (wert + 1)
        wert = wert / Math.Sqrt(1 - wert * wert)
        Lat2 = Math.Atan(wert) * 180 / Math.PI
        Return Lat2
    End Function


    'Korrekte Lat
    Private Function getMercatorLatitude(ByVal lati As Double, ByVal Z As Integer) As Double

        ' Does the inverse of Mercator2LatD: it returns the fractional tile row for a latitude at
        ' zoom Z. At latitude 0 the result is 2^Z / 2, which is 1.0 at zoom 1. The whole part is
        ' the tile row, and the fraction times 256 is the pixel row.
        Dim PI As Double = Math.PI
        Dim lat As Double
        Dim pow2 As Double
        Dim lRet As Double

        lat = lati
        ' Latitudes more than 90 degrees out are shifted by 180 once; for example, 100 becomes
        ' -80.
        If (lat > 90.0) Then
            lat = lat - 180.0
        End If
        If (lat < -90.0) Then
            lat = lat + 180.0
        End If

        pow2 = Math.Pow(2.0, Z)
        ' convert to radians
        Dim latrad As Double = PI * lat / 180.0
        Dim sinpart As Double = Math.Sin(latrad)

        ' This is 0.5·ln((1+sin)/(1−sin)), the Mercator y of the latitude. At exactly ±90 the
        ' logarithm becomes infinite, so the result is not a finite row.
        Dim latpart As Double = 0.5 * Math.Log((1.0 + sinpart) / (1.0 - sinpart))
        ' Maps Mercator y from the range π to −π onto the range 0 to 2^Z, with row 0 at the top
        ' edge.
        lRet = ((1.0 - (latpart / PI)) / 2.0) * pow2

        Return lRet
    End Function

    ''' <summary>
    ''' Builds the quadkey of a tile by reading one bit of each coordinate per level, starting at
    ''' the top level. For tx 3, ty 5 and zl 3 it gives "213". A zoom level of 0 or below returns an
    ''' empty string.
    ''' </summary>
    Private Function TileToQuadKey(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer) As String
        Dim qk As String = ""
        Dim digit As Integer
        For i As Integer = zl To 1 Step -1
            ' The mask selects the bit for level i. The x bit adds 1 to the digit and the y bit
            ' adds 2, so each digit is between 0 and 3.
            Dim mask As Integer = 1 << (i - 1)
            digit = 0
            If (tx And mask) <> 0 Then
                digit += 1
            End If
            If (ty And mask) <> 0 Then
                digit += 2
            End If
            qk = qk & digit.ToString
        Next
        Return qk
    End Function


    ''' <summary>
    ''' Builds the same quadkey as TileToQuadKey, then writes each digit as a letter.
    ''' </summary>
    Private Function TileToQuadKeyGoogle(ByVal tx As Integer, ByVal ty As Integer, ByVal zl As Integer) As String
        Dim qk As String = ""
        Dim digit As Integer
        For i As Integer = zl To 1 Step -1
            Dim mask As Integer = 1 << (i - 1)
            digit = 0
            If (tx And mask) <> 0 Then
                digit += 1
            End If
            If (ty And mask) <> 0 Then
                digit += 2
            End If
            qk = qk & digit.ToString
        Next
        Dim qk2 As String
        ' The digits map as 0 to q, 1 to r, 2 to t and 3 to s, so "213" becomes "trs". The letters
        ' added contain no digits, so the later replacements never change them.
        qk2 = qk.Replace("0", "q").Replace("1", "r").Replace("2", "t").Replace("3", "s")
        Return qk2
    End Function

    ''' <summary>
    ''' Does the digit-to-letter mapping alone, for a quadkey already built as digits.
    ''' </summary>
    Private Function TileQuadBingToGoogle(ByVal qb As String) As String
        Dim qk2 As String
        qk2 = qb.Replace("0", "q").Replace("1", "r").Replace("2", "t").Replace("3", "s")
        Return qk2
    End Function

    ''' <summary>
    ''' Gives the tile's bounds in degrees as "west,south,east,north". At zoom 0 the single tile
    ''' gives "-180.00000000,-85.05112878,180.00000000,85.05112878".
    ''' </summary>
    Public Function XYZoomToBBox(ByVal x As Integer, ByVal y As Integer, ByVal zoom As Integer) As String
        Dim TileSizeX As Integer = 256
        Dim TileSizeY As Integer = 256
        Dim nLong1, nLat1, nLong2, nLat2 As Double
        ' The tile size cancels out, so the west edge is x·360/2^zoom − 180; the east edge uses x
        ' + 1.
        nLong1 = (x * TileSizeX) * 360.0 / (TileSizeX * ((2 ^ zoom))) - 180
        ' This is asin(tanh(u)) with u = π(1 − 2y/2^zoom), the same inverse Mercator as
        ' Mercator2LatD. nLat1 is the tile's north edge and nLat2, from y + 1, is its south edge.
        nLat1 = System.Math.Asin((System.Math.Exp((0.5 - ((CType((y * TileSizeY),  _
                                Double) / CType(TileSizeY, Double)) / (2 ^ zoom))) * 4 * System.Math.PI) - 1) /  _
            (System.Math.Exp((0.5 - ((y * TileSizeY) / CType(256, Double) / (2 ^ zoom))) * 4 * System.Math.PI) +  _
                1)) * 180 / System.Math.PI
        nLong2 = ((x + 1) * TileSizeX) * 360.0 / (TileSizeX * ((2 ^ zoom))) - 180
        nLat2 = System.Math.Asin((System.Math.Exp((0.5 - ((CType(((y + 1) * TileSizeY),  _
                                Double) / CType(TileSizeY, Double)) / (2 ^ zoom))) * 4 * System.Math.PI) - 1) /  _
            (System.Math.Exp((0.5 - (((y + 1) * TileSizeY) / CType(256, Double) / (2 ^ zoom))) * 4 * System.Math.PI) +  _
                1)) * 180 / System.Math.PI
        Dim sret As String
        Dim slA(3) As String
        ' Numbers are formatted with the current culture, and any comma is then replaced by a dot.
        ' This keeps decimal commas out of the comma-joined list.
        slA(0) = nLong1.ToString("0.00000000").Replace(",", ".")
        slA(1) = nLat2.ToString("0.00000000").Replace(",", ".")
        slA(2) = nLong2.ToString("0.00000000").Replace(",", ".")
        slA(3) = nLat1.ToString("0.00000000").Replace(",", ".")
        sret = String.Join(",", slA)
        Return sret
    End Function

    ''' <summary>
    ''' Uses the same edges as XYZoomToBBox but orders them as "south,west,north,east", with
    ''' latitude first in each corner.
    ''' </summary>
    Public Function XYZoomToBBoxSWNE(ByVal x As Integer, ByVal y As Integer, ByVal zoom As Integer) As String
        Dim TileSizeX As Integer = 256
        Dim TileSizeY As Integer = 256
        Dim nLong1, nLat1, nLong2, nLat2 As Double
        nLong1 = (x * TileSizeX) * 360.0 / (TileSizeX * ((2 ^ zoom))) - 180
        nLat1 = System.Math.Asin((System.Math.Exp((0.5 - ((CType((y * TileSizeY),  _
                                Double) / CType(TileSizeY, Double)) / (2 ^ zoom))) * 4 * System.Math.PI) - 1) /  _
            (System.Math.Exp((0.5 - ((y * TileSizeY) / CType(256, Double) / (2 ^ zoom))) * 4 * System.Math.PI) +  _
                1)) * 180 / System.Math.PI
        nLong2 = ((x + 1) * TileSizeX) * 360.0 / (TileSizeX * ((2 ^ zoom))) - 180
        nLat2 = System.Math.Asin((System.Math.Exp((0.5 - ((CType(((y + 1) * TileSizeY),  _
                                Double) / CType(TileSizeY, Double)) / (2 ^ zoom))) * 4 * System.Math.PI) - 1) /  _
            (System.Math.Exp((0.5 - (((y + 1) * TileSizeY) / CType(256, Double) / (2 ^ zoom))) * 4 * System.Math.PI) +  _
                1)) * 180 / System.Math.PI
        Dim sret As String
        Dim slA(3) As String
        slA(0) = nLat2.ToString("0.00000000").Replace(",", ".")
        slA(1) = nLong1.ToString("0.00000000").Replace(",", ".")
        slA(2) = nLat1.ToString("0.00000000").Replace(",", ".")
        slA(3) = nLong2.ToString("0.00000000").Replace(",", ".")
        sret = String.Join(",", slA)
        Return sret
    End Function

    ''' <summary>
    ''' Gives the tile's bounds as "minX,minY,maxX,maxY" in spherical Mercator meters. At zoom 0
    ''' each value is about ±20037508.34.
    ''' </summary>
    Public Function XYZoomToBBoxMeter(ByVal x As Integer, ByVal y As Integer, ByVal zoom As Integer) As String
        Dim TileSizeX As Integer = 256
        Dim TileSizeY As Integer = 256
        Dim nLong1, nLat1, nLong2, nLat2 As Double
        ' Half the equator's length on a sphere of radius 6378137, which is π·6378137, about
        ' 20037508.34 m. This is the coordinate at longitude ±180.
        Dim OriginShift As Double = 2 * Math.PI * 6378137 / 2.0
        nLong1 = (x * TileSizeX) * 360.0 / (TileSizeX * ((2 ^ zoom))) - 180
        nLat1 = System.Math.Asin((System.Math.Exp((0.5 - ((CType((y * TileSizeY),  _
                                Double) / CType(TileSizeY, Double)) / (2 ^ zoom))) * 4 * System.Math.PI) - 1) /  _
            (System.Math.Exp((0.5 - ((y * TileSizeY) / CType(256, Double) / (2 ^ zoom))) * 4 * System.Math.PI) +  _
                1)) * 180 / System.Math.PI
        nLong2 = ((x + 1) * TileSizeX) * 360.0 / (TileSizeX * ((2 ^ zoom))) - 180
        nLat2 = System.Math.Asin((System.Math.Exp((0.5 - ((CType(((y + 1) * TileSizeY),  _
                                Double) / CType(TileSizeY, Double)) / (2 ^ zoom))) * 4 * System.Math.PI) - 1) /  _
            (System.Math.Exp((0.5 - (((y + 1) * TileSizeY) / CType(256, Double) / (2 ^ zoom))) * 4 * System.Math.PI) +  _
                1)) * 180 / System.Math.PI

        Dim m1, m2, m3, m4 As Double
        ' Longitude scales linearly into meters. Latitude first goes through ln(tan(45° + lat/2)),
        ' is turned into degrees, and is then scaled the same way, so the south edge gives the
        ' smaller Y.
        m1 = nLong1 * OriginShift / 180
        m2 = Math.Log(Math.Tan((90 + nLat2) * Math.PI / 360)) / (Math.PI / 180)
        m2 = m2 * OriginShift / 180
        m3 = nLong2 * OriginShift / 180
        m4 = Math.Log(Math.Tan((90 + nLat1) * Math.PI / 360)) / (Math.PI / 180)
        m4 = m4 * OriginShift / 180
        Dim sret As String
        Dim slA(3) As String
        ' The comma-to-dot replacement keeps the joined string readable in any culture.
        slA(0) = m1.ToString("0.00000000").Replace(",", ".")
        slA(1) = m2.ToString("0.00000000").Replace(",", ".")
        slA(2) = m3.ToString("0.00000000").Replace(",", ".")
        slA(3) = m4.ToString("0.00000000").Replace(",", ".")
        sret = String.Join(",", slA)
        Return sret
    End Function

End Class
