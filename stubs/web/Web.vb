' Web.vb: stand-in for the outside web services that MITARO reaches through CGWebClient (HTTPProxy):
' map tiles, Google Geocoding v3 (XML, also reverse), Nominatim search, Google Directions (JSON and XML),
' OpenWeatherMap (XML), geonames astergdem (elevation), the 11880 phone book (HTML + vCard) and the
' static map images (staticmap.openstreetmap.de, Mapbox static). It is an HTTP proxy on 127.0.0.1 that answers
' each request itself from its own data files (orte.txt, daten.txt, telefon.vcf) and also serves the tiles
' directly at http://127.0.0.1:<port>/tiles/{z}/{x}/{y}.png. HTTPS (CONNECT) gets 501, unless --cert names a
' PKCS#12 file made by zertifikat.sh: then it ends the TLS itself as the requested host (Mono must trust that CA).
' Start: mono Web.exe [--port 8088] [--cert web.pfx]
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Module Web

    ''' <summary>One line of orte.txt: a town centre (Strasse = "") or a street from A to B.</summary>
    Class Eintrag
        Public Ort, PLZ, Ortsteil, Strasse As String
        Public HnrBis As Integer
        Public LatA, LonA, LatB, LonB As Double
    End Class

    ''' <summary>A geocoding hit: Typ is the Google result type (street_address, route, locality, sublocality).</summary>
    Class Treffer
        Public E As Eintrag
        Public Typ As String
        Public Hnr As String = ""
        Public Lat, Lon As Double
    End Class

    ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    ReadOnly Sperre As New Object
    Dim Eintraege As New List(Of Eintrag)
    Dim Hoehen As New List(Of String())
    Dim Wetter As New List(Of String())
    Dim VCards As New List(Of String)
    Dim Zertifikat As System.Security.Cryptography.X509Certificates.X509Certificate2

    Sub Main(args As String())
        Dim port As Integer = 8088
        For i = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--cert" Then Zertifikat = New System.Security.Cryptography.X509Certificates.X509Certificate2(args(i + 1), "")
        Next
        Dim dir = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        For Each z In File.ReadAllLines(Path.Combine(dir, "orte.txt"))
            If z.StartsWith("#") OrElse z.Trim = "" Then Continue For
            Dim f = z.Split(";"c)
            Dim e As New Eintrag With {.Ort = f(0), .PLZ = f(1), .Ortsteil = f(2), .Strasse = f(3), .HnrBis = CInt(Val(f(4))), .LatA = Zahl(f(5)), .LonA = Zahl(f(6))}
            e.LatB = If(f.Length > 8, Zahl(f(7)), e.LatA)
            e.LonB = If(f.Length > 8, Zahl(f(8)), e.LonA)
            Eintraege.Add(e)
        Next
        For Each z In File.ReadAllLines(Path.Combine(dir, "daten.txt"))
            If z.StartsWith("hoehe;") Then Hoehen.Add(z.Split(";"c))
            If z.StartsWith("wetter;") Then Wetter.Add(z.Split(";"c))
        Next
        Dim vcf = File.ReadAllText(Path.Combine(dir, "telefon.vcf")).Replace(vbCr, "")
        For Each m As Match In Regex.Matches(vcf, "BEGIN:VCARD\n.*?END:VCARD\n", RegexOptions.Singleline)
            VCards.Add(m.Value.Replace(vbLf, vbCrLf))
        Next

        Dim srv As New TcpListener(IPAddress.Loopback, port)
        srv.Start()
        Console.WriteLine("Web-Stand-in auf http://127.0.0.1:" & port & "/ (Proxy und /tiles/{z}/{x}/{y}.png)")
        Do
            Dim c = srv.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Bediene(c))
        Loop
    End Sub

    ''' <summary>
    ''' Answers one request: proxy form "GET http://host/...", direct "GET /...", or with --cert an HTTPS tunnel
    ''' (CONNECT host:443), whose TLS it ends itself as that host before reading the request inside.
    ''' </summary>
    Sub Bediene(c As TcpClient)
        Try
            Using c
                Dim s As Stream = c.GetStream()
                Dim host = "127.0.0.1", schema = "http://"
                Dim teile = LiesAnfrage(s, host)
                If teile(0) = "CONNECT" AndAlso Zertifikat IsNot Nothing Then
                    Dim ok = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    s.Write(ok, 0, ok.Length)
                    Dim ssl As New System.Net.Security.SslStream(s)
                    ssl.AuthenticateAsServer(Zertifikat, False, System.Security.Authentication.SslProtocols.Tls12, False)
                    s = ssl
                    schema = "https://"
                    teile = LiesAnfrage(s, host)
                End If
                Dim status = "200 OK", typ = "", daten As Byte() = Nothing
                If teile(0) = "CONNECT" Then
                    status = "501 Not Implemented"
                Else
                    Dim u As New Uri(If(teile(1).StartsWith("/"), schema & host & teile(1), teile(1)))
                    SyncLock Sperre
                        daten = Antwort(u, typ)
                    End SyncLock
                    If daten Is Nothing Then status = "404 Not Found"
                End If
                Console.WriteLine(status.Substring(0, 3) & " " & teile(0) & " " & If(teile(1).StartsWith("/"), schema & host, "") & teile(1))
                If daten Is Nothing Then
                    daten = Encoding.UTF8.GetBytes(status)
                    typ = "text/plain; charset=utf-8"
                End If
                Dim kopf = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: " & typ & vbCrLf &
                    "Content-Length: " & daten.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                s.Write(kopf, 0, kopf.Length)
                s.Write(daten, 0, daten.Length)
                s.Flush()
            End Using
        Catch ex As Exception
            Console.WriteLine("Fehler: " & ex.Message)
        End Try
    End Sub

    ''' <summary>Reads the request line and the headers (keeping Host); returns method, target, version.</summary>
    Function LiesAnfrage(s As Stream, ByRef host As String) As String()
        Dim teile = LiesZeile(s).Split(" "c)
        Do
            Dim h = LiesZeile(s)
            If h = "" Then Exit Do
            If h.ToLower.StartsWith("host:") Then host = h.Substring(5).Trim
        Loop
        Return teile
    End Function

    Function LiesZeile(s As Stream) As String
        Dim sb As New StringBuilder
        Do
            Dim b = s.ReadByte()
            If b < 0 OrElse b = 10 Then Exit Do
            If b <> 13 Then sb.Append(ChrW(b))
        Loop
        Return sb.ToString
    End Function

    ''' <summary>Picks the answer by the request path (the host is not needed); Nothing gives 404.</summary>
    Function Antwort(u As Uri, ByRef typ As String) As Byte()
        Dim p = Parameter(u)
        Dim pfad = Uri.UnescapeDataString(u.AbsolutePath)
        Dim m = Regex.Match(pfad, "^/tiles/(\d+)/(\d+)/(\d+)\.png$")
        Dim xml = "text/xml; charset=utf-8"
        If m.Success Then
            typ = "image/png"
            Return Png(Kachel(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value)))
        ElseIf pfad = "/maps/api/geocode/xml" Then
            typ = xml
            If Arg(p, "latlng") <> "" Then Return Utf8(GeoXml(Umgekehrt(Arg(p, "latlng"))))
            Return Utf8(GeoXml(Suche(Arg(p, "address"))))
        ElseIf pfad = "/maps/api/directions/json" Or pfad = "/maps/api/directions/xml" Then
            typ = If(pfad.EndsWith("xml"), xml, "application/json; charset=utf-8")
            Return Utf8(Route(Arg(p, "origin"), Arg(p, "destination"), pfad.EndsWith("xml")))
        ElseIf pfad = "/search" Then
            typ = xml
            Return Utf8(Nominatim(Arg(p, "q")))
        ElseIf pfad = "/data/2.5/weather" Then
            typ = xml
            Return Utf8(WetterXml(Zahl(Arg(p, "lat")), Zahl(Arg(p, "lon"))))
        ElseIf pfad = "/astergdemXML" Then
            typ = xml
            Return Utf8(HoeheXml(Zahl(Arg(p, "lat")), Zahl(Arg(p, "lng"))))
        ElseIf pfad = "/telefonbuch/index/search" Then
            typ = "text/html; charset=utf-8"
            Return Utf8(Telefonbuch(p))
        ElseIf pfad.EndsWith(".vcf") AndAlso Val(Arg(p, "entry")) < VCards.Count Then
            typ = "text/x-vcard; charset=utf-8"
            Return Utf8(VCards(CInt(Val(Arg(p, "entry")))))
        ElseIf pfad = "/staticmap.php" Then
            ' center=lat,lon&zoom=17&size=WxH&markers=lat,lon,ol-marker
            Dim c = Arg(p, "center").Split(","c), g = Arg(p, "size").Split("x"c), mk = Arg(p, "markers").Split(","c)
            typ = "image/png"
            Return Png(Karte(Zahl(c(0)), Zahl(c(1)), CInt(Val(Arg(p, "zoom"))), CInt(g(0)), CInt(g(1)), Zahl(mk(0)), Zahl(mk(1))))
        ElseIf pfad.Contains("/static/") Then
            ' Mapbox: /styles/v1/mapbox/streets-v11/static/pin-m-...(lon,lat)/lon,lat,zoom/WxH
            m = Regex.Match(pfad, "/static/(?:[^/]*\((-?[\d.]+),(-?[\d.]+)\)/)?(-?[\d.]+),(-?[\d.]+),([\d.]+)[^/]*/(\d+)x(\d+)")
            If Not m.Success Then Return Nothing
            Dim gr = Function(i As Integer) Zahl(m.Groups(i).Value)
            Dim pin = m.Groups(1).Success
            typ = "image/png"
            Return Png(Karte(gr(4), gr(3), CInt(gr(5)), CInt(gr(6)), CInt(gr(7)), If(pin, gr(2), 0), If(pin, gr(1), 0)))
        End If
        Return Nothing
    End Function

