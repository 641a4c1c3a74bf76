''' <summary>
''' One tile source from a line
''' Name;Type;Dir;URL;Ext[;ZoomMin[;ZoomMax[;Random[;MaxAge[;ZoomOffset]]]]].
''' </summary>
Public Class MapSourceClass
    Public URL As String = ""
    Public Dir As String = ""
    Public Name As String = ""
    Public ZoomMin As Integer = 12
    Public ZoomMax As Integer = 17
    Public ZoomOffset As Integer = 0 'Kann negativ oder positiv sein für kartenunterschiedliche Auflösungen
    Public Ext As String = "jpg"
    Public Type As String = "tms" 'Empfohlene Kartentypen: "tms", "wms"
    Public Random As String = ""

    ''' <summary>
    ''' 2628000 s is about 30.4 days.
    ''' </summary>
    Public MaxAge As Integer = 2628000 'Timeout für Kartenaktualisierung, Wert in Sekunden.

    ''' <summary>
    ''' Liest eine Kartendefinitions-Zeile und konvertiert diese in ein Objekt.
    ''' </summary>
    ''' <param name="Txt">Zeile aus der Konfigurations-Datei.</param>
    ''' <returns>Objekt MapSource.</returns>
    Public Shared Function MapSourceFromText(Txt As String) As MapSourceClass
        Dim mso = New MapSourceClass
        ' A line without ";" returns all defaults.
        If Txt.Contains(";") Then
            Dim Split() As String = Strings.Split(Txt, ";")
            If UBound(Split) >= 4 Then
                mso.Name = Split(0).Trim
                ' Type is lowercased but, unlike the other fields, not trimmed.
                mso.Type = Split(1).ToLower
                mso.Dir = Split(2).Trim
                mso.URL = Split(3).Trim
                ' ".PNG" becomes "png".
                mso.Ext = Split(4).ToLower.Trim.Replace(".", "")

                If UBound(Split) > 4 Then mso.ZoomMin = Val(Split(5))
                If UBound(Split) > 5 Then mso.ZoomMax = Val(Split(6))
                If UBound(Split) > 6 Then mso.Random = Split(7).Trim
                If UBound(Split) > 7 Then
                    mso.MaxAge = Val(Split(8).Trim)
                    ' Zero, negative or non-numeric values (Val gives 0) fall back to the default.
                    If mso.MaxAge < 1 Then mso.MaxAge = 2628000 'Falscherweise könnten Holländer 0 in die Zeile geschrieben haben, was eine Sofortige Aktualisierung nach sich zieht
                End If
                If UBound(Split) > 8 Then mso.ZoomOffset = Val(Split(9))

            End If
            ' Offsets outside -5..10 reset to 0.
            If mso.ZoomOffset < -5 Or mso.ZoomOffset > 10 Then mso.ZoomOffset = 0
            ' A URL shorter than 5 characters counts as a local source; 7256000 s is about 84
            ' days.
            If mso.URL.Length < 5 Then mso.MaxAge = 7256000 'Für lokale Kartenquellen längerer Timeout wegen Cache-Suche
        End If
        Return mso
    End Function

End Class
