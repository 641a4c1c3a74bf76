Imports System.IO
Imports System.Globalization
Imports System.Net
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Settings, state and helpers shared by all windows. The settings are read from the
''' configuration file by KonfigurationLaden (one Key=Value per line, key = variable name).
''' </summary>
Public Module ModGlobals
    Private Zufall As New Random

#Region "Konstanten und Aufzählungen"
    ''' <summary>Separates the fields of a protocol line.</summary>
    Public Const Delimiter As Char = ChrW(&HA4)     ' ¤
    ''' <summary>Separates the sub-fields inside one field (units, reports, sections).</summary>
    Public Const Delimiter2 As Char = ChrW(&HA6)    ' ¦
    ''' <summary>Stands for a line break inside one field.</summary>
    Public Const DelimiterCR As Char = ChrW(&HAC)   ' ¬
    Public Const CSVsep As String = ";"
    Public Const AppName As String = "MITARO"
    Public AppVendor As String = ""

    <Flags> Public Enum TCfeature
        None = 0
        TMO = 1
        DMO = 2
        LIP = 4
        RC = 8
        CallOut = 16
        HomeDisplay = 32
    End Enum

    Public Enum eTouchMode
        onFenflaeche = 1
        onSmartphone = 2
    End Enum

    Public Enum eTELEinsatzArt
        KeinTELEinsatz = 0
        ExternTelefonistIstEinsatz = 5
    End Enum

    Public Enum MitaroListTyp
        Gruppen = 111
    End Enum

    <Flags> Public Enum MailOptionen
        Einheiten = 1
        Meldungen = 2
        Personal = 4
        NamenAdr = 8
        Alle = 15
    End Enum
#End Region

#Region "Konfiguration"
    Public FileNameConfigFULL As String = Path.Combine(Directory.GetCurrentDirectory, "MITARO.cfg")

    ' Statusserver
    Public Server1Adr As String = "127.0.0.1", Server2Adr As String = ""
    Public Server1Port As Integer = 12000, Server2Port As Integer = 0
    Public StartServer1Adr As String = "127.0.0.1", StartServer2Adr As String = ""
    Public StartServer1Port As Integer = 12000, StartServer2Port As Integer = 0
    Public StartUserName As String = "", StartPasswort As String = "", StartServerKey As String = ""
    Public AAFServerKey As String = "", ServerUID As String = ""
    Public InternetWaehlen As Integer = 0

    ' Dokumentationsserver
    Public EDServer1Adr As String = "127.0.0.1", EDServer2Adr As String = ""
    Public EDServer1Port As Integer = 12001, EDServer2Port As Integer = 0
    Public EDStartServer1Adr As String = "127.0.0.1", EDStartServer2Adr As String = ""
    Public EDStartServer1Port As Integer = 12001, EDStartServer2Port As Integer = 0
    Public EDStartUserName As String = "", EDStartPasswort As String = "", EDStartServerKey As String = ""
    Public EDUserName As String = "", EDPasswort As String = "", edServerKey As String = ""

    ' Kennung
    Public EigeneKennung As String = "", EigeneKennungStart As String = ""
    Public EigeneID As String = ZufallText(7)
    Public ChatUserName As String = ""
    Public EigenerName As String = ""

    ' Karte
    Public StartKarte As String = "1"
    Public StartZoom As Integer = 13
    Public StartCenterFzg As Integer = 0, StartCenterZiel As Integer = 1
    Public KartePosShowAll As Integer = 0, KartePosMaxAge As Integer = 3600
    Public KarteGoogle As Integer = 0, UMTSKarteOffline As Integer = 0
    Public NeverDownloadTiles As Boolean = False
    Public IconNamensTyp As Integer = 0, AutoZeigeObjektInfo As Integer = 0
    Public HTTPProxy As IWebProxy = Nothing
    Public GoogleGeoCodeAPIKey As String = "", GoogleMapsKey As String = "", MapBoxKey As String = ""
    Public WetterInterval As Integer = 0
    Public Tlp1Row0 As Single = 0, Tlp1Row2 As Single = 0
    Public MapSource(9) As MapSourceClass
    Public OverlaySource(0) As MapSourceClass
    Public HeimatPosition As PointF = New PointF(9.185, 50.204)

    ' Pfade
    Public IconDir As String = "Icons\", emIconDir As String = "Icons\EM\", CustomImageDir As String = "Images\"
    Public FilenamePersonal As String = "Personal.txt"
    Public ImageLogoFile As String = ""

    ' GPS und Funk
    Public GPSComPort As String = "", GPSPortSpeed As Integer = 4800, GPSUDPPort As Integer = 0
    Public ComDefaultTimeout As Integer = 5
    Public ATComPortUse As String = ""
    Public TETRAmode As Integer = 0, TETRAcontrolNBX As Boolean = False

    ' Einsatzdokumentation
    Public EDDruckName As String = "", EDDruckAdresse As String = "", EDDruckTitel As String = ""
    Public AdrWache As String = ""
    Public DruckErweitert As Integer = 0
    Public EDKMPflicht As Integer = 0, EDEinsatzNrPflicht As Integer = 0
    Public EDAutoEinsatzNr As String = ""
    Public EDMeldungSound As String = "", edTerminSound As String = ""
    Public edVorgabenMeldungsTyp As String = "", edVorgabenSenderEmpf As String = "", edVorgabenFunktionen As String = ""
    Public EDVorgabenAbschnitt(6) As String
    Public edFarbeAbschn0 As Color = Color.LightGray, edFarbeAbschn1 As Color = Color.LightBlue, edFarbeAbschn2 As Color = Color.LightGreen
    Public edFarbeAbschn3 As Color = Color.LightYellow, edFarbeAbschn4 As Color = Color.LightPink, edFarbeAbschn5 As Color = Color.LightSalmon
    Public edMaxAlter As Integer = 48
    Public AnAlleSendenAus As Integer = 0
    Public StatusZuEDoku As Integer = 0
    Public TouchMode As Integer = 0
    Public AutoUpdate As Integer = 0
    Public UpdateURL As String = ""

    Public NameFzgUebersicht1 As String = "", NameFzgUebersicht2 As String = "", NameFzgUebersicht3 As String = ""
    Public NameFzgUebersicht4 As String = "", NameFzgUebersicht5 As String = ""
#End Region

#Region "Zustand"
    Public EDAkt As New EDokuClass
    Public EinsatzAkt As New EinsatzClass
    Public EinsatzColl As New Collection
    Public EListe(999) As EDokuListeClass
    Public AuftrColl As New Collection
    Public edZeichnenColl As New List(Of ZeichnenClass)
    Public edToDrawColl As New Collection
    Public edEinhFMSColl As New Collection
    Public GruppenListe As New Collection
    Public ChatClientListe As New Collection

    Public Fzg(120) As FahrzeugClass
    Public FzgOffset As Integer = 0
    Public FMScoll As New Collection
    Public TCdev As New List(Of TETRAgeraetClass)
    Public TCcall As New List(Of TCcallClass)
    Public TC As TCfeature = TCfeature.None
    Public edPersFunkt(99) As EDokuFunktionClass
    Public edAutoFktListe(0) As String
    Public edAutoFktSetzen As Integer = 0

    Public Orte(0) As OrtClass
    Public OrteStr(0) As OrtStrClass
    Public ObjektInfo(999) As ObjektInfoClass

    Public ImageEigen As Bitmap, ImageZiel As Bitmap
    Public ImageObj(99) As Image
    Public TELTZimg(0) As Image
    Public iconListEinh As New ImageList With {.ImageSize = New Size(32, 32), .ColorDepth = ColorDepth.Depth32Bit}
    Public iconListEinhSmall As New ImageList With {.ImageSize = New Size(16, 16), .ColorDepth = ColorDepth.Depth32Bit}
    Public edTempImage As Image, edTempImageFile As String = ""
    Public edTempImageScale As Integer = 100, edTempImageRotate As Integer = 0
    Public edTELImageScale As Integer = 100, edTELImageRotate As Integer = 0
    Public edTempObj As String = "", edTELImageDropEID As String = "", edTELTZName As String = "", edTELTZBemerkung As String = ""

    Public DragDropID As Integer = -1, DragDropActive As Boolean = False, DragRufname As String = ""
    Public EinsatzTempZiel As PointF = New PointF(0, 0), EinsatzTempZielPrecision As Integer = 0
    Public MapLastSaveFile As String = ""
    Public TimerUpdateStatus As Boolean = False
    Public ZeitLetzteAutoObjektAnz As Date = Now
    Public GoogleLatIDs As String = ""
    Public WetterAktuell As New WeatherClass
    Public edTELAbgeschlossseneAusblenden As Boolean = False
    Public edTELMeldungErzeugen As Integer = 0
    Public edAuftraegeTerminFaellig As Boolean = False
    Public MailServerAvailable As Integer = 0

    Public LastDataReceived As Date = Now, EDLastDataReceived As Date = Now, EDLastDataSent As Date = Now
    Public EDLastChatSent As Date = Now, EDZeitUebernommen As Date = Now, StartTime As Date = Now
    Public DisconnectCount As Integer = 0, EDDisconnectCount As Integer = 0, ConnectedServer As Integer = 0
    Public GPSComError As Boolean = False
    Public KartePosMinDate As Date = Now.AddDays(-1)

    Public edChangedEinsColl As New Collection, edChangedEinhColl As New Collection, edChangedMeldColl As New Collection
    Public edChangedPatColl As New Collection, edChangedPersColl As New Collection, edChangedAuftrColl As New Collection
    Public edChangedEliste As Date = Now, edChangedZeichnen As Date = Now
    Public edChangedTELeliste As Integer = 0, edChangedMeldungen As Integer = 0, edChangedPersEinh As Integer = 0
    Public edChangedTELfzg As Integer = 0, edChangedFzg As Integer = 0, edChangedFzgAuftr As Integer = 0, edChangedAbschn As Integer = 0
    Public FMSchanged As Integer = 0, EDListeChanged As Integer = 0, EDEinsatzNeu As Integer = 0
    Public edChangedPersEinhF As String = "", edChangedPersEinhP As String = ""
    Public EDUpdatesZuSenden As String = ""

    Public EDMaxENrVal As String = "", EDMaxENrText As String = "", EDMaxAutoENrVal As String = "", EDMaxAutoENrText As String = ""
    Public EDMaxAutoENrFull As String = "", EDAutoEinsatzNrNaechste As String = ""
    Public EDMaxENrZeit As Date = #1/1/2000#, EDtempZeit As Date = Now
    Public EDtempStrOrt As String = ""
    Public edEinsatzImportModus As Integer = 0, edEinsatzImportZeitstempel As Date = Now
    Public edPatAnzLeicht As Integer, edPatAnzMittel As Integer, edPatAnzSchwer As Integer
    Public edPatAnzEx As Integer, edPatAnzOÜ As Integer, edPatAnzUnverl As Integer

    ' Lizenz und Demo
    Public Lic As New LicenceClass("")
    Public DemoMode As Integer = 1
    Public DemoRunTime As Integer = 60
    ''' <summary>Key of encrypted FMS-file lines; its value is not part of this source.</summary>
    Public DefaultKey As String = ""

    Public StatusKlartext() As String = {"", "Frei Funk", "Frei Wache", "Einsatz übernommen", "Am Einsatzort", "Sprechwunsch",
        "Nicht einsatzbereit", "Patient aufgenommen", "Am Zielort", "Fremdanmeldung", "", "Alarmiert", "Abgemeldet"}
    Public Statusfarbe() As Color = {Color.White, Color.LightGreen, Color.Green, Color.Yellow, Color.Orange, Color.LightBlue,
        Color.Gray, Color.Violet, Color.Plum, Color.LightGray, Color.White, Color.Red, Color.DarkGray}
    Public PatKatName() As String = {"Unbekannt", "Leicht", "Mittel", "Schwer", "Tot", "Unverletzt"}
    Public PatKatFarbe() As Color = {Color.White, Color.Green, Color.Yellow, Color.Red, Color.Black, Color.Blue}
    Public PatKatFarbeText() As Color = {Color.Black, Color.White, Color.Black, Color.White, Color.White, Color.White}
