''' <summary>
''' Shared geodesy helpers; coordinates are decimal degrees, distances metres.
''' </summary>
Public Class GISClass
    ''' <summary>
    ''' Ähnlich der Arcus-Cosinus-Funktion
    ''' </summary>
    Public Shared Function ArcCos(ByVal x As Double) As Double
        ' Inputs outside -1..1 are clamped to 0 or pi, so rounding in cosine sums cannot produce
        ' NaN here.
        If x >= 1 Then
            ArcCos = 0
        ElseIf x <= -1 Then
            ArcCos = 3.14159265358979
        Else
            ' acos(x) = atan(-x / sqrt(1 - x^2)) + pi/2, with 2 * atan(1) = pi/2.
            ArcCos = Math.Atan(-x / Math.Sqrt(-x * x + 1)) + 2 * Math.Atan(1)
        End If
    End Function

    ''' <summary>
    ''' Berechnung der Meter pro Pixel bei der Kartierung
    ''' </summary>
    ''' <param name="Latitude">Breitengrad</param>
    ''' <param name="Zoom">Aktueller Zoom-Stufe</param>
    Public Shared Function MeterPerPixel(ByVal Latitude As Double, ByVal Zoom As Integer) As Double
        ' 40075017 m of equator spread over 256 * 2^zoom pixels, shrunk by cos(latitude); zoom 0
        ' at the equator gives about 156543 m per pixel.
        Return Math.Cos(Latitude * Math.PI / 180) * 40075017 / (2 ^ (Zoom + 8))
    End Function

    ''' <summary>
    ''' Liefert die Ziel-Koordinate, wenn Distanz und Winkel gegenüber Quell-Koordinate vorhanden sind.
    ''' https://de.wikipedia.org/wiki/Wegpunktprojektion_
    ''' </summary>
    Public Shared Function ZielCoord(SrcCoord As PointD, DistInMeter As Double, Angle As Double) As PointD
        ' Angle is a bearing in degrees, 0 = north, 90 = east; DistInMeter / _Radius is the
        ' angular distance in radians.
        Const _Radius As Double = 6378140
        Dim Lat1, Lon1, Bezg, Lat2, Lon2 As Double
        Lat1 = SrcCoord.Y * (Math.PI / 180)
        Lon1 = SrcCoord.X * (Math.PI / 180)
        Bezg = Angle * (Math.PI / 180)
        Lat2 = Math.Asin(Math.Sin(Lat1) * Math.Cos(DistInMeter / _Radius) + Math.Cos(Lat1) * Math.Sin(DistInMeter / _Radius) * Math.Cos(Bezg))
        Lon2 = Lon1 + Math.Atan2(Math.Sin(Bezg) * Math.Sin(DistInMeter / _Radius) * Math.Cos(Lat1), Math.Cos(DistInMeter / _Radius) - Math.Sin(Lat1) * Math.Sin(Lat2))
        ' X is longitude, Y latitude; longitude is not wrapped back into -180..180.
        Return New PointD(Lon2 * (180 / Math.PI), Lat2 * (180 / Math.PI))
    End Function


    ''' <summary>
    ''' Berechnung der Entfernung zweier Koordinaten als Formel.
    ''' </summary>
    ''' <param name="B1">Breite der ersten Koordinate.</param>
    ''' <param name="L1">Länge der ersten Koordinate.</param>
    ''' <param name="B2">Breite der zweiten Koordinate.</param>
    ''' <param name="L2">Länge der zweiten Koordinate.</param>
    ''' <remarks>Gutes Ergebnis. da bereits auf 0,7m genau</remarks>
    ''' <returns>Entfernung in Meter</returns>
    Public Shared Function Entfernung(B1 As Single, L1 As Single, B2 As Single, L2 As Single) As Single
        ' Spherical law of cosines. The radius makes one arc minute exactly 1852 m (1852 * 60 *
        ' 180 / pi = 6366707.0195).
        Return 6366707.019493707 * Math.Acos(Math.Sin(B1 * Math.PI / 180) * Math.Sin(B2 * Math.PI / 180) + Math.Cos(B1 * Math.PI / 180) * Math.Cos(B2 * Math.PI / 180) * Math.Cos((L2 - L1) * Math.PI / 180))
    End Function

    Public Shared Function Entfernung(B1 As Double, L1 As Double, B2 As Double, L2 As Double) As Double
        Return 6366707.019493707 * Math.Acos(Math.Sin(B1 * Math.PI / 180) * Math.Sin(B2 * Math.PI / 180) + Math.Cos(B1 * Math.PI / 180) * Math.Cos(B2 * Math.PI / 180) * Math.Cos((L2 - L1) * Math.PI / 180))
    End Function


    ''' <summary>
    ''' Berechnet die Entfernung zweier GPS-Punkte und formatiert das Ergebnis bereits in einen String in Metern/KM.
    ''' </summary>
    Public Shared Function EntfernungFormatted(B1 As Single, L1 As Single, B2 As Single, L2 As Single) As String
        ' Above 999 m shows km with two decimals (1234.5 gives 1.23km), below 21 m one decimal
        ' (12.34 gives 12.3m), otherwise whole metres. The decimal separator follows the current
        ' culture.
        Dim ftmp As Double = Entfernung(CDbl(B1), CDbl(L1), CDbl(B2), CDbl(L2))
        If ftmp > 999 Then
            Return (ftmp / 1000).ToString("0.00") & "km"
        ElseIf ftmp < 21 Then
            Return (ftmp).ToString("0.0") & "m"
        Else
            Return (ftmp).ToString("00") & "m"
        End If
    End Function

    Public Shared Function EntfernungFormatted(B1 As Double, L1 As Double, B2 As Double, L2 As Double) As String
        Dim ftmp As Double = Entfernung(B1, L1, B2, L2)
        If ftmp > 999 Then
            Return (ftmp / 1000).ToString("0.00") & "km"
        ElseIf ftmp < 21 Then
            Return (ftmp).ToString("0.0") & "m"
        Else
            Return (ftmp).ToString("00") & "m"
        End If
    End Function

    ''' <summary>
    ''' Same thresholds and formats as EntfernungFormatted; keep all four in step.
    ''' </summary>
    Public Shared Function FormatEntfernung(EntfMeter As Single) As String
        If EntfMeter > 999 Then
            Return (EntfMeter / 1000).ToString("0.00") & "km"
        ElseIf EntfMeter < 21 Then
            Return (EntfMeter).ToString("0.0") & "m"
        Else
            Return (EntfMeter).ToString("00") & "m"
        End If
    End Function

    Public Shared Function FormatEntfernung(EntfMeter As Double) As String
        If EntfMeter > 999 Then
            Return (EntfMeter / 1000).ToString("0.00") & "km"
        ElseIf EntfMeter < 21 Then
            Return (EntfMeter).ToString("0.0") & "m"
        Else
            Return (EntfMeter).ToString("00") & "m"
        End If
    End Function
End Class
