''' <summary>
''' Modal editor of a map object (ObjektClass): layer, texts, URL and image. The caller fills the
''' controls and the public fields before ShowDialog and reads them back after OK; Cancel aborts.
''' </summary>
Public Class FrmObjektInfo

    Public CoordE As Double
    Public CoordN As Double
    ''' <summary>
    ''' Index of the chosen image, which is also its IconID in ImageObj.
    ''' </summary>
    Public ImageID As Integer

    Public Sub New()
        InitializeComponent()
        ' Filled here, because the caller selects an entry before the first ShowDialog.
        BilderLaden()
    End Sub

    ''' <summary>
    ''' One entry per ImageObj index, in order, so item index = IconID (SubItems(1) holds it too).
    ''' Empty slots get a blank picture to keep the numbering.
    ''' </summary>
    Private Sub BilderLaden()
        lvwBilder.Items.Clear()
        imlBilder.Images.Clear()
        If ImageObj Is Nothing Then Exit Sub
        For i As Integer = 0 To UBound(ImageObj)
            imlBilder.Images.Add(If(ImageObj(i), New Bitmap(1, 1)))
            Dim li As New ListViewItem(i.ToString, i)
            li.SubItems.Add(i.ToString)
            lvwBilder.Items.Add(li)
        Next
    End Sub

    Private Sub FrmObjektInfo_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        If lvwBilder.Items.Count = 0 Then BilderLaden()
        If ImageID >= 0 And ImageID < lvwBilder.Items.Count Then
            lvwBilder.Items(ImageID).Selected = True
            lvwBilder.EnsureVisible(ImageID)
        End If
        lblKoordinaten.Text = CoordN.ToString("0.00000") & "° N  " & CoordE.ToString("0.00000") & "° O"
    End Sub

    Private Sub lvwBilder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwBilder.SelectedIndexChanged
        If lvwBilder.SelectedIndices.Count > 0 Then ImageID = lvwBilder.SelectedIndices(0)
    End Sub

End Class
