' Lets the user edit a print name, street, town, logo image and license key, turns the address
' into coordinates and saves everything to the config file. Town edits start GeoCode in one of two
' ways: a 2.5-second countdown while typing, or a direct call when the town field is left. GeoCode
' keeps OK disabled while it runs. When it succeeds, it sets HeimatPosition and locHeimatpos.
' btnOK_Click copies the fields into shared settings, rewrites the matching key lines of the
' config file in place, adds any missing keys, recenters Form1 and closes the form.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Public Class FrmConfig

    ''' <summary>
    ''' Latitude and longitude as "lat;lon" with dot decimals, in the form written after
    ''' "HeimatPosition=". It stays empty until a geocode succeeds, and while empty, leaving the
    ''' town field geocodes even if the town is unchanged.
    ''' </summary>
    Private locHeimatpos As String = ""
    ''' <summary>
    ''' The town text when the field was entered, compared on Leave to detect an edit.
    ''' </summary>
    Private locOrt As String = ""

    Private Sub FrmConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub FrmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblKoordinaten.Text = ""
        If ImageLogoFile <> "" Then
            If My.Computer.FileSystem.FileExists(ImageLogoFile) Then
                Dim locImage As Image = Image.FromFile(ImageLogoFile)
                If Not locImage Is Nothing Then
                    pbLogo.Image = locImage
                End If
            End If
        End If

        ' Prefill happens only when neither value contains "musterstadt" in any letter case. The
        ' text before the first comma goes to street and the second part to town, so "Str. 1,
        ' 12345 Ort" gives "Str. 1" and " 12345 Ort". GeoCode later trims the leading space. A
        ' third comma-separated part is dropped.
        If Not (AdrWache.ToLower.Contains("musterstadt") Or EDDruckName.ToLower.Contains("musterstadt")) Then
            If AdrWache.Contains(",") Then
                Dim locS() As String = Split(AdrWache, ",")
                txtDruckStr.Text = locS(0)
                txtDruckOrt.Text = locS(1)
            Else
                txtDruckOrt.Text = AdrWache
            End If
            txtDruckname.Text = EDDruckName
        End If
        txtLizenz.Text = Lic.KeyString
    End Sub

    Private Sub GeoCode()
        ' Both stay 0 unless a result is used. After the Try, a zero latitude is taken as "not
        ' found".
        Dim locY As Single = 0
        Dim locX As Single = 0

        btnOK.Enabled = False
        lblKoordinaten.ForeColor = Color.Red
        lblKoordinaten.Text = "Prüfe Koordinaten..."
        lblKoordinaten.Refresh()
        txtDruckOrt.Text = txtDruckOrt.Text.Trim()
        ' The query is street and town joined by ", ". Only a reply containing the OK status tag
        ' is decoded.
        Dim locData As String = GeoCodev3(txtDruckStr.Text & ", " & txtDruckOrt.Text, New PointF(0, 0))
        Try
            If locData.Contains("<status>OK</status>") Then
                ' An empty or missing result array makes the index below throw, and the Catch then
                ' leaves locY at 0.
                Dim locResults() As GeoLocation = MapAPIClass.DecodeGeoLocResult(locData)
                If Not locResults(0) Is Nothing Then
                    Dim locUse As Integer = 0
                    ' Uses the last result whose Ortsteil equals the town, ignoring case. If none
                    ' matches, result 0 is used.
                    For i As Integer = LBound(locResults) To UBound(locResults)
                        If txtDruckOrt.Text.ToLower = locResults(i).Ortsteil.ToLower Then
                            locUse = i
                        End If
                    Next
                    locY = CSng(locResults(locUse).CoordN)
                    locX = CSng(locResults(locUse).CoordE)
                    HeimatPosition = New PointF(locX, locY)
                    ' Replacing "," with "." keeps the saved value independent of the locale. For
                    ' example, 51.2345 formatted as "51,2345" is stored as "51.2345", and a
                    ' latitude of 5.5 is padded to "05.5000".
                    locHeimatpos = locY.ToString("00.0000").Replace(",", ".") & ";" & locX.ToString("0.0000").Replace(",", ".")
                    lblKoordinaten.Text = "Koordinaten: " & locY.ToString("00.0000") & "°N " & locX.ToString("0.0000") & "°O"
                    lblKoordinaten.ForeColor = Color.Black
                End If
            End If
        Catch ex As Exception

        End Try

        ' Also reached after a non-OK status or an exception, because locY is still 0 in both
        ' cases.
        If locY = 0 Then
            lblKoordinaten.Text = "Koordinaten nicht gefunden! Bitte Adresse korrigieren."
        End If
        ' OK is re-enabled whatever the outcome.
        btnOK.Enabled = True
    End Sub

    Private Sub tmrCountdown_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCountdown.Tick
        ' The timer is stopped first, so each countdown triggers exactly one GeoCode.
        tmrCountdown.Enabled = False
        GeoCode()
    End Sub

    Private Sub txtDruckOrt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDruckOrt.Enter
        locOrt = txtDruckOrt.Text
    End Sub

    Private Sub txtDruckOrt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDruckOrt.Leave
        ' The check catches edits that the countdown has not handled yet.
        If locOrt <> txtDruckOrt.Text Or locHeimatpos = "" Then
            btnOK.Enabled = False
            GeoCode()
        End If
    End Sub

    Private Sub txtDruckOrt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDruckOrt.TextChanged
        ' Every change to a town longer than five characters restarts the countdown, so GeoCode
        ' runs 2.5 s after the last keystroke. Shorter text leaves the timer and OK as they are.
        If txtDruckOrt.Text.Length > 5 Then
            tmrCountdown.Enabled = False
            tmrCountdown.Interval = 2500
            tmrCountdown.Enabled = True
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub pbLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbLogo.Click
        Dim locFile As New OpenFileDialog
        locFile.Filter = "Bilddateien|*.gif;*.jpg;*.png;*.bmp"
        locFile.FilterIndex = 1
        locFile.RestoreDirectory = True
        locFile.Multiselect = False
        locFile.CheckFileExists = True
        locFile.InitialDirectory = My.Computer.FileSystem.CurrentDirectory

        If locFile.ShowDialog() = DialogResult.OK Then
            Dim locOld As String = ImageLogoFile
            Try
                ' A file under the current directory is stored relative to it, for example
                ' "<current dir>\logo.png" becomes "logo.png". Files elsewhere keep their full
                ' path. FileExists and FromFile then resolve relative names against the current
                ' directory.
                ImageLogoFile = locFile.FileName.Replace(My.Computer.FileSystem.CurrentDirectory, "")
                If ImageLogoFile.StartsWith("\") Then
                    ImageLogoFile = ImageLogoFile.Substring(1)
                End If
                If ImageLogoFile <> "" Then
                    If My.Computer.FileSystem.FileExists(ImageLogoFile) Then
                        Dim locImage As Image = Image.FromFile(ImageLogoFile)
                        If Not locImage Is Nothing Then
                            pbLogo.SizeMode = PictureBoxSizeMode.CenterImage
                            pbLogo.Image = locImage
                            ' Large images are scaled down to fit. Smaller ones stay centered at
                            ' their natural size.
                            If pbLogo.Image.Width > pbLogo.Width Or pbLogo.Image.Height > pbLogo.Height Then
                                pbLogo.SizeMode = PictureBoxSizeMode.Zoom
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any load failure restores the previous logo file name.
                ImageLogoFile = locOld
            End Try

        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        EDDruckName = txtDruckname.Text
        ' The two joins differ on purpose. DruckAdresse uses " - ", while AdrWache uses ", "
        ' because Load splits that value on the comma.
        EDDruckAdresse = txtDruckStr.Text & " - " & txtDruckOrt.Text
        AdrWache = txtDruckStr.Text & ", " & txtDruckOrt.Text

        StartZoom = 15
        Form1.CenterPos = HeimatPosition
        Form1.Zoom = 15
        ' Without a successful geocode in this session, the existing HeimatPosition is saved in
        ' the same "lat;lon" format.
        If locHeimatpos.Trim = "" Then
            locHeimatpos = HeimatPosition.Y.ToString("00.0000").Replace(",", ".") & ";" & HeimatPosition.X.ToString("0.0000").Replace(",", ".")
        End If
        Dim locNameOK As Boolean = False
        Dim locStrOK As Boolean = False
        Dim locHomeOk As Boolean = False
        Dim locLogoOk As Boolean = False
        Dim locPosOk As Boolean = False
        Dim locLizenzOK As Boolean = False

        Dim locData As String
        Dim locB As Boolean = True
        Try
            ' The file is read with the system default encoding and written back with the same
            ' encoding.
            Dim locSR As New StreamReader(FileNameConfigFULL, System.Text.Encoding.Default)
            locData = locSR.ReadToEnd()
            locSR.Close()
            Dim locA() As String = Split(locData, vbNewLine)
            ' The file is rewritten only when it has more than six lines. A shorter file stays
            ' unchanged. A missing file throws, the Catch swallows it, and the form still closes.
            If UBound(locA) > 5 Then
                Dim locSW As New StreamWriter(FileNameConfigFULL, False, Encoding.Default)
                ' Lines whose key matches case-insensitively are replaced with the current value,
                ' and all other lines are copied unchanged. Duplicate keys are each replaced.
                For i As Integer = LBound(locA) To UBound(locA)
                    locB = True

                    If locA(i).ToLower.StartsWith("druckname=") Then
                        locNameOK = True
                        locB = False
                        locSW.WriteLine("DruckName=" & EDDruckName)
                    End If

                    If locA(i).ToLower.StartsWith("druckadresse=") Then
                        locStrOK = True
                        locB = False
                        locSW.WriteLine("DruckAdresse=" & EDDruckAdresse)
                    End If

                    If locA(i).ToLower.StartsWith("adrwache=") Then
                        locHomeOk = True
                        locB = False
                        locSW.WriteLine("AdrWache=" & AdrWache)
                    End If

                    If locA(i).ToLower.StartsWith("heimatposition=") Then
                        locPosOk = True
                        locB = False
                        locSW.WriteLine("HeimatPosition=" & locHeimatpos)
                    End If

                    If locA(i).ToLower.StartsWith("drucklogo=") Then
                        locLogoOk = True
                        locB = False
                        locSW.WriteLine("DruckLogo=" & ImageLogoFile)
                    End If
                    If locA(i).ToLower.StartsWith("lizenz=") Then
                        locLizenzOK = True
                        locB = True
                        ' A license of five characters or fewer leaves the existing Lizenz line as
                        ' it was.
                        If txtLizenz.Text.Length > 5 Then
                            locB = False
                            locSW.WriteLine("Lizenz=" & txtLizenz.Text.Trim)
                        End If
                    End If
                    If locB = True Then
                        locSW.WriteLine(locA(i))
                    End If
                Next
                ' Keys not found in the file are appended at the end. Lizenz is appended only when
                ' its text is long enough.
                If Not locNameOK Then
                    locSW.WriteLine("DruckName=" & EDDruckName)
                End If
                If Not locStrOK Then
                    locSW.WriteLine("DruckAdresse=" & EDDruckAdresse)
                End If
                If Not locLogoOk Then
                    locSW.WriteLine("DruckLogo=" & ImageLogoFile)
                End If
                If Not locHomeOk Then
                    locSW.WriteLine("AdrWache=" & AdrWache)
                End If
                If Not locPosOk Then
                    locSW.WriteLine("HeimatPosition=" & locHeimatpos)
                End If
                If Not locLizenzOK Then
                    If txtLizenz.Text.Length > 5 Then
                        locSW.WriteLine("Lizenz=" & txtLizenz.Text.Trim)
                    End If
                End If

                locSW.Close()
            End If

        Catch ex As Exception
        End Try
        ' The map is recentered whether or not the file was written.
        Form1.CenterMapLatLon(HeimatPosition.Y, HeimatPosition.X, True)
        Me.Close()
    End Sub
End Class
