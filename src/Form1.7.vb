' Receives NMEA text over UDP, saves and restores window and map state through My.Settings, and
' reads semicolon-separated text files into the Fzg array and the FMScoll collection. It also
' converts a grid-coordinate address list into an OSM XML file. GPSUDPReceive re-arms itself with
' BeginReceive after every datagram, so reception continues until an exception ends the chain.
' SettingsSave and SettingsLoad mirror each other key by key. LoadFMS ends by copying ISSI and
' icon fields from FMScoll into every Fzg slot with a matching FMS, including slots that an
' earlier LoadFahrzeuge call filled.
Imports System.Data.Odbc
Imports System.Device.Location
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Xml

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' ###########################################################################
    ' UDP GPS (gemeinsame Funktion)
    ' ###########################################################################

    Private Sub GPSUDPReceive(ByVal ar As IAsyncResult)
        ' Any exception, including one from EndReceive, is swallowed and also skips the
        ' BeginReceive below, which ends the receive loop.
        Try
            ' The async state must be a UdpState, because the cast fails otherwise; EndReceive
            ' replaces source with the sender's endpoint by reference.
            Dim source As IPEndPoint = CType(ar.AsyncState, UdpState).e
            Dim receiveBytes As Byte() = UDPGPScl.EndReceive(ar, source)
            ' Bytes are decoded with the system default code page.
            Dim receiveString As String = Encoding.Default.GetString(receiveBytes)

            ' A datagram counts only if it is longer than 8 characters and begins with "$GP"; any
            ' other datagram is dropped, but reception is still re-armed below.
            If receiveString.Length > 8 AndAlso receiveString.StartsWith("$GP") Then
                GPSComError = False
                GPSInfo.LastGoodData = Now
                GPSInfo.LastNMEAData = Now
                GPSInfo.AccuracyMeters = -1
                ' For a datagram with several lines, each line is assigned to GPSInfo.NMEA in
                ' turn, and then the whole datagram is assigned.
                If receiveString.Contains(vbNewLine) Then
                    Dim GPSAktuell() = Split(receiveString, vbNewLine)
                    For i As Integer = LBound(GPSAktuell) To UBound(GPSAktuell)
                        GPSInfo.NMEA = GPSAktuell(i)
                    Next
                    GPSInfo.NMEA = receiveString
                Else
                    GPSInfo.NMEA = receiveString
                End If

                ' And evaluates both sides, and the position is used only when both values are
                ' nonzero. For example, Lat 50.1 with Lon 0 is skipped. PointD takes longitude as
                ' X and latitude as Y.
                If GPSInfo.Lat <> 0 And GPSInfo.Lon <> 0 Then
                    CheckSendGPS()
                    SetPosition(EigeneKennung, New PointD(GPSInfo.Lon, GPSInfo.Lat), Now)

                End If
            End If

            ' A fresh UdpState is passed so the cast at the top of the next callback succeeds.
            Dim state As New UdpState
            UDPGPScl.BeginReceive(New AsyncCallback(AddressOf GPSUDPReceive), state)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub SettingsSave()
        Try
            My.Settings.Form1Window = Me.WindowState
            ' The size is stored only in the Normal state, so a maximized or minimized size never
            ' overwrites the restored size.
            If Me.WindowState = FormWindowState.Normal Then
                My.Settings.Form1Height = Me.Height
                My.Settings.Form1Width = Me.Width
            End If
            My.Settings.Form1BorderStyle = Me.FormBorderStyle
            My.Settings.Form1LastPosition = Me.Location
            ' MapCenterX/Y receive the X and Y of GetCenterLatLon, and SettingsLoad reads them
            ' back into CenterPos.
            My.Settings.MapCenterX = GetCenterLatLon().X
            My.Settings.MapCenterY = GetCenterLatLon().Y
            My.Settings.MapZoom = Zoom
            My.Settings.MapType = MapTypeStr
            My.Settings.MapSource = MapSourceNum
            My.Settings.CenterFzg = CenterFzg
            My.Settings.CenterZiel = CenterZiel
            My.Settings.ShowEbene1 = ShowEbene1
            My.Settings.ShowEbene2 = ShowEbene2
            My.Settings.ShowEbene3 = ShowEbene3
            My.Settings.ShowEbene4 = ShowEbene4
            My.Settings.ShowEbene5 = ShowEbene5
            My.Settings.ShowEbene6 = ShowEbene6
            My.Settings.ChkLabelEbene1 = chkLabelEbene1.Checked
            My.Settings.ChkLabelEbene2 = chkLabelEbene2.Checked
            My.Settings.ChkLabelEbene3 = chkLabelEbene3.Checked
            My.Settings.ChkLabelEbene4 = chkLabelEbene4.Checked
            My.Settings.ChkLabelEbene5 = chkLabelEbene5.Checked
            My.Settings.ChkLabelEbene6 = chkLabelEbene6.Checked
            My.Settings.EigeneKennung = EigeneKennung
            My.Settings.MapTypeShowCustom = MapTypeShowCustom
            My.Settings.OvlID0 = OvlId(0)
            My.Settings.OvlID1 = OvlId(1)
            My.Settings.OvlID2 = OvlId(2)
            My.Settings.ChatUserName = ChatUserName

            ' If any earlier step throws, Save is skipped and the values assigned so far stay only
            ' in memory.
            My.Settings.Save()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SettingsLoad()
        Try
            ' The window state is applied before the saved size and position.
            Me.WindowState = My.Settings.Form1Window
            Me.Height = My.Settings.Form1Height
            Me.Width = My.Settings.Form1Width
            ' X = -1 marks that no position was stored; the current location is written into the
            ' settings instead of moving the form.
            If My.Settings.Form1LastPosition.X = -1 Then
                My.Settings.Form1LastPosition = Me.Location
            Else
                ' The stored position goes through SetOnScreen before it is applied.
                Me.Location = SetOnScreen(My.Settings.Form1LastPosition)
            End If
            Me.FormBorderStyle = My.Settings.Form1BorderStyle
            Zoom = My.Settings.MapZoom
            With lblZoom
                .Text = Zoom.ToString
            End With
            MapTypeStr = My.Settings.MapType
            MapSourceNum = My.Settings.MapSource

            CenterPos.X = My.Settings.MapCenterX
            CenterPos.Y = My.Settings.MapCenterY

            CenterZiel = My.Settings.CenterZiel
            CenterFzg = My.Settings.CenterFzg
            ShowEbene1 = My.Settings.ShowEbene1
            ShowEbene2 = My.Settings.ShowEbene2
            ShowEbene3 = My.Settings.ShowEbene3
            ShowEbene4 = My.Settings.ShowEbene4
            ShowEbene5 = My.Settings.ShowEbene5
            ShowEbene6 = My.Settings.ShowEbene6
            chkLabelEbene1.Checked = My.Settings.ChkLabelEbene1
            chkLabelEbene2.Checked = My.Settings.ChkLabelEbene2
            chkLabelEbene3.Checked = My.Settings.ChkLabelEbene3
            chkLabelEbene4.Checked = My.Settings.ChkLabelEbene4
            chkLabelEbene5.Checked = My.Settings.ChkLabelEbene5
            chkLabelEbene6.Checked = My.Settings.ChkLabelEbene6
            EigeneKennung = My.Settings.EigeneKennung
            ' EigeneKennungStart keeps the value as it was loaded, separate from later changes to
            ' EigeneKennung.
            EigeneKennungStart = EigeneKennung
            ' EigenerName and ImageEigen are derived from EigeneKennung, so they must follow its
            ' assignment.
            EigenerName = FzgName(EigeneKennung)
            ImageEigen = IconGet(IconFileGet(EigeneKennung), EigeneKennung, False)

            MapTypeShowCustom = My.Settings.MapTypeShowCustom
            OvlId(0) = My.Settings.OvlID0
            OvlId(1) = My.Settings.OvlID1
            OvlId(2) = My.Settings.OvlID2
            ChatUserName = My.Settings.ChatUserName
            If ChatUserName = "" Then
                ChatUserName = My.Computer.Name & "\" & Environment.UserName
                My.Settings.ChatUserName = ChatUserName
            End If

            ' Geladen becomes 1 only if every step above ran without an exception.
            Geladen = 1
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads a file with one entry per line into Fzg. Lines with two or three fields fill slots in
    ''' file order. Lines with four or more fields name their slot in field 0 (1 to 60), or set an
    ''' overview name with S1 to S5.
    ''' </summary>
    Public Sub LoadFahrzeuge(filename As String)
        Dim sr As StreamReader
        Dim zeile As String
        ' The counter starts at -1, so the first data line goes to index 0.
        Dim fzgNrMonitor As Integer = -1
        Dim TestName() As String
        Try
            sr = New StreamReader(filename, Encoding.Default)
            While Not sr.EndOfStream
                zeile = sr.ReadLine()

                ' Lines starting with # or without ";" are skipped. Every other line advances the
                ' counter, even when its fields go unused.
                If Not zeile.StartsWith("#") And zeile.Contains(";") Then
                    fzgNrMonitor += 1
                    ' An existing object in the slot is reused, not replaced.
                    If Fzg(fzgNrMonitor) Is Nothing Then
                        Fzg(fzgNrMonitor) = New FahrzeugClass
                    End If
                    TestName = Split(zeile, ";")
                    ' FMS;Name or FMS;Name;Funkrufname. With only two fields, Funkrufname falls
                    ' back to Name.
                    If UBound(TestName) >= 1 And UBound(TestName) <= 2 Then
                        Fzg(fzgNrMonitor).FMS = Trim(TestName(0))
                        Fzg(fzgNrMonitor).Name = Trim(TestName(1))
                        Fzg(fzgNrMonitor).Status = 2
                        Fzg(fzgNrMonitor).ZeitStatus = CDate("01.01.2000 00:00:00")
                        Fzg(fzgNrMonitor).Funkrufname = Trim(TestName(1))
                        If UBound(TestName) >= 2 Then Fzg(fzgNrMonitor).Funkrufname = Trim(TestName(2))
                    End If

                    ' Four or more fields mean slot;FMS;Name;Funkrufname;icon;icon. For example,
                    ' "5;123;N;F" replaces Fzg(4).
                    If UBound(TestName) >= 3 Then
                        ' Val("S1") is 0, so an S1..S5 line fails the range check and reaches the
                        ' Else branch.
                        If Val(TestName(0)) > 0 And Val(TestName(0)) < 61 AndAlso Not TestName(1).Trim = "" Then
                            Dim fzgNr = CInt(Val(TestName(0))) - 1
                            Fzg(fzgNr) = New FahrzeugClass
                            Fzg(fzgNr).FMS = Trim(TestName(1))
                            Fzg(fzgNr).Name = Trim(TestName(2))
                            Fzg(fzgNr).Status = 2
                            Fzg(fzgNr).ZeitStatus = CDate("01.01.2000 00:00:00")
                            Fzg(fzgNr).Funkrufname = Trim(TestName(3))
                            If UBound(TestName) > 3 AndAlso Not TestName(4).Trim = "" Then
                                ' Icon names are prefixed with emIconDir or IconDir, and each path
                                ' is registered through IconAdd.
                                Fzg(fzgNr).IconEMfile = emIconDir & Trim(TestName(4))
                                IconAdd(Fzg(fzgNr).IconEMfile)
                            End If
                            If UBound(TestName) > 4 AndAlso Not TestName(5).Trim = "" Then
                                Fzg(fzgNr).IconTZfile = IconDir & Trim(TestName(5))
                                IconAdd(Fzg(fzgNr).IconTZfile)
                            End If
                        Else
                            If TestName(0) = "S1" Then NameFzgUebersicht1 = TestName(1).Trim
                            If TestName(0) = "S2" Then NameFzgUebersicht2 = TestName(1).Trim
                            If TestName(0) = "S3" Then NameFzgUebersicht3 = TestName(1).Trim
                            If TestName(0) = "S4" Then NameFzgUebersicht4 = TestName(1).Trim
                            If TestName(0) = "S5" Then NameFzgUebersicht5 = TestName(1).Trim
                        End If
                    End If
                End If
            End While
            ' The reader is closed only when reading finishes without an exception; each error is
            ' shown in lblStatus3 with the time.
            sr.Close()
        Catch myFileNotFoundException As FileNotFoundException
            lblStatus3.Text = Now.ToString("HH:mm:ss") & " LoadFzg " & myFileNotFoundException.ToString
        Catch myException As Exception
            lblStatus3.Text = Now.ToString("HH:mm:ss") & " LoadFzg " & myException.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Field layout: 0 FMS, 1 Name, 2 Funkrufname, 3 Info, 4 slot, 5 and 6 icons, 7 to 9 ISSI
    ''' entries, 10 latitude, 11 longitude. Each entry goes into FMScoll and, if field 4 holds 1 to
    ''' 60, also into Fzg.
    ''' </summary>
    Public Sub LoadFMS(filename As String)
        Try
            Dim sr As StreamReader = New StreamReader(filename, Encoding.Default)
            While Not sr.EndOfStream
                Dim zeile = sr.ReadLine()
                ' A line starting with "%%%" is decrypted with DefaultKey, and the filter below
                ' then applies to the decrypted text.
                If zeile.StartsWith("%%%") Then
                    'verschlüsselte FMS=Datei
                    zeile = Decrypt(zeile.Substring(3), DefaultKey)
                End If
                If zeile.Length > 8 AndAlso zeile.Contains(";") AndAlso Not zeile.StartsWith("#") Then
                    Dim TestFzg As New FahrzeugClass
                    Dim Test() As String = Split(zeile, ";")
                    If UBound(Test) >= 1 Then
                        TestFzg.FMS = Trim(Test(0))
                        TestFzg.Name = Trim(Test(1))
                        ' Collection entries start with Status 0, while slot entries created
                        ' further down get Status 2.
                        TestFzg.Status = 0
                        TestFzg.ZeitStatus = DateTime.Parse("01.01.2000 00:00:00")
                        TestFzg.Funkrufname = Trim(Test(1))
                        If UBound(Test) >= 2 Then TestFzg.Funkrufname = Trim(Test(2))
                        If UBound(Test) >= 3 Then TestFzg.Info = Trim(Test(3))

                        If UBound(Test) >= 5 AndAlso Not Test(5).Trim = "" Then
                            TestFzg.IconEMfile = emIconDir & Trim(Test(5))
                            IconAdd(TestFzg.IconEMfile)
                        End If
                        If UBound(Test) >= 6 AndAlso Not Test(6).Trim = "" Then
                            TestFzg.IconTZfile = IconDir & Trim(Test(6))
                            IconAdd(TestFzg.IconTZfile)
                        End If
                        ' An ISSI field is either "value" or "value:name". The value must be
                        ' strictly between 2000000 and 9000000. For example, "2500001:H" gives
                        ' ISSI1 "2500001" named "H", a plain "2500001" gets the name "ISSI 1", and
                        ' "123" is ignored.
                        If UBound(Test) >= 7 AndAlso Not Test(7).Trim = "" Then
                            If Test(7).Contains(":") Then
                                Dim ISSI1() As String = Split(Test(7), ":")
                                If Val(ISSI1(0)) > 2000000 And Val(ISSI1(0)) < 9000000 Then
                                    TestFzg.ISSI1 = ISSI1(0).Trim
                                    TestFzg.ISSI1name = ISSI1(1).Trim
                                End If
                            ElseIf Val(Test(7)) > 2000000 And Val(Test(7)) < 9000000 Then
                                TestFzg.ISSI1 = Test(7).Trim
                                TestFzg.ISSI1name = "ISSI 1"
                            End If
                        End If
                        If UBound(Test) >= 8 AndAlso Not Test(8).Trim = "" Then
                            If Test(8).Contains(":") Then
                                Dim ISSI2() As String = Split(Test(8), ":")
                                If Val(ISSI2(0)) > 2000000 And Val(ISSI2(0)) < 9000000 Then
                                    TestFzg.ISSI2 = ISSI2(0).Trim
                                    TestFzg.ISSI2name = ISSI2(1).Trim
                                End If
                            ElseIf Val(Test(8)) > 2000000 And Val(Test(8)) < 9000000 Then
                                TestFzg.ISSI2 = Test(8).Trim
                                TestFzg.ISSI2name = "ISSI 2"
                            End If
                        End If
                        If UBound(Test) >= 9 AndAlso Not Test(9).Trim = "" Then
                            If Test(9).Contains(":") Then
                                Dim ISSI3() As String = Split(Test(9), ":")
                                If Val(ISSI3(0)) > 2000000 And Val(ISSI3(0)) < 9000000 Then
                                    TestFzg.ISSI3 = ISSI3(0).Trim
                                    TestFzg.ISSI3name = ISSI3(1).Trim
                                End If
                            ElseIf Val(Test(9)) > 2000000 And Val(Test(9)) < 9000000 Then
                                TestFzg.ISSI3 = Test(9).Trim
                                TestFzg.ISSI3name = "ISSI 3"
                            End If
                        End If
                        ' Field 10 must lie between 5 and 70 and field 11 between 0 and 20, both
                        ' exclusive. "50.1;8.7" gives PointF(8.7, 50.1), so X is field 11.
                        If UBound(Test) >= 11 AndAlso (Not Test(10).Trim = "" And Not Test(11).Trim = "") Then
                            If (Val(Test(10)) > 5 And Val(Test(11)) > 0) And (Val(Test(10)) < 70 And Val(Test(11)) < 20) Then
                                TestFzg.PositionWache = New PointF(Val(Test(11)), Val(Test(10)))
                            End If
                        End If

                        ' When no ISSI1 was given, a numeric FMS shorter than 8 characters and
                        ' inside the ISSI range becomes ISSI1, named after Funkrufname.
                        If TestFzg.ISSI1 = "" AndAlso TestFzg.FMS.Length < 8 AndAlso IsNumber(TestFzg.FMS) Then
                            If Val(TestFzg.FMS) > 2000000 And Val(TestFzg.FMS) < 9000000 Then
                                TestFzg.ISSI1 = TestFzg.FMS
                                TestFzg.ISSI1name = TestFzg.Funkrufname
                            End If
                        End If

                        ' FMScoll is keyed by FMS. The first line with a given FMS wins, and later
                        ' duplicates are not added, though they can still fill a slot.
                        If Not FMScoll.Contains(TestFzg.FMS) Then FMScoll.Add(TestFzg, TestFzg.FMS)
                        'hinzufügen in Fzg wenn fest zugeordnet
                        If UBound(Test) >= 4 Then
                            ' Slot numbers 1 to 60 map to indexes 0 to 59, and the slot is
                            ' replaced with a new object. UBound >= 4 guarantees that fields 2 and
                            ' 3 exist.
                            Dim Nummer = CInt(Val(Test(4)))
                            If Nummer > 0 And Nummer < 61 Then
                                Nummer = Nummer - 1
                                Fzg(Nummer) = New FahrzeugClass
                                Fzg(Nummer).FMS = Trim(Test(0))
                                Fzg(Nummer).Name = Trim(Test(1))
                                Fzg(Nummer).Status = 2
                                Fzg(Nummer).ZeitStatus = CDate("01.01.2000 00:00:00")
                                Fzg(Nummer).Funkrufname = Trim(Test(2))
                                Fzg(Nummer).Info = Trim(Test(3))
                                ' PositionWache is not copied into the slot object.
                                Fzg(Nummer).IconEMfile = TestFzg.IconEMfile
                                Fzg(Nummer).IconTZfile = TestFzg.IconTZfile
                                Fzg(Nummer).ISSI1 = TestFzg.ISSI1
                                Fzg(Nummer).ISSI1name = TestFzg.ISSI1name
                                Fzg(Nummer).ISSI2 = TestFzg.ISSI2
                                Fzg(Nummer).ISSI2name = TestFzg.ISSI2name
                                Fzg(Nummer).ISSI3 = TestFzg.ISSI3
                                Fzg(Nummer).ISSI3name = TestFzg.ISSI3name
                            End If
                        End If
                    End If
                End If
            End While
            sr.Close()
            ' Runs after the whole file. Each Fzg slot whose FMS is in FMScoll takes ISSI and icon
            ' fields from the collection entry, so for a duplicated FMS the first line's values
            ' win.
            For i As Integer = 0 To UBound(Fzg)
                If Not IsNothing(Fzg(i)) Then
                    If Fzg(i).FMS <> "" AndAlso FMScoll.Contains(Fzg(i).FMS) Then
                        Dim FzgFMS As FahrzeugClass = FMScoll(Fzg(i).FMS)
                        Fzg(i).ISSI1 = FzgFMS.ISSI1
                        Fzg(i).ISSI1name = FzgFMS.ISSI1name
                        Fzg(i).ISSI2 = FzgFMS.ISSI2
                        Fzg(i).ISSI2name = FzgFMS.ISSI2name
                        Fzg(i).ISSI3 = FzgFMS.ISSI3
                        Fzg(i).ISSI3name = FzgFMS.ISSI3name
                        Fzg(i).IconEMfile = FzgFMS.IconEMfile
                        Fzg(i).IconTZfile = FzgFMS.IconTZfile
                    End If
                End If
            Next
        Catch myFileNotFoundException As FileNotFoundException
        Catch myException As Exception
            lblStatus3.Text = Now.ToString("HH:mm:ss") & " LoadFMS " & myException.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Reads address lines and writes one OSM node per line, with address tags, to a fixed output
    ''' path. The file is overwritten on each run.
    ''' </summary>
    Public Sub LoadConvertUTMDeg(filename As String)
        Dim sr As StreamReader
        Dim sw As StreamWriter
        Dim zeile As String

        ' Decremented before each node, so node ids run -1, -2, -3 and so on.
        Dim hausnr As Integer = 0
        Dim filename2 As String = "D:\Temp\HausNr.OSM"
        Dim Stadt As String = ""
        Dim HNR As String = ""
        ' Every coordinate is read in this one fixed zone.
        Dim UTMZone As String = "32UNA"
        Dim UTMEast As String = ""
        Dim UTMNorth As String = ""
        Dim PLZ As String = ""


        Try
            sr = New StreamReader(filename, Encoding.Default)
            sw = New StreamWriter(filename2, False, Encoding.UTF8)
            sw.WriteLine("<?xml version='1.0' encoding='UTF-8'?>")
            sw.WriteLine("<osm version='0.6' upload='true' generator='MITARO'>")
            While Not sr.EndOfStream
                zeile = sr.ReadLine()
                ' And evaluates every condition. A line needs more than 8 characters, a ";", and
                ' no leading #.
                If zeile.Length > 8 And zeile.Contains(";") And Not zeile.StartsWith("#") Then
                    Dim Test() As String = Split(zeile, ";")
                    ' Needs at least 7 fields: 0 and 1 city parts, 2 street, 3 and 4 house number
                    ' and suffix, 5 east, 6 north.
                    If UBound(Test) > 5 Then
                        hausnr -= 1
                        ' The two city parts are joined with a hyphen unless they are equal, for
                        ' example "A;B" gives "A-B" and "A;A" gives "A". The equality test
                        ' compares the untrimmed fields.
                        Stadt = Test(0).Trim & "-" & Test(1).Trim
                        If Test(0) = Test(1) Then Stadt = Test(0)
                        ' Number and suffix are concatenated, for example "12" and "a" give "12a".
                        HNR = Test(3).Trim & Test(4).Trim
                        ' Each value is rounded to an integer, and its last five digits are kept.
                        ' For example, 3512345.6 becomes 3512346 and then "12346".
                        UTMEast = Strings.Right(CInt(Val(Test(5))).ToString, 5)
                        UTMNorth = Strings.Right(CInt(Val(Test(6))).ToString, 5)
                        ' PLZ is empty only on the first node, so every node gets the same fixed
                        ' postcode.
                        If PLZ = "" Then PLZ = "63571"

                        Dim MGRCoord As String = UTMZone & UTMEast & UTMNorth
                        ' mgr2utm returns a point whose Y and X are passed to GPSconv.UTM in that
                        ' order, along with zone number 32.
                        Dim UTMCoord = mgr2utm(UTMZone, UTMEast, UTMNorth)
                        Dim DegCoord As New GPSconv.UTM(UTMCoord.Y, UTMCoord.X, 32)
                        ' Values are rounded to five decimals and formatted with en-US culture, so
                        ' the decimal separator is always "." whatever the system culture.
                        sw.WriteLine("  <node id='" & hausnr.ToString & "' lat='" & Math.Round(DegCoord.Latitude.GetAbsoluteDecimalCoordinate, 5).ToString("0.00000", New Globalization.CultureInfo("en-US")) & "' lon='" &
                                           Math.Round(DegCoord.Longitude.GetAbsoluteDecimalCoordinate, 5).ToString("0.00000", New Globalization.CultureInfo("en-US")) & "'>")
                        sw.WriteLine("    <tag k='addr:city' v='" & Stadt.Trim & "' />")
                        sw.WriteLine("    <tag k='addr:country' v='DE' />")
                        sw.WriteLine("    <tag k='addr:housenumber' v='" & HNR & "' />")
                        sw.WriteLine("    <tag k='addr:postcode' v='" & PLZ & "' />")
                        sw.WriteLine("    <tag k='addr:street' v='" & Test(2).Trim & "' />")
                        sw.WriteLine("    <tag k='building' v='yes' />")
                        sw.WriteLine("  </node>")
                    End If
                End If
            End While
            sr.Close()
            ' The root element is closed only after every input line has been processed.
            sw.WriteLine("</osm>")
            sw.Close()
        Catch ex1 As FileNotFoundException
            lblStatus3.Text = Now.ToString("HH:mm:ss") & " LoadObj " & ex1.ToString
        Catch ex2 As Exception
            lblStatus3.Text = Now.ToString("HH:mm:ss") & " LoadObj " & ex2.ToString
        End Try
    End Sub


End Class