#Region " Geocoding "
    Function Norm(s As String) As String
        Return s.ToLower.Replace("strasse", "straße").Replace("str.", "straße")
    End Function

    ''' <summary>
    ''' Finds an address in orte.txt: a street named in it (limited to a town or district named in it) gives
    ''' street_address with the interpolated house number, or route at the street's middle without a number;
    ''' only a town or district gives its centre.
    ''' </summary>
    Function Suche(adresse As String) As List(Of Treffer)
        Dim q = Norm(adresse)
        Dim liste As New List(Of Treffer)
        Dim orte = Eintraege.Where(Function(e) e.Strasse = "" AndAlso q.Contains(Norm(If(e.Ortsteil <> "", e.Ortsteil, e.Ort)))).ToList
        Dim strassen = Eintraege.Where(Function(e) e.Strasse <> "" AndAlso q.Contains(Norm(e.Strasse)) AndAlso
                (orte.Count = 0 OrElse orte.Any(Function(o) o.Ort = e.Ort))).ToList
        ' "Obere Hauptstraße" also contains "Hauptstraße": keep only the longest name.
        strassen.RemoveAll(Function(e) strassen.Any(Function(o) o.Strasse.Length > e.Strasse.Length AndAlso Norm(o.Strasse).Contains(Norm(e.Strasse))))
        For Each e In strassen
            Dim m = Regex.Match(q.Replace(Norm(e.Strasse), " "), "(?<!\d)(\d{1,4}[a-z]?)\b")
            If m.Success Then
                liste.Add(Hausnummer(e, m.Value))
            Else
                liste.Add(New Treffer With {.E = e, .Typ = "route", .Lat = (e.LatA + e.LatB) / 2, .Lon = (e.LonA + e.LonB) / 2})
            End If
        Next
        If liste.Count = 0 Then
            ' The district before the town, so "Oberdorf, Musterstadt" finds Oberdorf.
            For Each o In orte.OrderBy(Function(e) If(e.Ortsteil <> "", 0, 1)).Take(1)
                liste.Add(New Treffer With {.E = o, .Typ = If(o.Ortsteil <> "", "sublocality", "locality"), .Lat = o.LatA, .Lon = o.LonA})
            Next
        End If
        Return liste
    End Function

    Function Hausnummer(e As Eintrag, hnr As String) As Treffer
        Dim t = Math.Min(1, Math.Max(0, (Val(hnr) - 1) / Math.Max(1, e.HnrBis - 1)))
        Return New Treffer With {.E = e, .Typ = "street_address", .Hnr = hnr, .Lat = e.LatA + t * (e.LatB - e.LatA), .Lon = e.LonA + t * (e.LonB - e.LonA)}
    End Function

    ''' <summary>Reverse geocoding of "lat,lng": the nearest point of the nearest street, that street, and its town.</summary>
    Function Umgekehrt(latlng As String) As List(Of Treffer)
        Dim f = latlng.Split(","c)
        Dim lat = Zahl(f(0)), lon = Zahl(f(1)), k = Math.Cos(lat * Math.PI / 180)
        Dim bester As Eintrag = Nothing, bestT, bestD As Double
        For Each e In Eintraege.Where(Function(x) x.Strasse <> "")
            ' Nearest point on the segment, in a local plane (longitude scaled by cos(lat)).
            Dim dx = (e.LonB - e.LonA) * k, dy = e.LatB - e.LatA
            Dim t = Math.Min(1, Math.Max(0, (((lon - e.LonA) * k) * dx + (lat - e.LatA) * dy) / (dx * dx + dy * dy)))
            Dim d = Abstand(lat, lon, e.LatA + t * (e.LatB - e.LatA), e.LonA + t * (e.LonB - e.LonA))
            If bester Is Nothing OrElse d < bestD Then bester = e : bestT = t : bestD = d
        Next
        Dim liste As New List(Of Treffer)
        If bester Is Nothing Then Return liste
        liste.Add(Hausnummer(bester, CStr(Math.Round(1 + bestT * (bester.HnrBis - 1)))))
        liste.Add(New Treffer With {.E = bester, .Typ = "route", .Lat = (bester.LatA + bester.LatB) / 2, .Lon = (bester.LonA + bester.LonB) / 2})
        Dim ort = Eintraege.First(Function(x) x.Strasse = "" AndAlso x.Ort = bester.Ort AndAlso x.Ortsteil = "")
        liste.Add(New Treffer With {.E = ort, .Typ = "locality", .Lat = ort.LatA, .Lon = ort.LonA})
        Return liste
    End Function

    Function Formatiert(t As Treffer) As String
        Dim s = Trim(t.E.Strasse & " " & t.Hnr)
        Return If(s <> "", s & ", ", "") & t.E.PLZ & " " & t.E.Ort & If(t.E.Ortsteil <> "", "-" & t.E.Ortsteil, "") & ", Deutschland"
    End Function

    ''' <summary>Google Geocoding v3 XML, as DecodeGeoLocResult and FrmGeo.GeoCodeReverseXML read it.</summary>
    Function GeoXml(liste As List(Of Treffer)) As String
        Dim sb As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<GeocodeResponse>" & vbLf)
        sb.Append(" <status>" & If(liste.Count > 0, "OK", "ZERO_RESULTS") & "</status>" & vbLf)
        For Each t In liste
            sb.Append(" <result>" & vbLf & "  <type>" & t.Typ & "</type>" & vbLf)
            If t.Typ.EndsWith("locality") Then sb.Append("  <type>political</type>" & vbLf)
            sb.Append("  <formatted_address>" & Formatiert(t) & "</formatted_address>" & vbLf)
            If t.Hnr <> "" Then Komponente(sb, t.Hnr, t.Hnr, "street_number")
            If t.E.Strasse <> "" Then Komponente(sb, t.E.Strasse, t.E.Strasse, "route")
            If t.E.Ortsteil <> "" Then Komponente(sb, t.E.Ortsteil, t.E.Ortsteil, "sublocality_level_1", "sublocality", "political")
            Komponente(sb, t.E.Ort, t.E.Ort, "locality", "political")
            Komponente(sb, "Hessen", "HE", "administrative_area_level_1", "political")
            Komponente(sb, "Deutschland", "DE", "country", "political")
            Komponente(sb, t.E.PLZ, t.E.PLZ, "postal_code")
            Dim art = If(t.Typ = "street_address", "RANGE_INTERPOLATED", If(t.Typ = "route", "GEOMETRIC_CENTER", "APPROXIMATE"))
            sb.Append("  <geometry>" & vbLf & "   <location>" & vbLf & "    <lat>" & F(t.Lat) & "</lat>" & vbLf & "    <lng>" & F(t.Lon) & "</lng>" & vbLf &
                      "   </location>" & vbLf & "   <location_type>" & art & "</location_type>" & vbLf & "  </geometry>" & vbLf & " </result>" & vbLf)
        Next
        Return sb.Append("</GeocodeResponse>" & vbLf).ToString
    End Function

    Sub Komponente(sb As StringBuilder, lang As String, kurz As String, ParamArray typen As String())
        sb.Append("  <address_component>" & vbLf & "   <long_name>" & lang & "</long_name>" & vbLf & "   <short_name>" & kurz & "</short_name>" & vbLf)
        For Each t In typen
            sb.Append("   <type>" & t & "</type>" & vbLf)
        Next
        sb.Append("  </address_component>" & vbLf)
    End Sub

    ''' <summary>Nominatim search XML, as FrmGeo.Nominatim reads it (class building/place/highway).</summary>
    Function Nominatim(q As String) As String
        Dim sb As New StringBuilder("<?xml version=""1.0"" encoding=""UTF-8"" ?>" & vbLf & "<searchresults querystring='" & System.Security.SecurityElement.Escape(q) & "'>" & vbLf)
        Dim id = 1
        For Each t In Suche(q)
            Dim kl = If(t.Typ = "street_address", "class='building' type='yes'", If(t.Typ = "route", "class='highway' type='residential'", "class='place' type='" & If(t.E.Ortsteil <> "", "suburb", "town") & "'"))
            sb.Append("<place place_id='" & id & "' lat='" & F(t.Lat) & "' lon='" & F(t.Lon) & "' display_name='" & Formatiert(t) & "' " & kl & ">")
            If t.Hnr <> "" Then sb.Append("<house_number>" & t.Hnr & "</house_number>")
            If t.E.Strasse <> "" Then sb.Append("<road>" & t.E.Strasse & "</road>")
            If t.E.Ortsteil <> "" Then sb.Append("<suburb>" & t.E.Ortsteil & "</suburb>")
            sb.Append("<town>" & t.E.Ort & "</town><state>Hessen</state><postcode>" & t.E.PLZ & "</postcode><country>Deutschland</country><country_code>de</country_code></place>" & vbLf)
            id += 1
        Next
        Return sb.Append("</searchresults>" & vbLf).ToString
    End Function
