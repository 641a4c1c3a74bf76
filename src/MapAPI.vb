' Parses responses from web mapping services into application objects. decodePolyline turns an
' encoded polyline string into a Collection of PosClass points. DecodeGeoLocResult walks a
' geocoding XML response, keeps only results of selected address types, and fills one GeoLocation
' per kept result from its coordinates, precision class and address components. Both functions are
' shared and keep no state between calls.
Imports System.Xml

Public Class MapAPIClass

    ''' <summary>
    ''' decode an encoded polyline (polyline algorithm) into a collection of PosClass with latitude/longitude in degrees
    ''' </summary>
    Public Shared Function decodePolyline(ByVal polyline As String) As Collection

        ' Null or empty input yields Nothing rather than an empty Collection, so callers must
        ' check for Nothing.
        If polyline Is Nothing OrElse polyline = "" Then
            Return Nothing
        End If

        Dim polylineChars() As Char = polyline.ToCharArray()
        Dim cc As New Collection
        Dim currentLat As Integer = 0
        Dim currentLng As Integer = 0
        Dim dLat As Integer
        Dim dLng As Integer

        Dim index As Integer = 0
        ' Each pass reads one latitude delta and one longitude delta; the values are cumulative,
        ' so each point is the running sum of all deltas so far.
        Do While index < polylineChars.Length
            '' calculate next latitude
            Dim sum As Integer = 0
            Dim shifter As Integer = 0
            Dim nextfiveBits As Integer
            Do
                index = index + 1
                ' Each character minus 63 carries five data bits plus a continuation flag (32 and
                ' above means more chunks follow); chunks are assembled least significant first,
                ' shifting by 5 each time.
                nextfiveBits = AscW(polylineChars(index - 1)) - 63
                sum = sum Or (nextfiveBits And 31) << shifter
                shifter = shifter + 5
                If nextfiveBits < 32 Then
                    Exit Do
                End If
                If index >= polylineChars.Length Then
                    Exit Do
                End If
            Loop
            ' If the string ends right after a latitude, decoding stops and that latitude, having
            ' no longitude, is dropped.
            If index >= polylineChars.Length Then
                Exit Do
            End If
            ' Zigzag decoding: the lowest bit marks a negative value, which is stored inverted.
            ' Example: sum = 3 gives Not 1 = -2, while sum = 4 gives 2.
            dLat = If((sum And 1) = 1, Not sum >> 1, sum >> 1)
            currentLat = currentLat + dLat

            '' calculate next longitude
            sum = 0
            shifter = 0
            Do
                index = index + 1
                nextfiveBits = AscW(polylineChars(index - 1)) - 63
                sum = sum Or (nextfiveBits And 31) << shifter
                shifter = shifter + 5
                If nextfiveBits < 32 Then
                    Exit Do
                End If
                If index >= polylineChars.Length Then
                    Exit Do
                End If
            Loop

            ' Only a longitude cut off mid-value (its last chunk still flagged as continuing)
            ' stops decoding; a complete final longitude is kept.
            If index >= polylineChars.Length AndAlso nextfiveBits >= 32 Then
                Exit Do
            End If

            dLng = If((sum And 1) = 1, Not (sum >> 1), (sum >> 1))
            currentLng = currentLng + dLng

            Dim p As New PosClass
            ' The integers are coordinates times 100000, so 3850000 becomes 38.5 degrees.
            p.Nord = Convert.ToDouble(currentLat) / 100000
            p.Ost = Convert.ToDouble(currentLng) / 100000
            ' 2 is the same value DecodeGeoLocResult assigns to ROOFTOP results.
            p.Precision = 2
            cc.Add(p)


        Loop
        Return cc
    End Function

    Public Shared Function DecodeGeoLocResult(ByVal Ergebnis As String) As GeoLocation()
        Dim CurGeoLoc As XmlNode
        Dim GeoLoc As New GeoLocation
        ' GeoLocs starts with one unassigned slot and grows by one per kept result, so with no
        ' matches the caller gets a one-element array holding Nothing.
        Dim GeoLocs(0) As GeoLocation
        Dim j As Integer = -1

        ' Strips political type tags so the first type tag found in a result is never political.
        Ergebnis = Ergebnis.Replace("<type>political</type>", "")
        Dim xDocument As New XmlDocument()
        ' No external resources such as DTDs are fetched while the response is loaded.
        xDocument.XmlResolver = Nothing
        xDocument.LoadXml(Ergebnis)
        Dim reader As New XmlNodeReader(xDocument)
        Dim GeoLocNodes As XmlNodeList
        GeoLocNodes = xDocument.GetElementsByTagName("result")
        For Each CurGeoLoc In GeoLocNodes
            Dim StartAddressName As String
            StartAddressName = XtractFirst(CurGeoLoc.InnerXml, "<type>", "</type>").Trim

            ' Only street addresses, routes, points of interest, any sublocality variant,
            ' localities and premises are kept; other results are skipped and take no array slot.
            If StartAddressName = "street_address" Or StartAddressName = "route" Or StartAddressName = "point_of_interest" Or StartAddressName.StartsWith("sublocality") _
            Or StartAddressName = "locality" Or StartAddressName = "premise" Then
                j = j + 1
                If j > UBound(GeoLocs) Then
                    ReDim Preserve GeoLocs(j)
                End If
                GeoLocs(j) = New GeoLocation
                Dim sLocation As String
                Dim sPrecision As String
                sLocation = XtractFirst(CurGeoLoc.InnerXml, "<location>", "</location>").Trim
                sPrecision = XtractFirst(CurGeoLoc.InnerXml, "<location_type>", "</location_type>")
                GeoLocs(j).AddrFormatted = XtractFirst(CurGeoLoc.InnerXml, "<formatted_address>", "</formatted_address>").Trim
                GeoLocs(j).AddrType = StartAddressName
                ' Maps location_type to Precision: ROOFTOP gives 2, the three other listed types
                ' give 1, and anything else leaves the default 0.
                If sPrecision = "ROOFTOP" Then GeoLocs(j).Precision = 2
                If sPrecision = "RANGE_INTERPOLATED" Then GeoLocs(j).Precision = 1
                If sPrecision = "GEOMETRIC_CENTER" Then GeoLocs(j).Precision = 1
                If sPrecision = "APPROXIMATE" Then GeoLocs(j).Precision = 1
                ' Val always parses with a period as the decimal separator; a missing lat or lng
                ' leaves the coordinate at 0.
                If sLocation.Contains("<lat>") = True Then GeoLocs(j).CoordN = CDbl(Val(XtractFirst(sLocation, "<lat>", "</lat>").Trim))
                If sLocation.Contains("<lng>") = True Then GeoLocs(j).CoordE = CDbl(Val(XtractFirst(sLocation, "<lng>", "</lng>").Trim))
                Dim CurAddressXML As String
                Dim reader1 As New XmlNodeReader(CurGeoLoc)
                ' ReadInnerXml returns one node's content and advances, so the loop checks each
                ' node from the first address_component onward for the listed type tags until the
                ' reader reaches its end.
                reader1.ReadToFollowing("address_component")

                Do Until reader1.EOF
                    CurAddressXML = reader1.ReadInnerXml
                    ' Each match fills the field tied to its type tag, and a later match of the
                    ' same type overwrites an earlier one.
                    If CurAddressXML.Contains("<type>locality</type>") Then GeoLocs(j).Ort = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                    If CurAddressXML.Contains("<type>sublocality</type>") Then GeoLocs(j).Ortsteil = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                    If CurAddressXML.Contains("<type>route</type>") Then GeoLocs(j).Strasse = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                    If CurAddressXML.Contains("<type>street_number</type>") Then GeoLocs(j).Hausnr = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                    If CurAddressXML.Contains("<type>administrative_area_level_1</type>") Then GeoLocs(j).Bundesland = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                    If CurAddressXML.Contains("<type>country</type>") Then GeoLocs(j).Land = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                    If CurAddressXML.Contains("<type>postal_code</type>") Then GeoLocs(j).PLZ = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                    If CurAddressXML.Contains("<type>point_of_interest</type>") Then GeoLocs(j).Name = XtractFirst(CurAddressXML, "<long_name>", "</long_name>")
                Loop
                ' Ortsteil falls back to Ort when no sublocality component was found.
                If GeoLocs(j).Ortsteil = "" Then GeoLocs(j).Ortsteil = GeoLocs(j).Ort


            End If


        Next
        Return GeoLocs
    End Function

End Class

''' <summary>
''' Fields default to empty strings and zero, so values missing from a response read as "" or 0
''' rather than Nothing; CoordN and CoordE hold the parsed lat and lng in degrees.
''' </summary>
Public Class GeoLocation
    Public AddrType As String = ""
    Public AddrFormatted As String = ""
    Public Hausnr As String = ""
    Public Strasse As String = ""
    Public Ortsteil As String = ""
    Public Ort As String = ""
    Public Bundesland As String = ""
    Public Land As String = ""
    Public PLZ As String = ""
    Public CoordN As Double = 0
    Public CoordE As Double = 0
    Public Precision As Integer = 0
    Public Name As String = ""

End Class