#End Region

#Region "Konfigurationsdatei"
    ''' <summary>
    ''' Reads the configuration file: "#" starts a comment, each other line is Key=Value with the
    ''' key matched ignoring case against the variables above. DruckName, DruckAdresse, DruckLogo,
    ''' HeimatPosition ("lat;lon"), Lizenz, MapSource/OverlaySource and HTTPProxy are special.
    ''' </summary>
    Public Sub KonfigurationLaden()
        If Not File.Exists(FileNameConfigFULL) Then Exit Sub
        Dim ci As New CultureInfo("en-US")
        For Each zeile As String In File.ReadAllLines(FileNameConfigFULL, Encoding.Default)
            Dim p As Integer = zeile.IndexOf("="c)
            If zeile.TrimStart.StartsWith("#") Or p < 1 Then Continue For
            Dim k As String = zeile.Substring(0, p).Trim, v As String = zeile.Substring(p + 1).Trim
            Select Case k.ToLower
                Case "druckname" : EDDruckName = v
                Case "druckadresse" : EDDruckAdresse = v
                Case "drucklogo" : ImageLogoFile = v
                Case "lizenz" : Lic = New LicenceClass(v)
                Case "heimatposition"
                    Dim t() As String = v.Split(";"c)
                    If t.Length = 2 Then HeimatPosition = New PointF(Single.Parse(t(1), ci), Single.Parse(t(0), ci))
                Case "httpproxy" : If v <> "" Then HTTPProxy = New WebProxy(v)
                Case "overlaysource"
                    ReDim Preserve OverlaySource(UBound(OverlaySource) + 1)
                    OverlaySource(UBound(OverlaySource)) = MapSourceClass.MapSourceFromText(v)
                Case Else
                    If k.ToLower.StartsWith("mapsource") AndAlso IsNumber(k.Substring(9)) Then
                        MapSource(CInt(k.Substring(9))) = MapSourceClass.MapSourceFromText(v)
                    ElseIf k.ToLower.StartsWith("edvorgabenabschnitt") AndAlso IsNumber(k.Substring(19)) Then
                        EDVorgabenAbschnitt(CInt(k.Substring(19))) = v.Replace("|"c, Delimiter2)
                    Else
                        ' Settings only: the demo limits and the state are no keys of this file.
                        Dim f As FieldInfo = GetType(ModGlobals).GetField(k, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase)
                        If f Is Nothing OrElse f.IsLiteral OrElse f.Name.StartsWith("Demo") OrElse Not (f.FieldType.IsPrimitive Or f.FieldType Is GetType(String) Or f.FieldType Is GetType(Color)) Then Continue For
                        Try
                            f.SetValue(Nothing, If(f.FieldType Is GetType(Color), ColorTranslator.FromHtml(v), Convert.ChangeType(v, f.FieldType, ci)))
                        Catch ex As FormatException
                            ErrLogWrite("Konfiguration: " & zeile)
                        End Try
                    End If
            End Select
        Next
    End Sub
#End Region

#Region "Texthilfen"
    ''' <summary>Element idx of s split at Delim, or "" if there is none.</summary>
    Public Function GetElem(s As String, idx As Integer, Delim As String) As String
        If s Is Nothing Then Return ""
        Dim t() As String = Split(s, Delim)
        If idx < 0 Or idx > UBound(t) Then Return ""
        Return t(idx)
    End Function

    Private ReadOnly DatumFormat As String = "dd.MM.yy HH:mm:ss"

    ''' <summary>Parses a record time; empty or bad text gives 01.01.2000.</summary>
    Public Function XDate(s As String) As Date
        Dim d As Date
        If s IsNot Nothing AndAlso Date.TryParseExact(s.Trim, DatumFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        If s IsNot Nothing AndAlso Date.TryParse(s, New CultureInfo("de-DE"), DateTimeStyles.None, d) Then Return d
        Return New Date(2000, 1, 1)
    End Function

    ''' <summary>As XDate(s), with Vorgabe for empty or bad text.</summary>
    Public Function XDate(s As String, Vorgabe As Date) As Date
        Dim d As Date = XDate(s)
        Return If(d = New Date(2000, 1, 1), Vorgabe, d)
    End Function

    ''' <summary>Formats a time for a record.</summary>
    Public Function XDate(d As Date) As String
        Return d.ToString(DatumFormat, CultureInfo.InvariantCulture)
    End Function

    Public Function XDateStr(s As String, Format As String) As String
        Return XDate(s).ToString(Format, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Text between the first StartTag and the next EndTag, or "".</summary>
    Public Function XtractFirst(s As String, StartTag As String, EndTag As String) As String
        Dim a As Integer = s.IndexOf(StartTag)
        If a < 0 Then Return ""
        a += StartTag.Length
        Dim b As Integer = s.IndexOf(EndTag, a)
        If b < 0 Then Return ""
        Return s.Substring(a, b - a)
    End Function

    Public Function Xtract(s As String, StartTag As String, EndTag As String) As String
        Return XtractFirst(s, StartTag, EndTag)
    End Function

    ''' <summary>As XtractFirst, but without EndTag the rest of the text.</summary>
    Public Function XtractFirstLeer(s As String, StartTag As String, EndTag As String) As String
        Return XtractFirstLeer2(s, StartTag, EndTag, EndTag)
    End Function

    ''' <summary>As XtractFirstLeer, ending at whichever of the two ends comes first.</summary>
    Public Function XtractFirstLeer2(s As String, StartTag As String, End1 As String, End2 As String) As String
        Dim a As Integer = s.IndexOf(StartTag)
        If a < 0 Then Return ""
        a += StartTag.Length
        Dim b1 As Integer = s.IndexOf(End1, a), b2 As Integer = s.IndexOf(End2, a)
        If b1 < 0 Then b1 = s.Length
        If b2 < 0 Then b2 = s.Length
        Return s.Substring(a, Math.Min(b1, b2) - a)
    End Function

    Public Function StrCount(s As String, Teil As String) As Integer
        Return (s.Length - s.Replace(Teil, "").Length) \ Teil.Length
    End Function

    Public Function StrMultiply(s As String, n As Integer) As String
        Return New StringBuilder().Insert(0, s, Math.Max(0, n)).ToString
    End Function

    Public Function IsNumber(s As String) As Boolean
        Return s <> "" AndAlso s.All(Function(c) Char.IsDigit(c))
    End Function

    Public Sub Sleep(ms As Integer)
        Threading.Thread.Sleep(ms)
    End Sub

    Public Function FixURL(s As String) As String
        Return Uri.EscapeDataString(s)
    End Function

    ''' <summary>Takes the three separators and line breaks out of text a user typed.</summary>
    Public Function DelimX(s As String) As String
        Return s.Replace(Delimiter, " "c).Replace(Delimiter2, " "c).Replace(DelimiterCR, " "c).Replace(vbCrLf, " ").Replace(vbLf, " ")
    End Function

    ''' <summary>Deterministic hash of Laenge characters drawn from Zeichen.</summary>
    Public Function GetHash2(Text As String, Laenge As Integer, Zeichen As String) As String
        Dim h() As Byte = SHA256.Create.ComputeHash(Encoding.UTF8.GetBytes(Text))
        Dim sb As New StringBuilder
        For i As Integer = 0 To Laenge - 1
            sb.Append(Zeichen(h(i) Mod Zeichen.Length))
        Next
        Return sb.ToString
    End Function

    Public Function ZufallText(n As Integer) As String
        Const z As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim sb As New StringBuilder
        SyncLock Zufall
            For i As Integer = 1 To n
                sb.Append(z(Zufall.Next(z.Length)))
            Next
        End SyncLock
        Return sb.ToString
    End Function

    Public Function DblToString6(d As Double) As String
        Return d.ToString("0.000000", CultureInfo.InvariantCulture)
    End Function

    Public Function StringToDbl6(s As String) As Double
        Return Double.Parse(s, CultureInfo.InvariantCulture)
    End Function

    Public Function IntToString(v As Integer, Modus As Integer) As String
        Return v.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Function StringToInt(s As String) As Integer
        Return Integer.Parse(s, CultureInfo.InvariantCulture)
    End Function

    Public Function ToJSON(o As Object) As String
        Return New Web.Script.Serialization.JavaScriptSerializer With {.MaxJsonLength = Integer.MaxValue}.Serialize(o)
    End Function

    ''' <summary>Sorts records by their text; Nothing sorts last.</summary>
    Public Function CompareSpecial(a As String, b As String) As Integer
        If a Is Nothing Then Return If(b Is Nothing, 0, 1)
        If b Is Nothing Then Return -1
        Return String.CompareOrdinal(a, b)
    End Function

    ''' <summary>Removes a leading "0: " to "6: " section marker.</summary>
    Public Function FixAbschnitte(ByVal sText As String) As String
        Dim sNeu As String = ""
        If sText.StartsWith("0: ") Then
            sNeu = sText.Replace("0: ", "")
        ElseIf sText.StartsWith("1: ") Then
            sNeu = sText.Replace("1: ", "")
        ElseIf sText.StartsWith("2: ") Then
            sNeu = sText.Replace("2: ", "")
        ElseIf sText.StartsWith("3: ") Then
            sNeu = sText.Replace("3: ", "")
        ElseIf sText.StartsWith("4: ") Then
            sNeu = sText.Replace("4: ", "")
        ElseIf sText.StartsWith("5: ") Then
            sNeu = sText.Replace("5: ", "")
        ElseIf sText.StartsWith("6: ") Then
            sNeu = sText.Replace("6: ", "")
        Else
            sNeu = sText
        End If
        Return sNeu
    End Function
#End Region

#Region "Verschlüsselung"
    ''' <summary>
    ''' Wire format of both server links: AES-256 (key = SHA-256 of the key text) with a random IV,
    ''' written as Base64 of IV and cipher text, so a line holds no CR/LF. An empty key passes the
    ''' text through unchanged.
    ''' </summary>
    Public Function Encrypt(Text As String, Key As String) As String
        If Key = "" Then Return Text
        Using aes As Aes = Aes.Create()
            aes.Key = SHA256.Create.ComputeHash(Encoding.UTF8.GetBytes(Key))
            aes.GenerateIV()
            Dim b() As Byte = Encoding.UTF8.GetBytes(Text)
            Dim c() As Byte = aes.CreateEncryptor.TransformFinalBlock(b, 0, b.Length)
            Return Convert.ToBase64String(aes.IV.Concat(c).ToArray)
        End Using
    End Function

    ''' <summary>Reverses Encrypt; a line that is not valid cipher text gives "".</summary>
    Public Function Decrypt(Text As String, Key As String) As String
        If Key = "" Then Return Text
        Try
            Dim b() As Byte = Convert.FromBase64String(Text)
            Using aes As Aes = Aes.Create()
                aes.Key = SHA256.Create.ComputeHash(Encoding.UTF8.GetBytes(Key))
                aes.IV = b.Take(16).ToArray
                Return Encoding.UTF8.GetString(aes.CreateDecryptor.TransformFinalBlock(b, 16, b.Length - 16))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#Region "Grafik und Fenster"
    Public Function ImageScale(Bild As Image, Prozent As Integer) As Image
        If Bild Is Nothing Then Return Nothing
        Return New Bitmap(Bild, Math.Max(1, Bild.Width * Prozent \ 100), Math.Max(1, Bild.Height * Prozent \ 100))
    End Function

    Public Function ImageScale(Datei As String, Prozent As Integer, Optional Drehung As Integer = 0) As Image
        If Not File.Exists(Datei) Then Return Nothing
        Dim b As New Bitmap(ImageScale(Image.FromFile(Datei), Prozent))
        If Drehung = 0 Then Return b
        Dim r As New Bitmap(b.Width, b.Height)
        Using g As Graphics = Graphics.FromImage(r)
            g.TranslateTransform(b.Width / 2.0F, b.Height / 2.0F)
            g.RotateTransform(Drehung)
            g.DrawImage(b, -b.Width / 2.0F, -b.Height / 2.0F)
        End Using
        Return r
    End Function

    ''' <summary>Moves a saved window position back onto a visible screen.</summary>
    Public Function SetOnScreen(p As Point) As Point
        For Each s As Screen In Screen.AllScreens
            If s.WorkingArea.Contains(p) Then Return p
        Next
        Return Screen.PrimaryScreen.WorkingArea.Location
    End Function

    ''' <summary>The largest font up to MaxPt that fits Text into Box.</summary>
    Public Function FontFit(g As Graphics, Text As String, Box As SizeF, MaxPt As Single, Stil As FontStyle) As Font
        For pt As Single = MaxPt To 6 Step -1
            Dim f As New Font("Arial", pt, Stil)
            Dim s As SizeF = g.MeasureString(Text, f)
            If s.Width <= Box.Width Or pt = 6 Then Return f
            f.Dispose()
        Next
        Return New Font("Arial", 6, Stil)
    End Function

    Private FzgTZBitmapColl As New Dictionary(Of String, Bitmap)

    ''' <summary>Image of a tactical-symbol file (cached); a blank one if the file is missing.</summary>
    Public Function FzgTZBitmap(Datei As String) As Bitmap
        If Not FzgTZBitmapColl.ContainsKey(Datei) Then
            Dim f As String = Datei
            FzgTZBitmapColl(Datei) = If(File.Exists(f), New Bitmap(Image.FromFile(f), 32, 32), New Bitmap(32, 32))
        End If
        Return FzgTZBitmapColl(Datei)
    End Function

    Public Function DefaultPrinterName() As String
        Return New Drawing.Printing.PrinterSettings().PrinterName
    End Function

    Public Sub ErrLogWrite(Meldung As String)
        Try
            File.AppendAllText("Fehler.log", Now.ToString("dd.MM.yyyy HH:mm:ss") & " " & Meldung & vbCrLf, Encoding.Default)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Fahrzeuge"
    Private Function FzgAusFMS(FMS As String) As FahrzeugClass
        If FMScoll.Contains(FMS) Then Return FMScoll(FMS)
        Return Fzg.FirstOrDefault(Function(f) f IsNot Nothing AndAlso f.FMS = FMS)
    End Function

    Public Function NameFMS(FMS As String) As String
        Dim f As FahrzeugClass = FzgAusFMS(FMS)
        Return If(f Is Nothing OrElse f.Name = "", FMS, f.Name)
    End Function

    Public Function FzgName(FMS As String) As String
        Return NameFMS(FMS)
    End Function

    Public Function FzgFunkrufName(FMS As String) As String
        Dim f As FahrzeugClass = FzgAusFMS(FMS)
        Return If(f Is Nothing OrElse f.Funkrufname = "", FMS, f.Funkrufname)
    End Function

    Public Function FzgKennungAusFunkrufName(Funkruf As String) As String
        Dim f As FahrzeugClass = Fzg.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.Funkrufname = Funkruf)
        Return If(f Is Nothing, "", f.FMS)
    End Function

    Public Function FzgKennungAusFunkrufNameColl(Funkruf As String) As String
        For Each f As FahrzeugClass In FMScoll
            If f.Funkrufname = Funkruf Then Return f.FMS
        Next
        Return ""
    End Function

    ''' <summary>Leadership level of a function name (from Funktionen.txt).</summary>
    Public Function PersFktFuehrung(Funktion As String) As Integer
        Dim f As EDokuFunktionClass = edPersFunkt.FirstOrDefault(Function(x) x IsNot Nothing AndAlso x.Name = Funktion)
        Return If(f Is Nothing, 0, f.Fuehrung)
    End Function
#End Region

#Region "Einsatzdokumentation"
    ''' <summary>Notes that the data of incident EID changed now.</summary>
    Public Sub UpdateTimestamp(EID As String, Coll As Collection)
        If Coll.Contains(EID) Then Coll.Remove(EID)
        Coll.Add(New EDokuTimestampClass With {.EID = EID, .TS = Now}, EID)
    End Sub

    ''' <summary>True if incident EID changed after tsLast; tsLast then moves on.</summary>
    Public Function CheckTimestamp(EID As String, Coll As Collection, ByRef tsLast As Date) As Boolean
        If Not Coll.Contains(EID) Then Return False
        Dim ts As EDokuTimestampClass = Coll(EID)
        If ts.TS <= tsLast Then Return False
        tsLast = ts.TS
        Return True
    End Function

    ''' <summary>Index of incident EID in EListe, else the first free slot.</summary>
    Public Function EListeNr(EID As String) As Integer
        Dim frei As Integer = -1
        For i As Integer = 0 To UBound(EListe)
            If EListe(i) Is Nothing Then
                If frei < 0 Then frei = i
            ElseIf EListe(i).EID = EID Then
                Return i
            End If
        Next
        Return frei
    End Function

    Public Sub ChatClientListeAdd(ClientID As String, ChatUser As String, EID As String)
        If ChatClientListe.Contains(ClientID) Then ChatClientListe.Remove(ClientID)
        ChatClientListe.Add(New EDokuChatClientListeClass(ClientID, ChatUser, EID), ClientID)
    End Sub

    Public Sub ChatClientListeRemoveEins(ClientID As String, ChatUser As String, EID As String)
        If ChatClientListe.Contains(ClientID) Then ChatClientListe.Remove(ClientID)
    End Sub

    Public Sub GruppenListeAdd(Eintrag As String)
        Dim g As New EDokuGruppenListeClass(Eintrag)
        If GruppenListe.Contains(g.ID) Then GruppenListe.Remove(g.ID)
        GruppenListe.Add(g, g.ID)
    End Sub

    ''' <summary>
    ''' Gibt des Aktuellen Status für eine Einheit zurück über Einsatz und Rufamn Einheit
    ''' </summary>
    ''' <param name="Einsatz"></param>
    ''' <param name="Rufname"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StatusAktuell(ByVal Einsatz As EDokuClass, ByVal Rufname As String) As Integer
        For i As Integer = LBound(Einsatz.Einheiten) To UBound(Einsatz.Einheiten)
            If Einsatz.Einheiten(i) IsNot Nothing Then
                If Einsatz.Einheiten(i).Trim <> "" Then

                    Dim FahrzeugStr() As String = Einsatz.Einheiten(i).Split(Delimiter2)

                    If UBound(FahrzeugStr) > 4 Then ' Kein Array bilden.
                        If FahrzeugStr(0) = Rufname Then
                            Return StatusAktuell(Einsatz.Einheiten(i))
                        End If
                    End If
                End If
            End If
        Next
        ' 0 means the call name is not in this incident. The string overload returns 10 for an
        ' unreadable entry instead.
        Return 0 'Nicht definiert   
    End Function

    ''' <summary>
    ''' Gibt des Aktuellen Status für eine Einheit zurück über ED-String
    ''' </summary>
    ''' <param name="EDstr"></param>
    ''' <returns></returns>
    ''' <remarks>0 == Nichts</remarks>
    Public Function StatusAktuell(ByVal EDstr As String) As Integer
        Dim Ret As Integer = 10
        Dim FahrzeugStr() As String = EDstr.Split(Delimiter2)

        ' Fewer than 14 fields leaves the default 10. UpdateEinheiten treats that as above 8 and
        ' files the unit in the available list.
        If UBound(FahrzeugStr) > 12 Then ' Kein Array bilden.
            'Status prüfen
            Dim dtNow As Date = CDate("01.01.2000 00:00:00")
            ' Fields 6 to 13 hold the transition times and the latest one decides the status.
            ' Fields tested with >= win a tie against an earlier field, those tested with > lose
            ' it: if fields 6 and 7 carry the same time the result is 4, but if field 8 equals
            ' field 7 it stays 4.
            If XDate(FahrzeugStr(6)) >= dtNow Then dtNow = XDate(FahrzeugStr(6)) : Ret = 3 'übergang zu status 3 (Ausgerückt) FMS 6
            If XDate(FahrzeugStr(7)) >= dtNow Then dtNow = XDate(FahrzeugStr(7)) : Ret = 4 'übergang zu status 4 (Angekommen) FMS 6
            If XDate(FahrzeugStr(8)) > dtNow Then dtNow = XDate(FahrzeugStr(8)) : Ret = 1 'übergang zu status 1 (Frei) FMS 5 1
            If XDate(FahrzeugStr(9)) > dtNow Then dtNow = XDate(FahrzeugStr(9)) : Ret = 2 'übergang zu status 2 (Auftrag) FMS 5 0
            If XDate(FahrzeugStr(10)) >= dtNow Then dtNow = XDate(FahrzeugStr(10)) : Ret = 7 'übergang zu status 7 (zum RTW) FMS 5
            If XDate(FahrzeugStr(11)) >= dtNow Then dtNow = XDate(FahrzeugStr(11)) : Ret = 8 'übergang zu status 8 (am RTW) FMS 5
            If XDate(FahrzeugStr(12)) > dtNow Then dtNow = XDate(FahrzeugStr(12)) : Ret = 11 'übergang zu status 11 () FMS ?
            If XDate(FahrzeugStr(13)) > dtNow Then dtNow = XDate(FahrzeugStr(13)) : Ret = 12 'übergang zu status 12 () FMS ?
            ' A >= test can match the baseline itself and set a status while dtNow stays at the
            ' baseline. This resets such a result to 10, so only a time after the baseline counts.
            If dtNow = CDate("01.01.2000 00:00:00") Then Ret = 10 'Neu Anm wird kein ED-Element
        End If
        Return Ret
    End Function
#End Region

#Region "Geodaten"
    ''' <summary>Google geocoding (XML) of an address near Center; the raw reply, or "".</summary>
    Public Function GeoCodev3(Adresse As String, Center As PointF) As String
        Dim ci As New CultureInfo("en-US")
        Return GeoCodeAbfrage(Adresse, If(Center.X = 0, "", "&bounds=" & (Center.Y - 0.2).ToString(ci) & "," & (Center.X - 0.3).ToString(ci) & "|" & (Center.Y + 0.2).ToString(ci) & "," & (Center.X + 0.3).ToString(ci)))
    End Function

    Public Function GeoCodev3(Adresse As String, pUL As PointF, pLR As PointF) As String
        Dim ci As New CultureInfo("en-US")
        Return GeoCodeAbfrage(Adresse, "&bounds=" & pLR.Y.ToString(ci) & "," & pUL.X.ToString(ci) & "|" & pUL.Y.ToString(ci) & "," & pLR.X.ToString(ci))
    End Function

    Private Function GeoCodeAbfrage(Adresse As String, Bounds As String) As String
        Try
            Using wc As New CGWebClient With {.Proxy = HTTPProxy, .Encoding = Encoding.UTF8, .Timeout = 10000}
                Return wc.DownloadString("http://maps.googleapis.com/maps/api/geocode/xml?address=" & FixURL(Adresse) & Bounds & "&language=de&key=" & GoogleGeoCodeAPIKey)
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function Entfernung(lat1 As Double, lon1 As Double, lat2 As Double, lon2 As Double) As Double
        Return GISClass.Entfernung(lat1, lon1, lat2, lon2)
    End Function

    Public Function EntfernungFormatted(lat1 As Double, lon1 As Double, lat2 As Double, lon2 As Double) As String
        Return GISClass.EntfernungFormatted(lat1, lon1, lat2, lon2)
    End Function

    Public Function DecodeGeoLocResult(s As String) As GeoLocation()
        Return MapAPIClass.DecodeGeoLocResult(s)
    End Function

    Private Const MGRSSpalten As String = "ABCDEFGHJKLMNPQRSTUVWXYZ"
    Private Const MGRSZeilen As String = "ABCDEFGHJKLMNPQRSTUV"

    ''' <summary>MGRS reference (zone+band, 100 km square, 5+5 digits) of a UTM position.</summary>
    Public Function utm2mgr(ZoneBand As String, East7 As String, North7 As String) As String
        Dim zone As Integer = CInt(Val(ZoneBand)), e As Integer = CInt(Val(East7)), n As Integer = CInt(Val(North7))
        Dim sp As Integer = ((zone - 1) Mod 3) * 8 + e \ 100000 - 1
        Dim ze As Integer = (n \ 100000 + If(zone Mod 2 = 0, 5, 0)) Mod 20
        Return ZoneBand.PadLeft(3, "0"c) & MGRSSpalten(sp) & MGRSZeilen(ze) & (e Mod 100000).ToString("00000") & (n Mod 100000).ToString("00000")
    End Function

    ''' <summary>UTM easting (X) and northing (Y) of an MGRS reference "32UMA", e5, n5.</summary>
    Public Function mgr2utm(ZoneBandQuadrat As String, East5 As String, North5 As String) As PointF
        Dim zone As Integer = CInt(Val(ZoneBandQuadrat.Substring(0, 2)))
        Dim band As Integer = "CDEFGHJKLMNPQRSTUVWX".IndexOf(ZoneBandQuadrat(2))
        Dim e As Integer = (MGRSSpalten.IndexOf(ZoneBandQuadrat(3)) - ((zone - 1) Mod 3) * 8 + 1) * 100000 + CInt(Val(East5))
        Dim zeile As Integer = (MGRSZeilen.IndexOf(ZoneBandQuadrat(4)) - If(zone Mod 2 = 0, 5, 0) + 20) Mod 20
        ' The row letters repeat every 2000 km; the band's lowest northing picks the cycle.
        Dim bandN As Double = (band * 8 - 80) * 110946.0
        Dim n As Double = zeile * 100000 + CInt(Val(North5))
        While n < bandN - 100000 : n += 2000000 : End While
        Return New PointF(e, CSng(n))
    End Function
