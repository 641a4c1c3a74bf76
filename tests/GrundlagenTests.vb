<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Classes of the first commit that every map job rests on.</summary>
Public Class GrundlagenTests
    <Fact>
    Public Sub EntfernungZwischenZweiOrten()
        ' Frankfurt Hbf - Darmstadt Hbf, about 26.6 km great-circle distance.
        Dim d As Double = GISClass.Entfernung(50.1071, 8.6636, 49.8725, 8.6293)
        Assert.InRange(d, 26000, 27000)
    End Sub

    <Fact>
    Public Sub KartenquelleAusZeile()
        Dim m As MapSourceClass = MapSourceClass.MapSourceFromText("Stadtplan;TMS;stadtplan;http://127.0.0.1:8088/tiles/$z/$x/$y.png;.PNG;5;18;;0;20")
        Assert.Equal("tms", m.Type)
        Assert.Equal("png", m.Ext)
        Assert.Equal(18, m.ZoomMax)
        Assert.Equal(2628000, m.MaxAge)
        Assert.Equal(0, m.ZoomOffset)
    End Sub

    <Fact>
    Public Sub NmeaSatzSetztPosition()
        Dim g As New GPSClass
        g.NMEA = "$GPGGA,123519,5012.240,N,00911.100,E,1,08,0.9,545.4,M,46.9,M,,*4B"
        Assert.Equal(50.204, g.Lat, 3)
        Assert.Equal(9.185, g.Lon, 3)
    End Sub
End Class
