''' <summary>
''' Material of the open incident. Each record in EDAkt.Material is Name¦Anzahl¦Bemerkung
''' (¦ = Delimiter2), keyed by the name.
''' </summary>
Public Class FrmEDokuMat

    Private Sub FrmEDokuMat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' FrmEDoku fills the list from Material.txt at its start. A closed window is disposed, so a
        ' new instance starts empty and is filled here.
        If cmbMaterial.Items.Count = 0 Then FrmEDoku.MaterialLaden()
        UpdateListView()
    End Sub

    Public Sub UpdateListView()
        lvwMaterial.BeginUpdate()
        lvwMaterial.Items.Clear()
        If EDAkt.Aktiv > 0 Then
            For i As Integer = LBound(EDAkt.Material) To UBound(EDAkt.Material)
                If EDAkt.Material(i) IsNot Nothing AndAlso EDAkt.Material(i).Trim <> "" Then
                    Dim lvi As New ListViewItem(GetElem(EDAkt.Material(i), 0, Delimiter2))
                    lvi.SubItems.Add(GetElem(EDAkt.Material(i), 1, Delimiter2))
                    lvi.SubItems.Add(GetElem(EDAkt.Material(i), 2, Delimiter2))
                    ' The stored record is kept so removal sends exactly what the server has.
                    lvi.Tag = EDAkt.Material(i)
                    lvwMaterial.Items.Add(lvi)
                End If
            Next
        End If
        lvwMaterial.EndUpdate()
    End Sub

    Private Sub lvwMaterial_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwMaterial.SelectedIndexChanged
        If lvwMaterial.SelectedItems.Count = 1 Then
            cmbMaterial.Text = lvwMaterial.SelectedItems(0).Text
            txtAnzahl.Text = lvwMaterial.SelectedItems(0).SubItems(1).Text
            txtBemerkung.Text = lvwMaterial.SelectedItems(0).SubItems(2).Text
        End If
    End Sub

    ''' <summary>
    ''' Adds the material, or changes the entry with the same name (type 44).
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If EDAkt.Aktiv > 0 And DelimX(cmbMaterial.Text).Trim <> "" Then
            FrmEDoku.MaterialUpdate(DelimX(cmbMaterial.Text).Trim & Delimiter2 & DelimX(txtAnzahl.Text).Trim & Delimiter2 & DelimX(txtBemerkung.Text).Trim, True, "+")
            UpdateListView()
            cmbMaterial.Text = ""
            txtAnzahl.Text = ""
            txtBemerkung.Text = ""
            cmbMaterial.Focus()
        End If
    End Sub

    Private Sub btnLoeschen_Click(sender As Object, e As EventArgs) Handles btnLoeschen.Click
        If lvwMaterial.SelectedItems.Count = 1 Then
            If MessageBox.Show("Soll >>" & lvwMaterial.SelectedItems(0).Text & "<< wirklich aus dem Einsatz entfernt werden?", "Material Löschen",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                FrmEDoku.MaterialUpdate(lvwMaterial.SelectedItems(0).Tag.ToString, True, "-")
                UpdateListView()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
