''' <summary>
''' Permissions of the open incident: the primary group and the groups that may read and write
''' or only read it, chosen from GruppenListe. OK sets EDAkt.GruppePRI, GruppenRW and GruppenRO;
''' the caller then sends them (type 111). GruppenRW and GruppenRO hold group IDs as "$id1$id2$".
''' </summary>
Public Class FrmEDokuGruppen

    ' Same order as the items of the three lists.
    Private Gruppen As New List(Of EDokuGruppenListeClass)

    Private Sub FrmEDokuGruppen_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' ShowDialog only hides the default instance afterwards, so Load would run once; the lists
        ' are rebuilt on every showing.
        If Not Me.Visible Then Exit Sub
        Gruppen.Clear()
        cmbGruppePRI.Items.Clear()
        clbGruppenRW.Items.Clear()
        clbGruppenRO.Items.Clear()
        For Each g As EDokuGruppenListeClass In GruppenListe
            Gruppen.Add(g)
            cmbGruppePRI.Items.Add(g.Name)
            clbGruppenRW.Items.Add(g.Name, InListe(EDAkt.GruppenRW, g.ID))
            clbGruppenRO.Items.Add(g.Name, InListe(EDAkt.GruppenRO, g.ID))
            If g.ID = EDAkt.GruppePRI Then cmbGruppePRI.SelectedIndex = cmbGruppePRI.Items.Count - 1
        Next
        ' Without the group list from the server an OK would clear the incident's groups.
        btnOK.Enabled = EDAkt.Aktiv > 0 And Gruppen.Count > 0
    End Sub

    Private Function InListe(ByVal Liste As String, ByVal ID As String) As Boolean
        Return ("$" & Liste & "$").Contains("$" & ID & "$")
    End Function

    Private Function GetListe(ByVal clb As CheckedListBox) As String
        Dim s As String = ""
        For Each i As Integer In clb.CheckedIndices
            s &= "$" & Gruppen(i).ID
        Next
        If s <> "" Then s &= "$"
        Return s
    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' With no primary group chosen the current one is kept.
        If cmbGruppePRI.SelectedIndex >= 0 Then EDAkt.GruppePRI = Gruppen(cmbGruppePRI.SelectedIndex).ID
        EDAkt.GruppenRW = GetListe(clbGruppenRW)
        EDAkt.GruppenRO = GetListe(clbGruppenRO)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
