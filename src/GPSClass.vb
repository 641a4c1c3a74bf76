''' <summary>
''' Holds the last known receiver state; each NMEA sentence overwrites only its own fields, so
''' values here can come from different sentences and times.
''' </summary>
Public Class GPSClass
    Public Lat As Double 'Breitengrad
    Public Lon As Double 'Längengrad
    Public Alt As Double 'Höhen-Meter
    Public Spd As Single 'Geschwindigkeit in km/h
    Public Hdg As Single 'Heading
    Public Fix As Integer 'Fix: 1=kein Fix; 2=2D-Fix; 3=3D-Fix
    Public HDOP As Single 'Genauigkeit des Fix
    Public SatInUse As Integer 'Anzahl der Satelliten mit Fix
    Public SatInView As Integer 'Anzahl der sichtbaren Satelliten
    Public TimeStamp As Date 'Zeitstempel (lokal) wann GPS Daten empfangen wurden
    Public TimeGPS As Date 'Zeitstempel (UTC) entsprechend vom GPS-Empfänger
    Public LastGoodData As Date 'Zeitstempel der letzten "guten" Daten
    Public LastNMEAData As Date 'Zeitstempel der letzten gültigen NMEA Sätze
    Public Connected As Boolean = False 'Port geöffnet
    Public AccuracyMeters As Double = -1 'Genauigkeitsangabe in Metern, aus Netzwerkortung

    ''' <summary>
    ''' Setzt NMEA Einzelsätze, aktualisiert das GPS Objekt
    ''' </summary>
    Public WriteOnly Property NMEA() As String
        Set(Value As String)
            Dim NmeaArr() As String 'Daten in Array zerlegen
            Dim MinutenNachNorden As Single
            Dim LatGrad As Single
            Dim MinutenNachOsten As Single
            Dim LongGrad As Single
            ' Field 0 is the sentence tag including "$". Only "$GP" tags are compared, so
            ' sentences with any other talker prefix change nothing.
            NmeaArr = Strings.Split(Value, ",") 'Trennzeichen ist Komma
            'GGA-Sätze (Koordinaten)
            'Alle Sendelücken (,,,,) müssen mit " ," aufgefüllt werden, das heißt immer 15 ,
            If NmeaArr(0) = "$GPGGA" And UBound(NmeaArr) > 5 AndAlso Not Value.Contains(",,,,") Then 'Mindestens bis Nr.5 müssen befüllt sein
                ' GGA field 6 is fix quality; Val gives 0 for an empty or non-numeric field, so
                ' only a nonzero quality counts as a fix.
                If Val(NmeaArr(6)) > 0.0 Then 'Wenn ein anderer als 0 Fix vorliegt
                    'GPS-Objekt initialisieren, um alte Daten zu Löschen
                    Lat = 0
                    Lon = 0
                    ' A 3 set earlier by GSA or GGA is kept; only lower values are raised to 2.
                    If Fix < 3 Then Fix = 2
                    SatInUse = Val(NmeaArr(7))
                    ' Needs 5 or more satellites in use before switching to 3.
                    If SatInUse > 4 Then 'Wenn mind. 5 Satelliten sichtbar sind (oder vom RMC die Info "3D")
                        'Info: Wir warten erst mal auf mind 4 Sats, weil entgegen der offiziellen Aussagen, ein 3D-Fix bereits mit weniger als 4 Sats möglich ist
                        Fix = 3 'Fix kann auch vom RMC Satz kommen, deshalb dort auch abfragen.
                    End If

                    ' en-US is used so "." always parses as the decimal separator whatever the
                    ' system locale; a failed TryParse sets the target to 0.
                    Single.TryParse(NmeaArr(8), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), HDOP) 'Genauigkeitswert aus GSA- oder GGA-Satz

                    'Breitengrad berechnen
                    Single.TryParse(NmeaArr(2), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), MinutenNachNorden)
                    ' Converts ddmm.mmmm to decimal degrees, e.g. 4807.038 / 100 = 48.07038, floor
                    ' 48, 0.07038 / 0.6 = 0.1173, giving 48.1173.
                    MinutenNachNorden /= 100
                    LatGrad = Math.Floor(MinutenNachNorden)
                    LatGrad = LatGrad + ((MinutenNachNorden - LatGrad) / 0.6) 'Minuten sind auf 100 normiert, deshalb durch 0.6 um auf 60 zu kommen
                    ' A hemisphere other than N or S leaves the value at 0, which forces Fix = 1
                    ' further down.
                    If NmeaArr(3) = "N" Then Lat = LatGrad
                    If NmeaArr(3) = "S" Then Lat = (-1) * LatGrad

                    'Längengrad berechnen
                    Single.TryParse(NmeaArr(4), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), MinutenNachOsten)
                    MinutenNachOsten /= 100
                    LongGrad = Math.Floor(MinutenNachOsten)
                    LongGrad = LongGrad + ((MinutenNachOsten - LongGrad) / 0.6) 'Minuten sind auf 100 normiert, deshalb durch 0.6 um auf 60 zu kommen
                    If NmeaArr(5) = "E" Then Lon = LongGrad
                    If NmeaArr(5) = "W" Then Lon = (-1) * LongGrad

                    Double.TryParse(NmeaArr(9), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), Alt) 'Höhenwert (Meter, über Meeresspiegel)
                    ' A coordinate of exactly 0 is treated as no fix, including real positions on
                    ' the equator or prime meridian.
                    If (Lat = 0 Or Lon = 0) Then
                        Fix = 1 'Wenn nur Pseudo-Fix dann Fix = 1 einsetzen, so kann später leichter verglichen werden
                    End If
                    TimeStamp = Now
                Else 'Wenn kein gültiger Fix vorliegt
                    Fix = 1
                    Lat = 0
                    Lon = 0
                    ' The 1900 date marks the GPS time as invalid.
                    TimeGPS = Convert.ToDateTime("01.01.1900 00:00:00") 'Damit beim GPS-Zeitempfang die PC-Zeit gesetzt werden kann
                End If
            End If
            ' Runs even for GGA sentences with gaps, so the satellite count keeps updating without
            ' a fix.
            If NmeaArr(0) = "$GPGGA" And UBound(NmeaArr) > 6 Then
                SatInUse = Val(NmeaArr(7))
            End If

            'RMC-Sätze (Koordinaten und GSV)
            'Wenn ein gültiger Datensatz vorliegt, der RMC- oder der GGA-Satz ist extra, von Quectel z.B. so abweichend konzipiert - auf Werttabellen achten!
            If NmeaArr(0) = "$GPRMC" And UBound(NmeaArr) > 7 AndAlso Not Value.Contains(",,,,,") AndAlso NmeaArr(2) = "A" Then
                'GPS-Objekt initialisieren, um alte Daten zu Löschen
                Lat = 0
                Lon = 0
                If Fix < 3 Then Fix = 2
                'Anzeige ob 2- oder 3D wird über GSA-Satz angezeigt

                'Breitengrad berechnen
                Single.TryParse(NmeaArr(3), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), MinutenNachNorden)
                MinutenNachNorden /= 100
                LatGrad = Math.Floor(MinutenNachNorden)
                LatGrad = LatGrad + ((MinutenNachNorden - LatGrad) / 0.6) 'Minuten sind auf 100 normiert, deshalb durch 0.6 um auf 60 zu kommen
                If NmeaArr(4) = "N" Then Lat = LatGrad
                If NmeaArr(4) = "S" Then Lat = (-1) * LatGrad

                'Längengrad berechnen
                Single.TryParse(NmeaArr(5), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), MinutenNachOsten)
                MinutenNachOsten /= 100
                LongGrad = Math.Floor(MinutenNachOsten)
                LongGrad = LongGrad + ((MinutenNachOsten - LongGrad) / 0.6) 'Minuten sind auf 100 normiert, deshalb durch 0.6 um auf 60 zu kommen
                If NmeaArr(6) = "E" Then Lon = LongGrad
                If NmeaArr(6) = "W" Then Lon = (-1) * LongGrad
                ' 10 kn * 1.852 = 18.52 km/h.
                Single.TryParse(NmeaArr(7), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), Spd) 'Geschwindigkeit in Knots
                Spd = Spd * 1.852 'Knots in km/h umrechnen
                Single.TryParse(NmeaArr(8), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), Hdg) 'Cource über Grund (GSV)
                If NmeaArr(2) <> "A" Then
                    Fix = 1 'Wenn nur Pseudo-Fix dann Fix = 1 einsetzen, so kann später leichter verglichen werden
                End If
                If (Lat = 0 Or Lon = 0) Then
                    Fix = 1 'Wenn nur Pseudo-Fix dann Fix = 1 einsetzen, so kann später leichter verglichen werden
                End If
                TimeStamp = Now
                ' Field 1 is hhmmss(.sss), e.g. 123519 becomes "12:35:19"; with no date in the
                ' string the current date is used.
                TimeGPS = Convert.ToDateTime(NmeaArr(1).Substring(0, 2) & ":" & NmeaArr(1).Substring(2, 2) & ":" & NmeaArr(1).Substring(4)) 'Zeit URC
            End If

            ' Any RMC whose status is not "A" clears the position and the GPS time.
            If NmeaArr(0) = "$GPRMC" And UBound(NmeaArr) > 2 AndAlso NmeaArr(2) <> "A" Then
                Fix = 1 'Wenn nur Pseudo-Fix dann Fix = 1 einsetzen, so kann später leichter verglichen werden
                Lat = 0
                Lon = 0
                TimeGPS = Convert.ToDateTime("01.01.1900 00:00:00") 'Damit beim GPS-Zeitempfang die PC-Zeit gesetzt werden kann
            End If

            'GSA-Sätze (Genauigkeit und sichtbare Satelliten)
            If NmeaArr(0) = "$GPGSA" Then
                ' GSA field 2 is the fix mode 1/2/3 and replaces whatever GGA or RMC derived.
                Fix = NmeaArr(2) 'Fix Information, kann auch aus RMC kommen, dann hier jedoch nicht mehr abfragen!
                If UBound(NmeaArr) > 15 Then
                    ' HDOP is read only when the sentence has at least 17 fields.
                    Single.TryParse(NmeaArr(16), Globalization.NumberStyles.Any, New Globalization.CultureInfo("en-US"), HDOP) 'Genauigkeitswert aus GSA- oder GGA-Satz
                End If
            End If

            'GSV-Sätze (Anzahl der sichtbaren Satelliten)
            If NmeaArr(0) = "$GPGSV" And UBound(NmeaArr) > 4 Then
                ' GSV field 3 is the total number of satellites in view, repeated in every GSV
                ' part.
                SatInView = Val(NmeaArr(3)) 'SAT in View Information
            End If
        End Set
    End Property
End Class
