''' <summary>
''' Converts positions between coordinate systems with two independent shared routines that return
''' their results through ByRef arguments. The first turns a Gauss-Krüger northing and easting into
''' latitude and longitude in degrees using a footpoint-latitude series. The second moves a
''' latitude/longitude in degrees from one ellipsoid to another through geocentric Cartesian
''' coordinates and a seven-parameter Helmert transformation. Both work in degrees, but the second
''' takes longitude before latitude.
''' </summary>
Public Class GKclass

    Public Shared Sub gauss_krueger_nach_geographisch(hw As Double, rw As Double, ByRef Lat As Double, ByRef Lon As Double)
        ' Gauß-Krüger zu Geo
        '
        ' hw     Hochwert
        ' rw     Rechtswert

        ' Lat   Latitude, Breite
        ' Lon   Longitude, Länge
        '
        Dim bm As Double
        Dim y As Double
        Dim e1 As Double
        Dim e As Double
        Dim N As Double
        Dim t As Double
        Dim nq As Double
        Dim B1 As Double
        Dim L1 As Double
        Dim p_out As New PointF()
        Dim ZM As Integer
        p_out.X = 0
        p_out.Y = 0
        e = 0.0067192188
        N = 6398786.849
        ' The millions digit of the easting is the zone number, and it later sets the central
        ' meridian at ZM*3 degrees. Example: rw = 3500000 gives ZM = 3 and y = 0, so Lon comes out
        ' as exactly 9.
        ZM = Convert.ToInt32(Math.Floor(rw / 1000000))
        ' Removes the zone prefix and the 500000 m offset, so y is the signed distance from the
        ' central meridian.
        y = rw - (ZM * 1000000) - 500000
        bm = hw / 10000855.7646
        t = bm * bm
        ' The polynomial in bm squared yields the footpoint latitude in arcseconds; dividing by
        ' 3600 and by 180/pi turns it into radians for the trig calls below.
        B1 = (325632.08677 * bm * _
          ((((((0.00000562025 * t - 0.0000436398) * t + 0.00022976983) * t - _
            0.00113566119) * t + 0.00424914906) * t - 0.00831729565) * t + 1)) / 3600 / 57.29577951308232
        e1 = Math.Cos(B1)
        nq = e * (e1 * e1)
        ' N is scaled by 1/sqrt(1+nq) at the footpoint latitude, and y/N becomes the small ratio
        ' that drives both series below.
        N = N / Math.Sqrt(1 + nq)
        ' t is reused: it held bm squared for the series above and now holds the tangent of the
        ' footpoint latitude.
        t = Math.Tan(B1)
        ' Latitude correction in the second and fourth powers of y/N; on the central meridian (y =
        ' 0) the footpoint latitude is returned unchanged.
        B1 = B1 - (y / N) * (y / N) * t * (1 + nq) / 2 + _
          (y / N) * (y / N) * (y / N) * (y / N) * t * (5 + 3 * t * t + 6 * nq - 6 * nq * t * t) / 24
        B1 *= 57.29577951308232
        ' Longitude series in odd powers of y/N, divided by the footpoint latitude cosine e1 and
        ' converted to degrees before the central meridian is added.
        L1 = (y / N - (y / N) * (y / N) * (y / N) * (1 + 2 * t * t + nq) / 6 + _
          (y / N) * (y / N) * (y / N) * (y / N) * (y / N) * (1 + 28 * t * t + 24 * t * t * t * t) / 120) * 57.29577951308232 / e1 + ZM * 3
        Lat = B1
        Lon = L1
        Return
    End Sub

    ''' <summary>
    ''' Heights are taken as zero. The point is placed on the source ellipsoid (semi-major axis AK,
    ''' squared eccentricity na), converted to Cartesian, shifted and rotated, then projected back
    ''' onto the target ellipsoid (A_, EE_) by iteration.
    ''' </summary>
    Public Shared Sub HelmertTransformation(in_lg As Double, in_bg As Double, ByRef lg As Double, ByRef bg As Double)

        Const AK As Double = 6377397.155
            Dim X_, Y_, Z_ As Double, YI As Double
            Dim m_x, m_y, m_z As Double
            Dim bg_, lg_, A_ As Double, EE_ As Double, na As Double, B As Double

            ' --- Helmert-Parameter für Gauger Dreieck testgebiet Liste nach Ellipsoid in der Reihenfolge A2-Ellipsoid und A1-Aplatung
            na = 0.006674372229629428 'BESSEL bzw. neu 0.006674372230614
            Const COS21 As Double = 0.000009820000000000000000000000
            Const COS28 As Double = -0.000007160698069987845000000000
            Const COS27 As Double = 0.000000356822869296619000000000
            Const WRIC20 As Double = 0.000007068583470577040000000000
            Const DX As Double = 591.28
            Const DY As Double = 81.35
            Const DZ As Double = 396.39
            ' Parameter des GRS80
            A_ = 6378137
            EE_ = 0.0066943799 'HYNIS 0.0066943799 'GRS80 0.00669438002290

        ' ----------------------------------------------------
        ' Wandlung von GK nach grs80-Geoid
        ' ----------------------------------------------------
        'Input bg_ = GK - Breite, lg = GK Laenge
        'Output lg und bg = Laenge und Breite auf dem Elipsoid GRS80

        ' --- Ellipsoid Gauskr. in 3-dimens. kartesische Koordinaten wandeln
        Dim sw As Double
        bg_ = in_bg / 180 * Math.PI
        lg_ = in_lg / 180 * Math.PI
        sw = na
        B = 1 - sw * Math.Sin(bg_) * Math.Sin(bg_)
        B = Math.Sqrt(B)
        ' B is the prime vertical radius, AK / sqrt(1 - na sin² latitude).
        B = AK / B
        X_ = B * Math.Cos(bg_) * Math.Cos(lg_)
        Y_ = B * Math.Cos(bg_) * Math.Sin(lg_)
        Z_ = B * (1 - na) * Math.Sin(bg_)
        ' --- Helmerttransformation
        m_x = (1 + COS21) * X_ + WRIC20 * Y_ - COS27 * Z_ + DX
        m_y = -WRIC20 * X_ + (1 + COS21) * Y_ + COS28 * Z_ + DY
        m_z = COS27 * X_ - COS28 * Y_ + (1 + COS21) * Z_ + DZ
        ' --- 3-dimens. kartesische Koordinaten in GRS80-Ellipsoid wandeln
        lg_ = Math.Atan(m_y / m_x)
        B = m_x * m_x + m_y * m_y
        B = Math.Sqrt(B)
        B = m_z / B
        ' The start value for the iteration is atan(z/p), with p the distance from the polar axis;
        ' it ignores flattening.
        B = Math.Atan(B)
        YI = 99999999
        ' Repeats until successive latitudes differ by less than 1e-15 radians; X_ is reused as
        ' scratch space for the target radius.
        Do
            YI = B
            sw = EE_
            X_ = 1 - sw * Math.Sin(B) * Math.Sin(B)
            X_ = Math.Sqrt(X_)
            X_ = A_ / X_
            B = m_x * m_x + m_y * m_y
            B = Math.Sqrt(B)
            ' Fixed-point step: latitude = atan((z + e² N sin(previous latitude)) / p), using the
            ' target ellipsoid's radius held in X_.
            B = (m_z + sw * X_ * Math.Sin(YI)) / B
            B = Math.Atan(B)
        Loop Until Math.Abs(B - YI) < 0.000000000000001 'genauigkeit 0,0000001"
        'Output
        bg = B / Math.PI * 180
        lg = lg_ / Math.PI * 180
        Return
    End Sub

End Class
