' Stand-in for the outside GPSconv library: WGS84 <-> UTM conversion of the members the program
' calls. The Transverse Mercator work is handed on to ProjNET.
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations

Namespace GPSconv
    Public Enum CoordinateType
        Latitude
        Longitude
    End Enum

    Public Class Coordinate
        Friend Wert As Double
        Public ReadOnly Property Type As CoordinateType

        Public Sub New(Value As Double, t As CoordinateType)
            Wert = Value
            Type = t
        End Sub

        Public Function GetAbsoluteDecimalCoordinate() As Double
            Return Math.Abs(Wert)
        End Function
    End Class

    Public Class UTM
        Public ReadOnly Property Easting As Double
        Public ReadOnly Property Northing As Double
        Public ReadOnly Property Zone As Integer
        Public ReadOnly Property Latitude As Coordinate
        Public ReadOnly Property Longitude As Coordinate

        Private Shared Function Transformation(Zone As Integer, ZuUTM As Boolean) As ICoordinateTransformation
            Dim utm As ProjectedCoordinateSystem = ProjectedCoordinateSystem.WGS84_UTM(Zone, True)
            Dim f As New CoordinateTransformationFactory
            If ZuUTM Then Return f.CreateFromCoordinateSystems(GeographicCoordinateSystem.WGS84, utm)
            Return f.CreateFromCoordinateSystems(utm, GeographicCoordinateSystem.WGS84)
        End Function

        Public Sub New(Lat As Coordinate, Lon As Coordinate)
            Latitude = Lat : Longitude = Lon
            Dim lo As Double = Lon.Wert
            Zone = CInt(Math.Floor((lo + 180) / 6)) + 1
            Dim p() As Double = Transformation(Zone, True).MathTransform.Transform(New Double() {lo, Lat.Wert})
            Easting = p(0) : Northing = p(1)
        End Sub

        Public Sub New(North As Double, East As Double, UTMZone As Integer)
            Northing = North : Easting = East : Zone = UTMZone
            Dim p() As Double = Transformation(Zone, False).MathTransform.Transform(New Double() {East, North})
            Longitude = New Coordinate(p(0), CoordinateType.Longitude)
            Latitude = New Coordinate(p(1), CoordinateType.Latitude)
        End Sub

        ''' <summary>Latitude band letter (C..X without I and O, 8 degrees each).</summary>
        Public Function GetZoneChar() As Char
            Dim i As Integer = CInt(Math.Floor((Latitude.Wert + 80) / 8))
            Return "CDEFGHJKLMNPQRSTUVWXX"(Math.Max(0, Math.Min(20, i)))
        End Function
    End Class
End Namespace
