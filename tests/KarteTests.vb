Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection

''' <summary>The map window's jobs, driven through its buttons, menus and mouse events.</summary>
Public Class KarteTests
    Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>A private field or WithEvents member of the map window.</summary>
    Private Shared Function Feld(f As Form1, Name As String) As Object
        Dim fi As FieldInfo = GetType(Form1).GetField(Name, NP)
        If fi IsNot Nothing Then Return fi.GetValue(f)
        Return GetType(Form1).GetProperty(Name, NP).GetValue(f)
    End Function

    ''' <summary>Raises a control's event the way the window system does (OnMouseDown, ...).</summary>
    Private Shared Sub Ereignis(c As Control, Methode As String, a As EventArgs)
        GetType(Control).GetMethod(Methode, NP).Invoke(c, {a})
    End Sub

    Private Shared Function Maus(Taste As MouseButtons, x As Integer, y As Integer) As MouseEventArgs
        Return New MouseEventArgs(Taste, 1, x, y, 0)
    End Function

    ''' <summary>Starts a on the UI thread and answers the modal dialog it opens.</summary>
    Private Shared Sub MitDialog(f As Form1, a As Action, Antwort As Action(Of Form))
        f.BeginInvoke(a)
        Dim d As Form = Nothing
        Assert.True(Warte(Function()
                              d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x IsNot f AndAlso x.Modal AndAlso x.Visible)
                              Return d IsNot Nothing
                          End Function))
        Ui(Sub() Antwort(d))
    End Sub

    ''' <summary>Answers a file dialog with a file name.</summary>
    Private Shared Sub DateiDialog(f As Form1, a As Action, Datei As String)
        MitDialog(f, a, Sub(d)
                            Dim Alle As New List(Of Control) From {d}
                            For i As Integer = 0 To Int32.MaxValue
                                If i >= Alle.Count Then Exit For
                                Alle.AddRange(Alle(i).Controls.Cast(Of Control))
                            Next
                            Alle.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = Datei
                            CType(d.AcceptButton, Button).PerformClick()
                        End Sub)
    End Sub

    <Fact>
    Public Sub ZoomUeberKnoepfeRadUndMenue()
        Dim f As Form1 = Karte()
        Dim TileX = Function() CType(Feld(f, "Tile"), Point(,))(0, 0).X
        Ui(Sub() f.mniKC_Zoom15.PerformClick())
        Dim x15 As Integer = Ui(TileX)
        Ui(Sub() f.btnZoomP.PerformClick())
        Assert.Equal(16, Ui(Function() f.Zoom))
        Assert.Equal("16", Ui(Function() f.lblZoom.Text))
        ' The grid is loaded again at the new zoom: twice the tile numbers.
        Assert.InRange(Ui(TileX), 2 * x15 + 3, 2 * x15 + 9)
        Ui(Sub() f.btnZoomM.PerformClick())
        Assert.Equal(15, Ui(Function() f.Zoom))
        Assert.Equal(x15, Ui(TileX))
        Ui(Sub() GetType(Form).GetMethod("OnMouseWheel", NP).Invoke(f, {New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120)}))
        Assert.Equal(16, Ui(Function() f.Zoom))
        Ui(Sub() f.mniKC_Zoom15.PerformClick())
        Assert.Equal(15, Ui(Function() f.Zoom))
        Assert.InRange(Ui(TileX), x15 - 1, x15 + 1)
    End Sub

    <Fact>
    Public Sub KartenquelleNurKonfigurierte()
        Dim f As Form1 = Karte()
        Assert.True(Ui(Function() f.mniMapSource1.Available And f.mniMapSource1.Text = "Stadtplan"))
        Assert.False(Ui(Function() f.mniMapSource2.Available Or f.mniMapSource3.Available Or f.mniMapSource9.Available))
        ' The road-map button has no source 2 to switch to.
        Ui(Sub() f.btnMapTypeR.PerformClick())
        Assert.Equal(1, Ui(Function() CInt(Feld(f, "MapSourceNum"))))
        Try
            Ui(Sub() MapSource(3) = MapSourceClass.MapSourceFromText("Luftbild;tms;luftbild;http://127.0.0.1:8088/tiles/$z/$x/$y.png;png;5;16"))
            Ui(Sub() f.mniKC_Zoom18.PerformClick())
            Ui(Sub() f.mniMapSource3.PerformClick())
            Assert.Equal(3, Ui(Function() CInt(Feld(f, "MapSourceNum"))))
            Assert.Equal(16, Ui(Function() f.Zoom))
            Assert.True(Ui(Function() f.mniMapSource3.Checked And Not f.mniMapSource1.Checked))
            ' The new source's tiles are cached under its own directory.
            Assert.True(Warte(Function() Directory.Exists("Cache\luftbild\16") OrElse Directory.Exists("Cache/luftbild/16")))
        Finally
            Ui(Sub() f.mniMapSource1.PerformClick())
            Ui(Sub() MapSource(3) = Nothing)
            Ui(Sub() f.mniKC_Zoom15.PerformClick())
        End Try
        Assert.True(Ui(Function() CInt(Feld(f, "MapSourceNum")) = 1 And f.mniMapSource1.Checked))
    End Sub

    <Fact>
    Public Sub OverlayEinUndAus()
        Dim f As Form1 = Karte()
        Dim OvlId = Function() CType(Feld(f, "OvlId"), Integer())
        Dim Menue = Function() f.mniOverlay2.DropDownItems.Cast(Of ToolStripMenuItem)
        Dim Alt() As MapSourceClass = Ui(Function() OverlaySource)
        ' The overlay menus as Load builds them from the configured sources.
        Dim MenueBauen = Sub(Quellen() As MapSourceClass)
                             OverlaySource = Quellen
                             For Each m As ToolStripMenuItem In {f.mniOverlay1, f.mniOverlay2, f.mniOverlay3}
                                 m.DropDownItems.Clear()
                             Next
                             GetType(Form1).GetMethod("ErstelleOverlayMenu", NP).Invoke(f, Nothing)
                         End Sub
        Try
            Ui(Sub() MenueBauen({Nothing, MapSourceClass.MapSourceFromText("Hydranten;tms;hydranten;http://127.0.0.1:8088/tiles/$z/$x/$y.png;png;5;18")}))
            Ui(Sub() Menue().First(Function(m) m.Text = "Hydranten").PerformClick())
            Assert.Equal(1, Ui(Function() OvlId()(1)))
            Assert.True(Ui(Function() Menue().First(Function(m) m.Text = "Hydranten").Checked And Not Menue().First.Checked))
            ' Its tiles are loaded into layer 1 of the grid.
            Assert.True(Warte(Function() CStr(CType(Feld(f, "Ovl"), Bitmap(,,))(1, 4, 4).Tag).StartsWith("hydranten/")))
            Ui(Sub() Menue().First.PerformClick())
            Assert.Equal(0, Ui(Function() OvlId()(1)))
            Assert.True(Ui(Function() Menue().First.Checked))
        Finally
            Ui(Sub()
                   CType(Feld(f, "OvlId"), Integer())(1) = 0
                   MenueBauen(Alt)
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub FahrzeugStatusUndPositionUeberServer()
        Dim f As Form1 = Karte()
        Assert.True(Warte(Function() f.cl.IsConnected))
        Dim Empfangen As New Text.StringBuilder
        Dim Zweiter As New TCPClientAHK
        AddHandler Zweiter.ReceivedData, Sub(d)
                                             SyncLock Empfangen
                                                 Empfangen.Append(d)
                                             End SyncLock
                                         End Sub
        Zweiter.Connect("127.0.0.1", 12000)
        Dim Zeilen = Function()
                         SyncLock Empfangen
                             Return Empfangen.ToString.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(z) Decrypt(z, AAFServerKey)).ToList
                         End SyncLock
                     End Function
        Try
            ' Status 3 for the second vehicle from its right-click menu.
            Ui(Sub() Ereignis(f.lblFzg1, "OnMouseDown", Maus(MouseButtons.Right, 5, 5)))
            Ui(Sub() f.mniFzgStatus3.PerformClick())
            Assert.Equal(3, Ui(Function() Fzg(1).Status))
            Assert.Equal(Statusfarbe(3), Ui(Function() f.lblFzg1.BackColor))
            Assert.True(Warte(Function() Zeilen().Any(Function(z) z.StartsWith(":FZ:" & Delimiter & "67000002" & Delimiter & "3" & Delimiter))))

            ' A status from another client arrives through the server and colours the strip.
            Zweiter.SendData(Encrypt(":FZ:" & Delimiter & "67000003" & Delimiter & "7" & Delimiter & Now.ToString(New Globalization.CultureInfo("de-DE")) & Delimiter, AAFServerKey) & vbCrLf)
            Assert.True(Warte(Function() Fzg(2).Status = 7 AndAlso f.lblFzg2.BackColor = Statusfarbe(7)))

            ' A position from the server makes "Position löschen" available; it clears the position everywhere.
            Zweiter.SendData(Encrypt(":FP:" & Delimiter & "67000002" & Delimiter & "9.18500" & Delimiter & "50.20400" & Delimiter, AAFServerKey) & vbCrLf)
            Assert.True(Warte(Function() Fzg(1).Position.Y > 50))
            Ui(Sub() Ereignis(f.lblFzg1, "OnMouseDown", Maus(MouseButtons.Right, 5, 5)))
            Assert.True(Ui(Function() f.mniFzgPositionLoeschen.Available))
            Ui(Sub() f.mniFzgPositionLoeschen.PerformClick())
            Assert.Equal(0.0F, Ui(Function() Fzg(1).Position.Y))
            Assert.True(Warte(Function() Zeilen().Any(Function(z) z.StartsWith(":FP:" & Delimiter & "67000002" & Delimiter & "0.00000" & Delimiter & "0.00000" & Delimiter))))
        Finally
            Zweiter.Disconnect()
        End Try
    End Sub

    <Fact>
    Public Sub FahrzeugleisteBlaettern()
        Dim f As Form1 = Karte()
        Try
            Ui(Sub() Fzg(73) = New FahrzeugClass With {.FMS = "67009001", .Name = "MTW", .Funkrufname = "Florian Nachbarort 1/19-1"})
            Ui(Sub() f.mniFzgEinsatz1.PerformClick())
            Assert.Equal(72, Ui(Function() FzgOffset))
            Assert.Equal("273", Ui(Function() f.lblFzg1.Tag.ToString))
            Assert.Equal("Florian Nachbarort 1/19-1", Ui(Function() f.lblFzg1.Text))
            Assert.True(Ui(Function() f.mniFzgEinsatz1.Checked And Not f.mniFzgUebersicht1.Checked))
        Finally
            Ui(Sub() f.mniFzgUebersicht1.PerformClick())
            Ui(Sub() Fzg(73) = Nothing)
        End Try
        Assert.Equal(0, Ui(Function() FzgOffset))
        Assert.Equal("Florian Musterstadt 1/46-1", Ui(Function() f.lblFzg0.Text))
        Assert.True(Ui(Function() f.mniFzgUebersicht1.Checked And Not f.mniFzgEinsatz1.Checked))
    End Sub

    <Fact>
    Public Sub EinsatzauftragDrucken()
        Dim f As Form1 = Karte()
        Dim Alt As EinsatzClass = Ui(Function() EinsatzAkt)
        Try
            Ui(Sub() EinsatzAkt = New EinsatzClass With {.Aktiv = 1, .StichwortText = "B2 Zimmerbrand", .Ort = "Musterstadt", .Strasse = "Hauptstrasse", .Zeit = Now})
            ' Mono prints nothing without an installed printer, so the page is raised directly,
            ' onto an A4 bitmap at 100 dpi.
            Dim b As New Bitmap(827, 1169)
            b.SetResolution(100, 100)
            Ui(Sub()
                   Dim pd As PrintDocument = CType(Feld(f, "myPrintDocument"), PrintDocument)
                   Using g As Graphics = Graphics.FromImage(b)
                       g.Clear(Color.White)
                       Dim Seite As New Rectangle(0, 0, 827, 1169)
                       GetType(PrintDocument).GetMethod("OnPrintPage", NP).Invoke(pd, {New PrintPageEventArgs(g, Seite, Seite, Nothing)})
                   End Using
               End Sub)
            ' libgdiplus draws no text in millimetre page units, so the page is checked by its
            ' rules: the line under the incident head (59 mm) and the report frame (155-275 mm).
            Dim Linie = Function(mm As Double) Enumerable.Range(CInt(mm / 25.4 * 100) - 2, 5).Any(Function(y) b.GetPixel(400, y).GetBrightness < 0.3)
            Assert.True(Linie(59) And Linie(155) And Linie(275))
            Assert.False(Linie(100.5 + 20))
        Finally
            Ui(Sub() EinsatzAkt = Alt)
        End Try
    End Sub

    <Fact>
    Public Sub KarteAlsBildSpeichern()
        Dim f As Form1 = Karte()
        Dim Datei As String = Path.Combine(Path.GetTempPath, "Einsatzkarte_" & Guid.NewGuid.ToString("N") & ".png")
        Try
            DateiDialog(f, Sub() f.mniKC_KarteSpeichern.PerformClick(), Datei)
            Assert.True(Warte(Function() File.Exists(Datei)))
            Assert.Equal(Datei, Ui(Function() MapLastSaveFile))
            Using b As New Bitmap(Datei)
                Assert.True(b.Width > 256 And b.Height > 256)
            End Using
        Finally
            File.Delete(Datei)
        End Try
    End Sub

    <Fact>
    Public Sub TaktischesZeichenSetzenVerschiebenUndLagekarte()
        Dim f As Form1 = Karte()
        Dim Datei As String = Path.Combine(Path.GetTempPath, "Lagekarte_" & Guid.NewGuid.ToString("N") & ".elk")
        Try
            ' Drop a symbol chosen in FrmZeichen in the middle of the map.
            Dim Mitte As Point = Ui(Function() f.Panel1.PointToScreen(New Point(f.Panel1.Width \ 2, f.Panel1.Height \ 2)))
            Ui(Sub()
                   edTempImage = New Bitmap(32, 32) : edTempImageFile = IconDir & "Test.png" : edTempObj = ""
                   DragDropID = 110
                   Ereignis(f.PictureBox1, "OnDragDrop", New DragEventArgs(Nothing, 0, Mitte.X, Mitte.Y, DragDropEffects.Copy, DragDropEffects.Copy))
               End Sub)
            Assert.Equal(1, Ui(Function() edToDrawColl.Count))
            Dim o As edObjektClass = Ui(Function() CType(edToDrawColl(1), edObjektClass))
            Dim pb As PictureBox = Ui(Function() CType(f.eObjColl(o.ID), PictureBox))
            Dim N0 As Double = o.CoordN, E0 As Double = o.CoordE
            ' Right-drag it 40 px right and 20 px down.
            Ui(Sub()
                   Ereignis(pb, "OnMouseDown", Maus(MouseButtons.Right, 5, 5))
                   Ereignis(pb, "OnMouseMove", Maus(MouseButtons.Right, 45, 25))
                   Ereignis(pb, "OnMouseUp", Maus(MouseButtons.Right, 45, 25))
               End Sub)
            Assert.True(o.CoordE > E0 And o.CoordN < N0)
            Dim N1 As Double = o.CoordN, E1 As Double = o.CoordE

            ' Save the situation map, clear it, load it back.
            DateiDialog(f, Sub() f.mniKC_ZeichenSpeichern.PerformClick(), Datei)
            Assert.True(Warte(Function() File.Exists(Datei)))
            Ui(Sub() f.mniKC_ZeichenLoeschenAlle.PerformClick())
            Assert.Equal(0, Ui(Function() edToDrawColl.Count))
            DateiDialog(f, Sub() f.mniKC_ZeichenLaden.PerformClick(), Datei)
            Assert.True(Warte(Function() edToDrawColl.Count = 1))
            Dim g As edObjektClass = Ui(Function() CType(edToDrawColl(o.ID), edObjektClass))
            Assert.Equal(N1, g.CoordN, 6)
            Assert.Equal(E1, g.CoordE, 6)
        Finally
            Ui(Sub() f.mniKC_ZeichenLoeschenAlle.PerformClick())
            File.Delete(Datei)
        End Try
    End Sub

    <Fact>
    Public Sub KartenobjektSetzenVerschiebenUndObjekteDatei()
        Dim f As Form1 = Karte()
        Try
            Ui(Sub() f.AdminModus = 1)
            Dim Mitte As Point = Ui(Function() f.Panel1.PointToScreen(New Point(f.Panel1.Width \ 2, f.Panel1.Height \ 2)))
            ' Drop an object of layer 2; the object dialog takes its texts.
            MitDialog(f, Sub()
                             DragDropID = 2
                             Ereignis(f.PictureBox1, "OnDragDrop", New DragEventArgs(Nothing, 0, Mitte.X, Mitte.Y, DragDropEffects.Copy, DragDropEffects.Copy))
                         End Sub,
                      Sub(d)
                          Global.MITARO.My.MyProject.Forms.FrmObjektInfo.txtTextKurz.Text = "Hydrant H1"
                          Global.MITARO.My.MyProject.Forms.FrmObjektInfo.txtTextLang.Text = "Unterflur; DN 100"
                          Global.MITARO.My.MyProject.Forms.FrmObjektInfo.btnOK.PerformClick()
                      End Sub)
            Assert.True(Warte(Function() f.LColl.Count = 1 AndAlso File.Exists("Objekte.txt")))
            Dim o As ObjektClass = Ui(Function() CType(f.LColl(1), ObjektClass))
            Assert.Equal(2, o.Layer)
            ' Drag it 30 px right (left button, admin mode): the new place is saved.
            Dim E0 As Double = o.CoordE
            Ui(Sub()
                   Dim pb As PictureBox = CType(CType(Feld(f, "ObjColl"), Collection)(1), PictureBox)
                   Ereignis(pb, "OnMouseDown", Maus(MouseButtons.Left, 5, 5))
                   Ereignis(pb, "OnMouseMove", Maus(MouseButtons.Left, 35, 5))
                   Ereignis(pb, "OnMouseUp", Maus(MouseButtons.Left, 35, 5))
               End Sub)
            Assert.True(o.CoordE > E0)
            ' Read back from the file.
            Ui(Sub() f.LoadObjekte())
            Dim g As ObjektClass = Ui(Function() CType(f.LColl(1), ObjektClass))
            Assert.NotSame(o, g)
            Assert.Equal("Hydrant H1", g.TextKurz)
            Assert.Equal("Unterflur: DN 100", g.TextLang)
            Assert.Equal(o.CoordE, g.CoordE, 6)
            Assert.Equal(o.CoordN, g.CoordN, 6)
        Finally
            File.Delete("Objekte.txt")
            Ui(Sub()
                   f.AdminModus = 0
                   f.LoadObjekte()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub GpxTrackWirdGezeichnet()
        Dim f As Form1 = Karte()
        Dim Datei As String = Path.Combine(Path.GetTempPath, "track.gpx")
        Dim c As PointF = Ui(Function() f.GetCenterLatLon())
        Dim ci As New Globalization.CultureInfo("en-US")
        Dim Punkte As String = ""
        For i As Integer = -3 To 3
            Punkte &= "<trkpt lat=""" & (c.Y + i * 0.0005).ToString(ci) & """ lon=""" & (c.X + i * 0.0005).ToString(ci) & """></trkpt>" & vbCrLf
        Next
        File.WriteAllText(Datei, "<gpx><trk><trkseg>" & vbCrLf & Punkte & "</trkseg></trk></gpx>")
        Try
            Assert.Equal(7, Ui(Function() f.LoadTrackListGPX(Datei, 0)))
            Ui(Sub() f.MapPaint())
            ' The track colour of slot 0 lies on the map where the middle point is.
            Dim p As Point = Ui(Function() f.GetXYfromLatLong(c.Y, c.X))
            Dim farbe As Color = Ui(Function() CType(f.PictureBox1.Image, Bitmap).GetPixel(p.X, p.Y))
            Assert.Equal(Color.FromArgb(250, 40, 1).ToArgb, farbe.ToArgb)
        Finally
            Ui(Sub() CType(Feld(f, "TrackList"), List(Of PosClass)())(0) = Nothing)
            File.Delete(Datei)
        End Try
    End Sub
End Class
