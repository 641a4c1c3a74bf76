''' <summary>
''' Holds one vehicle entry with its text fields and status times, each time kept both as display
''' text and as a DateTime. ToString writes the fields back as one Delimiter2 row.
''' </summary>
Public Class EDokuFahrzeugClass
    Public Name As String = ""
    Public Staerke As String = ""
    Public Abschnitt As String = ""
    Public FMS As String = ""
    Public Info As String = ""
    Public Km As String = ""
    Public ImEinsatz As Integer = 0
    Public AGT As String = ""
    Public ZeitS3 As String = ""
    Public ZeitS4 As String = ""
    Public ZeitS1 As String = ""
    Public ZeitS2 As String = ""
    Public ZeitS6 As String = ""
    Public ZeitS7 As String = ""
    Public ZeitS8 As String = ""
    Public ZeitZu As String = ""
    Public ZeitUe As String = ""
    ''' <summary>
    ''' The string literal is converted to a DateTime under the current culture; this 2000 date lies
    ''' below the 2001 cut-off EDokuExportClass uses for unset times.
    ''' </summary>
    Public DateTimeS1 As DateTime = "01.01.2000 00:00:00"
    Public DateTimeS2 As DateTime = "01.01.2000 00:00:00"
    Public DateTimeS3 As DateTime = "01.01.2000 00:00:00"
    Public DateTimeS4 As DateTime = "01.01.2000 00:00:00"
    Public DateTimeS6 As DateTime = "01.01.2000 00:00:00"
    Public DateTimeS7 As DateTime = "01.01.2000 00:00:00"
    Public DateTimeS8 As DateTime = "01.01.2000 00:00:00"
    Public DateTimeZugeteilt As DateTime = "01.01.2000 00:00:00"
    Public DateTimeUebermittelt As DateTime = "01.01.2000 00:00:00"

    ''' <summary>
    ''' Rebuilds a row in the order EDokuExportClass reads it: six text fields, then S3, S4, S1, S2,
    ''' S7, S8, Zugeteilt and Uebermittelt at 6 to 13, AGT at 14 and S6 at 15.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name & Delimiter2 & Staerke & Delimiter2 & Abschnitt & Delimiter2 & FMS & Delimiter2 &
            Info & Delimiter2 & Km & Delimiter2 &
            XDate(DateTimeS3) & Delimiter2 &
            XDate(DateTimeS4) & Delimiter2 &
            XDate(DateTimeS1) & Delimiter2 &
            XDate(DateTimeS2) & Delimiter2 &
            XDate(DateTimeS7) & Delimiter2 &
            XDate(DateTimeS8) & Delimiter2 &
            XDate(DateTimeZugeteilt) & Delimiter2 &
            XDate(DateTimeUebermittelt) & Delimiter2 & AGT & Delimiter2 &
            XDate(DateTimeS6)
    End Function
End Class
