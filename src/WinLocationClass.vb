''' <summary>
''' Position source for the GPS setting "win". Windows' location service does not exist on this
''' machine, so this class only hands on what it is given to the map window's callbacks.
''' </summary>
Public Class WinLocationClass
    Private Karte As Form1

    Public Sub New(f As Form1)
        Karte = f
    End Sub

    Public Sub Position(Lat As Double, Lon As Double, Alt As Double, Genauigkeit As Double)
        Karte.Invoke(Sub() Karte.GPSUpdateLocationProvider(Lat, Lon, Alt, Genauigkeit))
    End Sub

    Public Sub Status(s As Integer, Klartext As String)
        Karte.Invoke(Sub() Karte.GPSUpdateStatusLocationProvider(s, Klartext))
    End Sub
End Class
