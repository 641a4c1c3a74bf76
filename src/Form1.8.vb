' Loads GPS tracks from GPX files into the shared TrackList array, gives each slot a Pen in
' TrackPen, then repaints the map. It also reads a semicolon-separated object info file into
' ObjektInfo, fills the first free OverlaySource slot, and caches and picks vehicle icon bitmaps.
' LoadGPXdir scans a directory and hands each file and a slot index to LoadTrackListGPX, which
' finds trkpt lat/lon attributes by plain string searching, not an XML parser. A point with Nord =
' 99 and Ost = 0 marks the end of a track segment inside a list. IconGet first looks in the
' IconColl cache filled by IconAdd, then falls back to built-in resources chosen by the length and
' first character of an FMS identifier.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "GPX Laden"

    ''' <summary>
    ''' An empty Verz means the GPS subfolder of the current directory. If the directory is missing,
    ''' the method returns without repainting or showing a message.
    ''' </summary>
    Private Sub LoadGPXdir(Optional Verz As String = "")
        Try
            Dim MeldungText As String = "Folgende GPS Tracks wurden geladen:" & vbNewLine
            Dim MeldungTextP As Boolean = False

            If Verz = "" Then
                Verz = My.Computer.FileSystem.CurrentDirectory & "\GPS\"
            End If
            If Not Verz.EndsWith("\") Then Verz = Verz & "\"
            If Not My.Computer.FileSystem.DirectoryExists(Verz) Then
                Exit Sub
            End If
            Dim DI As New System.IO.DirectoryInfo(Verz)
            Dim Datein() As FileInfo = DI.GetFiles("*.gpx")
            Dim ListIndex As Integer = 0
            For Each fi In Datein
                ' Files of 500 bytes or less are skipped and use no slot. Because the test is
                ' ListIndex < UBound, the last slot is never filled here: with UBound 5, only
                ' slots 0 to 4 are used. A file that yields no points still uses up its slot.
                If fi.Length > 500 AndAlso ListIndex < UBound(TrackList) Then
                    Dim ca As Integer = LoadTrackListGPX(fi.FullName, ListIndex)
                    If ca > 0 Then
                        MeldungText = MeldungText & fi.FullName & " (" & ca.ToString & " Punkte)" & vbNewLine
                        MeldungTextP = True
                    End If
                    ListIndex += 1
                End If
            Next
            MapPaint()

            ' Only files with at least one point are listed. If files existed but none gave a
            ' point, the "no GPX files" error is shown anyway.
            If MeldungTextP Then
                MessageBox.Show(MeldungText.Trim, "GPX Tracks laden", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Keine GPX Dateien im Verzeichnis 'GPS' gefunden", "GPX Tracks laden", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the list in slot Idx and returns how many points were added. It returns 0 for an
    ''' index outside TrackList. Because the empty Catch falls through to the Return, an exception
    ''' partway through keeps the partial list and returns the count reached so far.
    ''' </summary>
    Function LoadTrackListGPX(filename As String, Idx As Integer) As Integer
        Dim AnzPunkte As Integer = 0
        If Idx < LBound(TrackList) Or Idx > UBound(TrackList) Then
            Return 0
        End If

        Try
            Dim sr As StreamReader
            sr = New StreamReader(filename, System.Text.Encoding.Default)

            TrackList(Idx) = New List(Of PosClass)
#Region "Trackfarben festlegen"
            ' Slots 0 to 4 each get their own colour, slot 5 and above all share one, and every
            ' pen is 3 wide.
            If Idx = 0 Then TrackPen(Idx) = New Pen(Color.FromArgb(250, 40, 1), 3)
            If Idx = 1 Then TrackPen(Idx) = New Pen(Color.FromArgb(1, 250, 40), 3)
            If Idx = 2 Then TrackPen(Idx) = New Pen(Color.FromArgb(1, 40, 250), 3)
            If Idx = 3 Then TrackPen(Idx) = New Pen(Color.FromArgb(10, 180, 240), 3)
            If Idx = 4 Then TrackPen(Idx) = New Pen(Color.FromArgb(180, 210, 0), 3)
            If Idx > 4 Then TrackPen(Idx) = New Pen(Color.FromArgb(222, 1, 70), 3)
#End Region

            ' The whole file is lowercased, so tag and attribute names match in any case.
            ' Splitting on "</trkpt>" gives one chunk per point, and the chunk holds the opening
            ' tag even when it spans several lines.
            Dim CompZeile As String = sr.ReadToEnd.ToLower
            sr.Close()
            sr.Dispose()
            If CompZeile.Contains("</trkpt>") Then
                Dim compZ() As String = Split(CompZeile, "</trkpt>")
                For z As Integer = LBound(compZ) To UBound(compZ)
                    Dim ZeichenObjekt As String = compZ(z)

                    If ZeichenObjekt.Contains("<trkpt ") And ZeichenObjekt.Contains("lat=") And ZeichenObjekt.Contains("lon=") Then
                        ' InStr is 1-based, so Substring(p1) begins one character into "lat=", at
                        ' "at=". This keeps the "=" that is passed to the helper as its start
                        ' marker.
                        Dim p1 As Integer = InStr(ZeichenObjekt, "lat=")
                        If p1 > 1 Then
                            Dim nordposition As String = XtractFirstLeer(ZeichenObjekt.Substring(p1), "=", " ").Replace(Chr(34), "")
                            Dim p2 As Integer = InStr(ZeichenObjekt, "lon=")
                            If p2 > 1 Then
                                ' Unlike lat, ">" is passed as an extra marker. This matches a lon
                                ' attribute that closes the tag directly.
                                Dim ostposition As String = XtractFirstLeer2(ZeichenObjekt.Substring(p2), "=", " ", ">").Replace(Chr(34), "").Trim

                                Dim ptemp As New PosClass
                                ' Val reads the leading number with "." as the decimal point and
                                ' returns 0 for non-numeric text. For example, Val("48.137") gives
                                ' 48.137.
                                ptemp.Nord = Val(nordposition)
                                ptemp.Ost = Val(ostposition)
                                ' A point is dropped and not counted when either coordinate is 0,
                                ' and that includes text Val could not read.
                                If ptemp.Nord <> 0 And ptemp.Ost <> 0 Then
                                    TrackList(Idx).Add(ptemp)
                                    AnzPunkte += 1
                                End If
                            End If
                        End If
                    End If 'trkpt
                    ' The segment end marker goes after the chunk's point and is not counted. A
                    ' latitude of 99 lies outside the valid ±90 range, so it cannot match a real
                    ' point.
                    If ZeichenObjekt.Contains("</trkseg>") Then
                        Dim ptemp As New PosClass
                        ptemp.Nord = 99
                        ptemp.Ost = 0
                        TrackList(Idx).Add(ptemp)
                    End If
                Next
            End If 'Enthält check

        Catch ex As Exception
        End Try
        Return AnzPunkte
    End Function

    ''' <summary>
    ''' Line-based variant that returns no count. Each "&gt;" becomes a space and a space is added
    ''' at the end, so every attribute value is followed by a space for the helper. A trkpt tag is
    ''' found only when it lies on a single line.
    ''' </summary>
    Public Sub LoadTrackListGPXalt(filename As String, Idx As Integer)
        If Idx < LBound(TrackList) Or Idx > UBound(TrackList) Then
            Exit Sub
        End If

        Try
            Dim sr As StreamReader
            sr = New StreamReader(filename, System.Text.Encoding.Default)

            TrackList(Idx) = New List(Of PosClass)
#Region "Trackfarben festlegen"
            If Idx = 0 Then TrackPen(Idx) = New Pen(Color.FromArgb(250, 40, 1), 3)
            If Idx = 1 Then TrackPen(Idx) = New Pen(Color.FromArgb(1, 250, 40), 3)
            If Idx = 2 Then TrackPen(Idx) = New Pen(Color.FromArgb(1, 40, 250), 3)
            If Idx = 3 Then TrackPen(Idx) = New Pen(Color.FromArgb(10, 180, 240), 3)
            If Idx = 4 Then TrackPen(Idx) = New Pen(Color.FromArgb(180, 210, 0), 3)
            If Idx > 4 Then TrackPen(Idx) = New Pen(Color.FromArgb(222, 1, 70), 3)
#End Region

            While Not sr.EndOfStream
                Dim CompZeile As String = sr.ReadLine.ToLower.Replace(">", " ") & " "

                If CompZeile.Contains("<trkpt ") And CompZeile.Contains("lat=") And CompZeile.Contains("lon=") Then
                    Dim p1 As Integer = InStr(CompZeile, "lat=")
                    If p1 > 1 Then
                        Dim nordposition As String = XtractFirstLeer(CompZeile.Substring(p1), "=", " ").Replace(Chr(34), "")
                        Dim p2 As Integer = InStr(CompZeile, "lon=")
                        If p2 > 1 Then
                            Dim ostposition As String = XtractFirstLeer(CompZeile.Substring(p2), "=", " ").Replace(Chr(34), "")

                            Dim ptemp As New PosClass
                            ' The extracted strings are assigned to Nord and Ost through implicit
                            ' conversion, not Val.
                            ptemp.Nord = nordposition
                            ptemp.Ost = ostposition
                            If ptemp.Nord <> 0 And ptemp.Ost <> 0 Then
                                TrackList(Idx).Add(ptemp)
                            End If
                        End If
                    End If
                End If 'trkpt
                ' The pattern ends in a space because ">" was replaced by a space above.
                If CompZeile.Contains("</trkseg ") Then
                    Dim ptemp As New PosClass
                    ptemp.Nord = 99
                    ptemp.Ost = 0
                    TrackList(Idx).Add(ptemp)
                End If

            End While
            sr.Close()
            sr.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Searches from index 1, so slot 0 is never filled here. The first Nothing slot takes the
    ''' parsed source, and if no slot is free, T is ignored.
    ''' </summary>
    Private Sub OverlaySourceAdd(ByVal T As String)
        For i As Integer = 1 To UBound(OverlaySource)
            If OverlaySource(i) Is Nothing Then
                OverlaySource(i) = New MapSourceClass
                OverlaySource(i) = MapSourceClass.MapSourceFromText(T)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Entries are written from index 0 upward, and any higher entries left from an earlier load
    ''' stay in place. If more lines qualify than ObjektInfo can hold, an exception stops reading
    ''' silently and keeps the entries already stored.
    ''' </summary>
    Public Sub LoadObjektInfo(filename As String)
        If My.Computer.FileSystem.FileExists(filename) = False Then
            Exit Sub
        End If

        Dim sr As StreamReader
        Dim Zeile As String
        Dim idx As Integer = -1
        Try
            sr = New StreamReader(filename, System.Text.Encoding.Default)
            While Not sr.EndOfStream
                Zeile = sr.ReadLine
                ' A line qualifies only if it has more than 8 characters, a semicolon, no leading
                ' "#" and at least four fields; extra fields are ignored. For example, "a;b;c;d"
                ' has four fields but only 7 characters, so it is skipped.
                If Zeile.Length > 8 And Zeile.Contains(";") And Not Zeile.StartsWith("#") Then
                    Dim TAB As String() = Split(Zeile, ";")
                    If UBound(TAB) >= 3 Then
                        idx += 1
                        ObjektInfo(idx) = New ObjektInfoClass
                        With ObjektInfo(idx)
                            .Suche1 = TAB(0)
                            .Suche2 = TAB(1)
                            .Info1 = TAB(2)
                            .Info2 = TAB(3)
                        End With
                    End If
                End If
            End While
            sr.Close()
        Catch ex As FileNotFoundException
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The file name is the cache key. If the bitmap cannot be loaded, the IconFW resource is
    ''' stored under that name, so later calls do not try the file again.
    ''' </summary>
    Private Sub IconAdd(ByVal Filename As String)
        Try
            If Not IconColl.Contains(Filename) Then
                Dim icon1 As Bitmap
                icon1 = Bitmap.FromFile(Filename)
                IconColl.Add(icon1, Filename)
            End If
        Catch ex As Exception
            If Not IconColl.Contains(Filename) Then
                IconColl.Add(My.Resources.IconFW, Filename)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns IconEMfile of the first non-null Fzg entry whose FMS equals FMSKennung exactly, or
    ''' "" if none matches.
    ''' </summary>
    Public Function IconFileGet(FMSKennung As String) As String
        For d As Integer = LBound(Fzg) To UBound(Fzg)
            If Fzg(d) Is Nothing Then Continue For
            If Fzg(d).FMS = FMSKennung Then
                Return Fzg(d).IconEMfile
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' A non-blank Filename that is already cached returns that bitmap. Otherwise FMSKennung picks
    ''' a resource, and TZ switches to the second resource set.
    ''' </summary>
    Public Function IconGet(ByVal Filename As String, Optional ByVal FMSKennung As String = "67512044", Optional TZ As Boolean = False) As Bitmap
        Dim B As Bitmap

        If Filename.Trim <> "" Then
            If IconColl.Contains(Filename) Then
                B = IconColl(Filename)
                Return B
            End If
        End If

        If TZ = False Then

            ' And binds tighter than Or, so any 7-character identifier gets HRT. For example,
            ' "6751204" gets HRT, while the default "67512044" (8 characters, starts with "6")
            ' gets IconFW.
            If FMSKennung.Length = 7 Or FMSKennung.Length = 8 And FMSKennung.StartsWith("0") Then
                B = My.Resources.HRT
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("6") Then
                B = My.Resources.IconFW
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("1") Then
                B = My.Resources.IconPOL.ToBitmap
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("9") Then
                B = My.Resources.IconRD.ToBitmap
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("A") Then
                B = My.Resources.IconRD.ToBitmap
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("D") Then
                B = My.Resources.IconRD.ToBitmap
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("F") Then
                B = My.Resources.FF_Person
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("8") Then
                B = My.Resources.IconRD.ToBitmap
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("7") Then
                B = My.Resources.IconTHW.ToBitmap
            Else
                B = My.Resources.IconFW
            End If

        Else
            ' In this set, "9", "A", "D" and "8" give FzgSAN. Every other identifier gives FzgFW,
            ' including "F" prefixes and identifiers shorter than 7 characters.
            If FMSKennung.Length >= 7 And FMSKennung.StartsWith("6") Then
                B = My.Resources.FzgFW
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("1") Then
                B = My.Resources.FzgFW
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("9") Then
                B = My.Resources.FzgSAN
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("A") Then
                B = My.Resources.FzgSAN
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("D") Then
                B = My.Resources.FzgSAN
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("8") Then
                B = My.Resources.FzgSAN
            ElseIf FMSKennung.Length >= 7 And FMSKennung.StartsWith("7") Then
                B = My.Resources.FzgFW
            Else
                B = My.Resources.FzgFW
            End If
        End If
        Return B
    End Function

End Class