#End Region

#Region " Route, Wetter, Höhe, Telefonbuch "
    ''' <summary>A point given as "lat,lng" or as an address found in orte.txt; Nothing when neither.</summary>
    Function Punkt(s As String) As Treffer
        Dim m = Regex.Match(s, "^\s*(-?\d+(?:\.\d+)?)\s*,\s*(-?\d+(?:\.\d+)?)\s*$")
        If m.Success Then Return New Treffer With {.Lat = Zahl(m.Groups(1).Value), .Lon = Zahl(m.Groups(2).Value)}
        Return Suche(s).FirstOrDefault
    End Function

    ''' <summary>
    ''' Google Directions: the distance is the great-circle distance of the two points (duration at 50 km/h), the
    ''' route the straight line. JSON keeps Google's spacing ("status" : "OK") that the callers match as text.
    ''' </summary>
    Function Route(von As String, nach As String, alsXml As Boolean) As String
        Dim a = Punkt(von), b = Punkt(nach)
        If a Is Nothing Or b Is Nothing Then
            If alsXml Then Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<DirectionsResponse>" & vbLf & " <status>NOT_FOUND</status>" & vbLf & "</DirectionsResponse>" & vbLf
            Return "{" & vbLf & "   ""routes"" : []," & vbLf & "   ""status"" : ""NOT_FOUND""" & vbLf & "}" & vbLf
        End If
        Dim meter = CInt(Math.Round(Abstand(a.Lat, a.Lon, b.Lat, b.Lon)))
        Dim sek = CInt(meter / 50000.0 * 3600)
        Dim kmText = (meter / 1000).ToString("0.0", CultureInfo.GetCultureInfo("de-DE")) & " km"
        Dim minText = Math.Max(1, CInt(sek / 60)) & " Min."
        Dim linie = Polyline(a.Lat, a.Lon) & Polyline(b.Lat, b.Lon, a.Lat, a.Lon)
        If alsXml Then
            Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<DirectionsResponse>" & vbLf & " <status>OK</status>" & vbLf & " <route>" & vbLf &
                "  <summary>Luftlinie</summary>" & vbLf & "  <leg>" & vbLf &
                "   <duration>" & vbLf & "    <value>" & sek & "</value>" & vbLf & "    <text>" & minText & "</text>" & vbLf & "   </duration>" & vbLf &
                "   <distance>" & vbLf & "    <value>" & meter & "</value>" & vbLf & "    <text>" & kmText & "</text>" & vbLf & "   </distance>" & vbLf &
                "   <start_location>" & vbLf & "    <lat>" & F(a.Lat) & "</lat>" & vbLf & "    <lng>" & F(a.Lon) & "</lng>" & vbLf & "   </start_location>" & vbLf &
                "   <end_location>" & vbLf & "    <lat>" & F(b.Lat) & "</lat>" & vbLf & "    <lng>" & F(b.Lon) & "</lng>" & vbLf & "   </end_location>" & vbLf &
                "  </leg>" & vbLf & "  <overview_polyline>" & vbLf & "   <points>" & linie & "</points>" & vbLf & "  </overview_polyline>" & vbLf &
                " </route>" & vbLf & "</DirectionsResponse>" & vbLf
        End If
        Return "{" & vbLf & "   ""routes"" : [" & vbLf & "      {" & vbLf & "         ""legs"" : [" & vbLf & "            {" & vbLf &
            "               ""distance"" : {" & vbLf & "                  ""text"" : """ & kmText & """," & vbLf & "                  ""value"" : " & meter & vbLf & "               }," & vbLf &
            "               ""duration"" : {" & vbLf & "                  ""text"" : """ & minText & """," & vbLf & "                  ""value"" : " & sek & vbLf & "               }," & vbLf &
            "               ""end_location"" : {" & vbLf & "                  ""lat"" : " & F(b.Lat) & "," & vbLf & "                  ""lng"" : " & F(b.Lon) & vbLf & "               }," & vbLf &
            "               ""start_location"" : {" & vbLf & "                  ""lat"" : " & F(a.Lat) & "," & vbLf & "                  ""lng"" : " & F(a.Lon) & vbLf & "               }," & vbLf &
            "               ""steps"" : []" & vbLf & "            }" & vbLf & "         ]," & vbLf &
            "         ""overview_polyline"" : {" & vbLf & "            ""points"" : """ & linie.Replace("\", "\\") & """" & vbLf & "         }," & vbLf &
            "         ""summary"" : ""Luftlinie""" & vbLf & "      }" & vbLf & "   ]," & vbLf & "   ""status"" : ""OK""" & vbLf & "}" & vbLf
    End Function

    ''' <summary>Encoded polyline (Google's algorithm) of one point, relative to the previous one.</summary>
    Function Polyline(lat As Double, lon As Double, Optional latVor As Double = 0, Optional lonVor As Double = 0) As String
        Dim sb As New StringBuilder
        For Each d In {CInt(Math.Round(lat * 100000.0)) - CInt(Math.Round(latVor * 100000.0)), CInt(Math.Round(lon * 100000.0)) - CInt(Math.Round(lonVor * 100000.0))}
            Dim v = If(d < 0, Not (d << 1), d << 1)
            While v >= 32
                sb.Append(ChrW((32 Or (v And 31)) + 63))
                v >>= 5
            End While
            sb.Append(ChrW(v + 63))
        Next
        Return sb.ToString
    End Function

    ''' <summary>OpenWeatherMap current weather XML (mode=xml) from the nearest "wetter" line of daten.txt.</summary>
    Function WetterXml(lat As Double, lon As Double) As String
        Dim w = Wetter.OrderBy(Function(x) Abstand(lat, lon, Zahl(x(1)), Zahl(x(2)))).First
        Dim grad = CInt(w(10))
        Dim code = Split("N NNE NE ENE E ESE SE SSE S SSW SW WSW W WNW NW NNW")(CInt(Math.Round(grad / 22.5)) Mod 16)
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<current>" & vbLf &
            "<city id=""1"" name=""" & w(3) & """><coord lon=""" & F(lon) & """ lat=""" & F(lat) & """/><country>DE</country></city>" & vbLf &
            "<temperature value=""" & w(4) & """ min=""" & w(5) & """ max=""" & w(6) & """ unit=""celsius""/>" & vbLf &
            "<humidity value=""" & w(7) & """ unit=""%""/>" & vbLf &
            "<pressure value=""" & w(8) & """ unit=""hPa""/>" & vbLf &
            "<wind><speed value=""" & w(9) & """ unit=""m/s"" name=""""/><direction value=""" & grad & """ code=""" & code & """ name=""""/></wind>" & vbLf &
            "<clouds value=""" & w(11) & """ name=""" & w(13) & """/>" & vbLf &
            "<weather number=""" & w(12) & """ value=""" & w(13) & """ icon=""" & w(14) & """/>" & vbLf &
            "<lastupdate value=""" & Date.UtcNow.AddMinutes(-5).ToString("yyyy-MM-ddTHH:mm:ss") & """/>" & vbLf & "</current>" & vbLf
    End Function

    ''' <summary>geonames astergdemXML: the height weighted by 1/distance² over the "hoehe" points of daten.txt.</summary>
    Function HoeheXml(lat As Double, lon As Double) As String
        Dim summe, gewichte As Double
        For Each h In Hoehen
            Dim g = 1 / Math.Max(1, Abstand(lat, lon, Zahl(h(1)), Zahl(h(2)))) ^ 2
            summe += g * Zahl(h(3))
            gewichte += g
        Next
        Return "<geonames>" & vbLf & "<astergdem>" & CInt(summe / gewichte) & "</astergdem>" & vbLf & "<lat>" & F(lat) & "</lat>" & vbLf & "<lng>" & F(lon) & "</lng>" & vbLf & "</geonames>" & vbLf
    End Function

    ''' <summary>
    ''' The 11880 result page: one quoted vCard link "/telefonbuch/vcard/eintrag.vcf?entry=N" per entry of
    ''' telefon.vcf whose name, first name, postcode/town, street and number contain what was asked.
    ''' </summary>
    Function Telefonbuch(p As Dictionary(Of String, String)) As String
        Dim sb As New StringBuilder("<!DOCTYPE html>" & vbLf & "<html lang=""de""><head><meta charset=""utf-8""><title>Telefonbuch</title></head>" & vbLf & "<body><ul class=""treffer"">" & vbLf)
        For i = 0 To VCards.Count - 1
            Dim v = VCards(i)
            Dim n = (Regex.Match(v, "^N:(.*)$", RegexOptions.Multiline).Groups(1).Value.TrimEnd(ChrW(13)) & ";;").Split(";"c)
            Dim adr = (Regex.Match(v, "^ADR;.*?:(.*)$", RegexOptions.Multiline).Groups(1).Value.TrimEnd(ChrW(13)) & ";;;;;;").Split(";"c)
            Dim sn = Regex.Match(adr(2), "^(.*?)\s*(\S*\d\S*)?$")
            If Passt(n(0), Arg(p, "name")) And Passt(n(1), Arg(p, "firstname")) And Passt(adr(5) & " " & adr(3), Arg(p, "zipCity")) And
               Passt(sn.Groups(1).Value, Arg(p, "street")) And (Arg(p, "streetNumber") = "" Or sn.Groups(2).Value.ToLower = Arg(p, "streetNumber").ToLower) Then
                sb.Append("<li><a href=""/telefonbuch/vcard/eintrag.vcf?entry=" & i & """>" & n(1) & " " & n(0) & "</a></li>" & vbLf)
            End If
        Next
        Return sb.Append("</ul></body></html>" & vbLf).ToString
    End Function

    Function Passt(feld As String, gesucht As String) As Boolean
        Return Norm(feld).Contains(Norm(gesucht.Trim))
    End Function
#End Region

#Region " Kacheln und Kartenbilder "
    ''' <summary>World pixel of a point at zoom z (Web Mercator, 256-pixel tiles).</summary>
    Function Welt(lat As Double, lon As Double, z As Integer) As Double()
        Dim n = 256 * 2 ^ z, r = lat * Math.PI / 180
        Return {(lon + 180) / 360 * n, (1 - Math.Log(Math.Tan(r) + 1 / Math.Cos(r)) / Math.PI) / 2 * n}
    End Function

    ''' <summary>A 256×256 tile: the streets of orte.txt (named from zoom 15) and the text z/x/y.</summary>
    Function Kachel(z As Integer, x As Integer, y As Integer) As Bitmap
        Dim bmp As New Bitmap(256, 256)
        Using g = Graphics.FromImage(bmp), schrift As New Font(FontFamily.GenericSansSerif, 9), pen As New Pen(Color.White, CSng(Math.Max(1, 2 ^ (z - 14))))
            g.Clear(Color.FromArgb(242, 239, 233))
            g.SmoothingMode = SmoothingMode.AntiAlias
            pen.StartCap = LineCap.Round : pen.EndCap = LineCap.Round
            Dim ort = Function(lat As Double, lon As Double)
                          Dim w = Welt(lat, lon, z)
                          Return New PointF(CSng(w(0) - x * 256.0), CSng(w(1) - y * 256.0))
                      End Function
            For Each e In Eintraege.Where(Function(s) s.Strasse <> "")
                g.DrawLine(pen, ort(e.LatA, e.LonA), ort(e.LatB, e.LonB))
            Next
            If z >= 15 Then
                For Each e In Eintraege.Where(Function(s) s.Strasse <> "")
                    g.DrawString(e.Strasse, schrift, Brushes.DimGray, ort((e.LatA + e.LatB) / 2, (e.LonA + e.LonB) / 2))
                Next
            End If
            g.DrawRectangle(Pens.LightGray, 0, 0, 255, 255)
            Using zf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                g.DrawString(z & "/" & x & "/" & y, schrift, Brushes.Gray, New RectangleF(0, 0, 256, 256), zf)
            End Using
        End Using
        Return bmp
    End Function

    ''' <summary>A static map w×h centred on lat/lon, put together from the tiles, with a red pin (none at 0/0).</summary>
    Function Karte(lat As Double, lon As Double, z As Integer, w As Integer, h As Integer, pinLat As Double, pinLon As Double) As Bitmap
        Dim bmp As New Bitmap(w, h)
        Dim m = Welt(lat, lon, z)
        Dim x0 = m(0) - w / 2, y0 = m(1) - h / 2
        Using g = Graphics.FromImage(bmp)
            For tx = CInt(Math.Floor(x0 / 256)) To CInt(Math.Floor((x0 + w) / 256))
                For ty = CInt(Math.Floor(y0 / 256)) To CInt(Math.Floor((y0 + h) / 256))
                    Using k = Kachel(z, tx, ty)
                        g.DrawImageUnscaled(k, CInt(tx * 256 - x0), CInt(ty * 256 - y0))
                    End Using
                Next
            Next
            If pinLat <> 0 Or pinLon <> 0 Then
                Dim p = Welt(pinLat, pinLon, z)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.FillEllipse(Brushes.Red, CSng(p(0) - x0 - 7), CSng(p(1) - y0 - 7), 14, 14)
                g.DrawEllipse(Pens.DarkRed, CSng(p(0) - x0 - 7), CSng(p(1) - y0 - 7), 14, 14)
            End If
        End Using
        Return bmp
    End Function

    Function Png(bmp As Bitmap) As Byte()
        Using ms As New MemoryStream
            bmp.Save(ms, ImageFormat.Png)
            bmp.Dispose()
            Return ms.ToArray
        End Using
    End Function
#End Region

#Region " Hilfen "
    Function Parameter(u As Uri) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each teil In u.Query.TrimStart("?"c).Split("&"c)
            Dim i = teil.IndexOf("="c)
            If i > 0 Then d(Uri.UnescapeDataString(teil.Substring(0, i))) = Uri.UnescapeDataString(teil.Substring(i + 1).Replace("+", " "))
        Next
        Return d
    End Function

    Function Arg(d As Dictionary(Of String, String), k As String) As String
        Return If(d.ContainsKey(k), d(k), "")
    End Function

    ''' <summary>Great-circle distance in metres.</summary>
    Function Abstand(lat1 As Double, lon1 As Double, lat2 As Double, lon2 As Double) As Double
        Dim r = Math.PI / 180
        Dim a = Math.Sin((lat2 - lat1) * r / 2) ^ 2 + Math.Cos(lat1 * r) * Math.Cos(lat2 * r) * Math.Sin((lon2 - lon1) * r / 2) ^ 2
        Return 2 * 6371000 * Math.Asin(Math.Sqrt(a))
    End Function

    Function Zahl(s As String) As Double
        Return Double.Parse(s.Trim, Inv)
    End Function

    Function F(d As Double) As String
        Return d.ToString("0.0000000", Inv)
    End Function

    Function Utf8(s As String) As Byte()
        Return Encoding.UTF8.GetBytes(s)
    End Function
#End Region

End Module
