''' <summary>
''' Palette of tactical symbols for the situation map. A symbol from the icon folder (or the
''' symbol being edited, btnBild) is dragged onto the map with DragDropID 110; Form1 places it
''' from edTempImage/edTempImageFile/edTempImageScale/edTempImageRotate, with txtName and
''' txtBemerkung, and replaces the object edTempObj when that is set. The units of the open
''' incident are dragged as ListViewItems with DragDropID 120.
''' </summary>
Public Class FrmZeichen

    ''' <summary>
    ''' Scale in percent for the slider positions 1 to 19; position 10 is 100 %.
    ''' </summary>
    Private ReadOnly Skalierung() As Integer = {0, 20, 25, 30, 40, 50, 60, 70, 80, 90, 100, 110, 125, 150, 175, 200, 250, 300, 400, 500}
    Private MausPos As Point

    Private Sub FrmZeichen_Load(sender As Object, e As EventArgs) Handles Me.Load
        ZeichenLaden()
        SetzeImageListEinsatz()
    End Sub

    Private Sub FrmZeichen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only hidden, so the palette is kept for the next Show.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Lists every image file below IconDir; the vehicle icons in emIconDir are left out.
    ''' </summary>
    Private Sub ZeichenLaden()
        lvwZeichen.Items.Clear()
        If Not IO.Directory.Exists(IconDir) Then Exit Sub
        For Each Datei As String In IO.Directory.GetFiles(IconDir, "*.*", IO.SearchOption.AllDirectories)
            If emIconDir <> "" AndAlso Datei.StartsWith(emIconDir) Then Continue For
            Select Case IO.Path.GetExtension(Datei).ToLower
                Case ".png", ".gif", ".bmp", ".jpg", ".jpeg"
                    If Not imlZeichen.Images.ContainsKey(Datei) Then imlZeichen.Images.Add(Datei, FzgTZBitmap(Datei))
                    lvwZeichen.Items.Add(Datei, IO.Path.GetFileNameWithoutExtension(Datei), Datei)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Lists the units of the open incident that have a tactical symbol. The sub-items are the
    ''' same as in the TEL unit list (image key, name, FMS, info, strength, EID); the map uses
    ''' Name, SubItems(3) and ImageKey (the symbol file).
    ''' </summary>
    Public Sub SetzeImageListEinsatz()
        lvwEinsatz.Items.Clear()
        If EDAkt.Aktiv < 1 Then Exit Sub
        For Each Einheit As String In EDAkt.Einheiten
            If Einheit Is Nothing OrElse Einheit.Trim = "" Then Continue For
            Dim ts() As String = Einheit.Split(Delimiter2)
            If UBound(ts) < 4 OrElse Not FMScoll.Contains(ts(3)) Then Continue For
            Dim Datei As String = CType(FMScoll(ts(3)), FahrzeugClass).IconTZfile
            If Datei.Trim = "" Then Continue For
            If Not imlEinsatz.Images.ContainsKey(Datei) Then imlEinsatz.Images.Add(Datei, FzgTZBitmap(Datei))
            Dim li As New ListViewItem(ts(0), Datei)
            li.Name = ts(0)
            li.SubItems.AddRange(New String() {Datei, ts(0), ts(3), ts(4), ts(1), EDAkt.EID})
            lvwEinsatz.Items.Add(li)
        Next
    End Sub

    ''' <summary>
    ''' Slider position for a scale in percent: the nearest entry of Skalierung.
    ''' </summary>
    Public Function GetSkalierung(Prozent As Integer) As Integer
        Dim Nr As Integer = 10
        For i As Integer = 1 To 19
            If Math.Abs(Skalierung(i) - Prozent) < Math.Abs(Skalierung(Nr) - Prozent) Then Nr = i
        Next
        Return Nr
    End Function

    ''' <summary>
    ''' Makes edTempImage from the symbol file, scale and rotation, and shows it on btnBild.
    ''' "$n" is the built-in TEL symbol n.
    ''' </summary>
    Private Sub BildSetzen()
        If edTempImageFile = "" Then Exit Sub
        If edTempImageFile.StartsWith("$") Then
            edTempImage = ImageScale(TELTZimg(CInt(Val(edTempImageFile.Substring(1)))), edTempImageScale)
        Else
            edTempImage = ImageScale(edTempImageFile, edTempImageScale, edTempImageRotate)
        End If
        btnBild.Image = edTempImage
    End Sub

    ''' <summary>
    ''' A palette symbol becomes a new object (edTempObj = ""); a started edit is dropped.
    ''' </summary>
    Private Sub ZeichenWaehlen(li As ListViewItem)
        If edTempObj <> "" Then
            txtName.Text = ""
            txtBemerkung.Text = ""
            edTempObj = ""
        End If
        edTempImageFile = li.Name
        edTempImageScale = Skalierung(trkScale.Value)
        edTempImageRotate = 0
        BildSetzen()
        grpBearbeiten.Enabled = True
        grpBearbeiten.Visible = True
    End Sub

    Private Sub Ziehen(Quelle As Control, Daten As Object, ID As Integer)
        DragDropID = ID
        DragDropActive = True
        Quelle.DoDragDrop(Daten, DragDropEffects.Copy Or DragDropEffects.Move)
        ' The drag is over, dropped on the map or not.
        DragDropActive = False
        DragDropID = -1
    End Sub

    Private Sub lvwZeichen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwZeichen.SelectedIndexChanged
        If lvwZeichen.SelectedItems.Count > 0 Then ZeichenWaehlen(lvwZeichen.SelectedItems(0))
    End Sub

    Private Sub lvwZeichen_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles lvwZeichen.ItemDrag
        ZeichenWaehlen(CType(e.Item, ListViewItem))
        Ziehen(lvwZeichen, edTempImageFile, 110)
    End Sub

    Private Sub lvwEinsatz_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles lvwEinsatz.ItemDrag
        Ziehen(lvwEinsatz, e.Item, 120)
    End Sub

    Private Sub btnBild_MouseDown(sender As Object, e As MouseEventArgs) Handles btnBild.MouseDown
        MausPos = e.Location
    End Sub

    Private Sub btnBild_MouseMove(sender As Object, e As MouseEventArgs) Handles btnBild.MouseMove
        ' The drag starts after 10 px sideways or 8 px up or down with the left button held.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left And edTempImageFile <> "" Then
            If Math.Abs(e.X - MausPos.X) > 10 Or Math.Abs(e.Y - MausPos.Y) > 8 Then
                ' Rebuilt from the file: an edited object arrives with its map image, which is
                ' already scaled for the zoom.
                BildSetzen()
                Ziehen(btnBild, edTempImageFile, 110)
            End If
        End If
    End Sub

    Private Sub trkScale_MouseDown(sender As Object, e As MouseEventArgs) Handles trkScale.MouseDown
        ' Right click, Ctrl or Alt puts the slider back to 100 %.
        If (e.Button And MouseButtons.Right) = MouseButtons.Right Or My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.AltKeyDown Then
            trkScale.Value = 10
        End If
    End Sub

    Private Sub trkScale_ValueChanged(sender As Object, e As EventArgs) Handles trkScale.ValueChanged
        edTempImageScale = Skalierung(trkScale.Value)
        lblScale.Text = edTempImageScale.ToString & "%"
        BildSetzen()
    End Sub

End Class
