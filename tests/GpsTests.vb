Imports System.Net.Sockets

''' <summary>The GPS receiver on UDP: its sentences become the own position on the map.</summary>
Public Class GpsTests
    <Fact>
    Public Sub UdpSaetzeSetzenEigenePosition()
        Karte()
        Dim satz As String = "$GPGGA,123519,5012.270,N,00911.040,E,1,08,0.9,545.4,M,46.9,M,,*4B"
        Using u As New UdpClient
            Dim b() As Byte = System.Text.Encoding.ASCII.GetBytes(satz & vbCrLf)
            ' Wait for the map window's receiver, then for the position to arrive.
            Assert.True(Warte(Function()
                                  u.Send(b, b.Length, "127.0.0.1", GPSUDPPort)
                                  Return Math.Abs(Form1.GPSInfo.Lat - 50.2045) < 0.0001
                              End Function))
        End Using
        Assert.Equal(9.184, Form1.GPSInfo.Lon, 3)
    End Sub
End Class
