''' <summary>
''' Describes a Funktion with name, description, an integer Fuehrung value and a display colour
''' defaulting to near-white.
''' </summary>
Public Class EDokuFunktionClass
    Public Name As String = ""
    Public Beschreibung As String = ""
    Public Fuehrung As Integer = 0
    Public Farbe As Color = Color.FromArgb(250, 250, 250)
End Class