#End Region

#Region "Einheitenstatus"
    ''' <summary>Sets status Status of unit Funkruf in incident EID (its time field) and sends it.</summary>
    Public Sub SetzeEinhStatus(EID As String, Funkruf As String, Status As Integer, Optional Zeit As Date = Nothing)
        If EDAkt.EID = EID Then
            SetzeEinhStatusEDakt(Funkruf, Status, Zeit)
        ElseIf EinsatzColl.Contains(EID) Then
            SetzeEinhStatusIn(EinsatzColl(EID), Funkruf, Status, Zeit)
        End If
    End Sub

    Public Sub SetzeEinhStatusEDakt(Funkruf As String, Status As Integer, Optional Zeit As Date = Nothing)
        SetzeEinhStatusIn(EDAkt, Funkruf, Status, Zeit)
    End Sub

    ''' <summary>Sets the status in every other incident where the unit stands and its current status is one of Stati ("$3$4$").</summary>
    Public Sub SetzeEinhStatusAndere(EID As String, Funkruf As String, Status As Integer, Zeit As Date, Stati As String)
        For Each e As EDokuClass In EinsatzColl
            If e.EID <> EID AndAlso Stati.Contains("$" & StatusAktuell(e, Funkruf) & "$") Then SetzeEinhStatusIn(e, Funkruf, Status, Zeit)
        Next
    End Sub

    Private Sub SetzeEinhStatusIn(E As EDokuClass, Funkruf As String, Status As Integer, Zeit As Date)
        ' Time fields 6 to 13 of a unit record by status (see StatusAktuell); 99 removes the unit.
        Dim feld As Integer = Array.IndexOf(New Integer() {3, 4, 1, 2, 7, 8, 11, 12}, Status)
        If feld < 0 And Status <> 99 Then Exit Sub
        If Zeit = Nothing Then Zeit = Now
        ' A unit not yet in the incident joins it with its record from the open incident, or a new one.
        Dim rec As String = EinheitRecord(E, Funkruf)
        If rec Is Nothing Then rec = EinheitRecord(EDAkt, Funkruf)
        If rec Is Nothing Then rec = New EDokuFahrzeugClass With {.Name = Funkruf, .FMS = FzgKennungAusFunkrufName(Funkruf)}.ToString
        Dim t() As String = rec.Split(Delimiter2)
        If UBound(t) < 13 Then ReDim Preserve t(13)
        If feld >= 0 Then t(6 + feld) = XDate(Zeit)
        rec = String.Join(Delimiter2, t)
        Dim Aktion As String = If(Status = 99, "-", "+")
        If E Is EDAkt Then
            FrmEDoku.EinheitenUpdate(rec, True, Aktion)
        Else
            FrmEDoku.EinheitenUpdateOther(rec, E, Aktion)
            FrmEDoku.SendeUpdate(E.EID, 42, rec, Aktion, "")
        End If
        edChangedTELfzg = 1
    End Sub

    Private Function EinheitRecord(E As EDokuClass, Funkruf As String) As String
        Return E.Einheiten.FirstOrDefault(Function(x) x IsNot Nothing AndAlso GetElem(x, 0, Delimiter2) = Funkruf)
    End Function
#End Region

End Module

''' <summary>
''' Licence of this installation, built from the configured key. This source holds no key
''' check, so every key - and no key - leaves the program unlicensed: demo mode, no TEL module.
''' </summary>
Public Class LicenceClass
    Public ReadOnly KeyString As String
    Public ReadOnly Name As String = "DEMO"
    Public ReadOnly Expiration As Date = Date.MaxValue
    Public ReadOnly TELModul As Boolean = False

    Public Sub New(Key As String)
        KeyString = Key
    End Sub
End Class
