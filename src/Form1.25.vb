Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>Creates the map state before the designer's first events use it.</summary>
    Public Sub New()
        MapColl = New Collection : IconColl = New Collection : LColl = New Collection
        DnldInProgress = New Collection : ObjColl = New Collection : eObjColl = New Collection
        eLColl = New Collection : ToDrawColl = New Collection : LabelColl = New Collection
        MessenLineColl = New Collection
        zObj = New ZeichnenClass
        GPSInfo = New GPSClass : GPSInfoLast = New GPSClass
        Dim farben() As Color = {Color.Blue, Color.Red, Color.Green, Color.Orange, Color.Magenta, Color.Cyan}
        For i As Integer = 0 To 5
            TrackPen(i) = New Pen(farben(i), 3)
        Next
        ReDim IconZoomScale(21)
        For i As Integer = 0 To 21
            IconZoomScale(i) = If(i < 14, 60, 100)
        Next
        IconGlobalScale = 100
        ReDim ShowLabelEbene(6)
        TileMax = New Point(8, 8)
        ReDim Tile(TileMax.X, TileMax.Y), Pic(TileMax.X, TileMax.Y), Ovl(2, TileMax.X, TileMax.Y)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Start of the map window: configuration, data files, map grid, devices and timers, in the
    ''' order the set-up routines read and write each other's state.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        StartTime = Now
        KonfigurationLaden()
        ' The configured servers are the start values that the login window restores.
        StartServer1Adr = Server1Adr : StartServer1Port = Server1Port : StartServer2Adr = Server2Adr : StartServer2Port = Server2Port
        StartServerKey = AAFServerKey
        EDStartServer1Adr = EDServer1Adr : EDStartServer1Port = EDServer1Port : EDStartServer2Adr = EDServer2Adr : EDStartServer2Port = EDServer2Port
        EDStartUserName = EDUserName : EDStartPasswort = EDPasswort : EDStartServerKey = edServerKey
        ' Servers saved in the login window ("use settings") win over the configuration file.
        If My.Settings.SrvUseSettings Then
            Server1Adr = My.Settings.Server1Adr : Server1Port = My.Settings.Server1Port
            Server2Adr = My.Settings.Server2Adr : Server2Port = My.Settings.Server2Port
            AAFServerKey = My.Settings.AAFServerKey
        End If
        If My.Settings.edSrvUseSettings Then
            EDServer1Adr = My.Settings.edServer1Adr : EDServer1Port = My.Settings.edServer1Port
            EDServer2Adr = My.Settings.edServer2Adr : EDServer2Port = My.Settings.edServer2Port
            EDUserName = My.Settings.edUsername : EDPasswort = My.Settings.edPasswort : edServerKey = My.Settings.edServerKey
        End If

        PictureBox1.Size = New Size((TileMax.X + 1) * 256, (TileMax.Y + 1) * 256)
        ImageDir = My.Computer.FileSystem.CurrentDirectory & "\Cache\"
        CheckImageDirs()
        SettingsLoad()
        LoadFahrzeuge("Fahrzeuge.txt")
        LoadFMS("FMS.txt")
        ' The vehicle file names the overview pages (lines S1..S5).
        Dim seiten() As ToolStripMenuItem = {mniFzgUebersicht1, mniFzgUebersicht2, mniFzgUebersicht3, mniFzgUebersicht4, mniFzgUebersicht5}
        Dim namen() As String = {NameFzgUebersicht1, NameFzgUebersicht2, NameFzgUebersicht3, NameFzgUebersicht4, NameFzgUebersicht5}
        For i As Integer = 0 To 4
            If namen(i) <> "" Then seiten(i).Text = namen(i)
        Next
        LoadObjektInfo("ObjektInfo.txt")
        OrteLaden("Orte.txt")
        ' Map-object images by IconID: Icons\Obj<n>.png where present, else the pin.
        For i As Integer = 0 To UBound(ImageObj)
            ImageObj(i) = If(File.Exists(IconDir & "Obj" & i & ".png"), Image.FromFile(IconDir & "Obj" & i & ".png"), My.Resources.Pin_rot)
        Next
        LoadObjekte()
        FzgTagUpdate()
        ErstelleOverlayMenu()
        StartEinstellungenSetzen()
        CenterMapLatLon(CenterPos.Y, CenterPos.X)
        UpdateScale()
        SetzeKontextMenuKarte()

        If GPSComPort.ToLower = "win" Then
            GeoLocation = New WinLocationClass(Me)
        Else
            ConnectGPS()
        End If
        If GPSUDPPort > 0 Then GPSUDPstart(GPSUDPPort)
        If ATComPortUse = "" Then ATComPortUse = GetATComPort()
        ConnectAT()

        TimerCheckConnect.Interval = 3000
        Timer1.Enabled = True : TimerUpdate.Enabled = True : TimerCheckConnect.Enabled = True
        TimerKeepalive1.Enabled = True : TimerKeepalive2.Enabled = True
        Me.KeyPreview = True
        Me.Text = AppName & "-Einsatzmanagement v" & My.Application.Info.Version.ToString(3) & If(DemoMode > 0, " DEMO", "")
        ' The station is still the sample one: ask for its name, address and position.
        If AdrWache.ToLower.Contains("musterstadt") Then FrmConfig.Show()
    End Sub

    ''' <summary>
    ''' Places and streets for the pickers: "Ort;Strasse;Breite;Länge[;Info]" per line, an empty
    ''' street makes a place entry. Both arrays end with an empty slot.
    ''' </summary>
    Private Sub OrteLaden(Dateiname As String)
        If Not File.Exists(Dateiname) Then Exit Sub
        Dim ci As New Globalization.CultureInfo("en-US")
        Dim o As New List(Of OrtClass), s As New List(Of OrtStrClass)
        For Each zeile As String In File.ReadAllLines(Dateiname, System.Text.Encoding.Default)
            Dim t() As String = zeile.Split(";"c)
            If zeile.StartsWith("#") Or t.Length < 4 Then Continue For
            If t(1).Trim = "" Then
                o.Add(New OrtClass With {.Ort = t(0).Trim, .OrtLC = t(0).Trim.ToLower, .CoordN = Double.Parse(t(2), ci), .CoordE = Double.Parse(t(3), ci)})
            Else
                s.Add(New OrtStrClass With {.Ort = t(0).Trim, .Strasse = t(1).Trim, .CoordN = Double.Parse(t(2), ci), .CoordE = Double.Parse(t(3), ci), .Info = If(t.Length > 4, t(4), "")})
            End If
        Next
        o.Sort() : s.Sort()
        o.Add(Nothing) : s.Add(Nothing)
        Orte = o.ToArray : OrteStr = s.ToArray
    End Sub

    ''' <summary>Escape stops a tile download and ends measuring or drawing; + and - zoom; Ctrl+G loads GPX tracks.</summary>
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                CancelTileDownload = True
                MessenInProgress = False : MessenPreStart = False
                zObj.ZeichnenAktiv = False
                PictureBox1.Cursor = Cursors.Default
                PbRefresh()
            Case Keys.Add, Keys.Oemplus
                If btnZoomP.Enabled Then ZoomIn()
            Case Keys.Subtract, Keys.OemMinus
                If btnZoomM.Enabled Then ZoomOut()
            Case Keys.G
                ' Ctrl+G loads the GPX tracks of the GPS folder.
                If e.Control Then LoadGPXdir()
        End Select
    End Sub

    ''' <summary>Releasing Ctrl, the measuring modifier, gives the map its normal cursor back.</summary>
    Private Sub Form1_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.ControlKey And Not MessenInProgress Then PictureBox1.Cursor = Cursors.Default
    End Sub

    ''' <summary>The point the map last centred on while following.</summary>
    Private FolgePos As PointF

    ''' <summary>Follows the own vehicle or the incident target, and redraws when objects changed.</summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 1000
        Dim ziel As PointF = PointF.Empty
        If CenterFzg Then
            Dim f As FahrzeugClass = Fzg.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.FMS = EigeneKennung AndAlso x.Position.X <> 0)
            If f IsNot Nothing Then
                ziel = f.Position
            ElseIf GPSInfo.Fix > 1 Then
                ziel = New PointF(CSng(GPSInfo.Lon), CSng(GPSInfo.Lat))
            End If
        ElseIf CenterZiel And EinsatzAkt.Aktiv = 1 And EinsatzAkt.ZielN <> 0 And EinsatzAkt.ZielE <> 0 Then
            ziel = New PointF(EinsatzAkt.ZielE, EinsatzAkt.ZielN)
        End If
        ' The map (tiles and objects) is set up again only when the followed point moved.
        If Not ziel.IsEmpty And ziel <> FolgePos Then
            FolgePos = ziel
            CenterMapLatLon(ziel.Y, ziel.X, False)
        End If
        If RefreshRequired Then
            RefreshRequired = False
            ShowObjekte()
            PbRefresh()
        End If
    End Sub
End Class
