''' <summary>
''' Personnel of the open incident. Each record in EDAkt.Personal is
''' Name¦Einheit¦Funktion¦PAmin¦VA¦Bemerkung (¦ = Delimiter2), keyed by the name.
''' </summary>
Public Class FrmEDokuPersonal

    Private Sub SettingsSave()
        My.Settings.FrmEDokuPersonalWindow = Me.WindowState
        ' Size is stored only in the normal state, so a maximised window does not overwrite the
        ' restored size.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmEDokuPersonalHeight = Me.Height
            My.Settings.FrmEDokuPersonalWidth = Me.Width
        End If
        My.Settings.FrmEDokuPersonalLastPosition = Me.Location
        My.Settings.Save()
    End Sub

    Private Sub SettingsLoad()
        Me.WindowState = My.Settings.FrmEDokuPersonalWindow
        Me.Height = My.Settings.FrmEDokuPersonalHeight
        Me.Width = My.Settings.FrmEDokuPersonalWidth
        ' An X of -1 marks settings that have never been saved.
        If My.Settings.FrmEDokuPersonalLastPosition.X = -1 Then
            My.Settings.FrmEDokuPersonalLastPosition = Me.Location
        Else
            Me.Location = SetOnScreen(My.Settings.FrmEDokuPersonalLastPosition)
        End If
    End Sub

    Private Sub FrmEDokuPersonal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SettingsLoad()
        ' FrmEDoku fills the lists at its start and in SetzeListen. A closed window is disposed,
        ' so a new instance starts empty and is filled here.
        If cmbName.Items.Count = 0 And cmbFunktion.Items.Count = 0 Then FrmEDoku.PersonalLaden()
        If cmbEinheit.Items.Count = 0 Then
            For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                    cmbEinheit.Items.Add(GetElem(EDAkt.Einheiten(i), 0, Delimiter2))
                End If
            Next
        End If
        UpdateListView()
    End Sub

    Private Sub FrmEDokuPersonal_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SettingsSave()
    End Sub

    Public Sub UpdateListView()
        lvwPersonal.BeginUpdate()
        lvwPersonal.Items.Clear()
        If EDAkt.Aktiv > 0 Then
            For i As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                If EDAkt.Personal(i) IsNot Nothing AndAlso EDAkt.Personal(i).Trim <> "" Then
                    Dim lvi As New ListViewItem(GetElem(EDAkt.Personal(i), 0, Delimiter2))
                    For f As Integer = 1 To 5
                        lvi.SubItems.Add(GetElem(EDAkt.Personal(i), f, Delimiter2))
                    Next
                    ' The stored record is kept so removal sends exactly what the server has.
                    lvi.Tag = EDAkt.Personal(i)
                    lvwPersonal.Items.Add(lvi)
                End If
            Next
        End If
        lvwPersonal.EndUpdate()
    End Sub

    Private Sub lvwPersonal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwPersonal.SelectedIndexChanged
        If lvwPersonal.SelectedItems.Count = 1 Then
            With lvwPersonal.SelectedItems(0)
                cmbName.Text = .Text
                cmbEinheit.Text = .SubItems(1).Text
                cmbFunktion.Text = .SubItems(2).Text
                txtPAmin.Text = .SubItems(3).Text
                txtVA.Text = .SubItems(4).Text
                txtBemerkung.Text = .SubItems(5).Text
            End With
        End If
    End Sub

    ''' <summary>
    ''' Adds the person, or changes the entry with the same name (type 43).
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If EDAkt.Aktiv > 0 And DelimX(cmbName.Text).Trim <> "" Then
            Dim rec As String = DelimX(cmbName.Text).Trim & Delimiter2 & DelimX(cmbEinheit.Text).Trim & Delimiter2 &
                DelimX(cmbFunktion.Text).Trim & Delimiter2 & DelimX(txtPAmin.Text).Trim & Delimiter2 &
                DelimX(txtVA.Text).Trim & Delimiter2 & DelimX(txtBemerkung.Text).Trim
            FrmEDoku.PersonalUpdate(rec, True, "+")
            UpdateListView()
            ' The unit stays selected, so the next person of the same crew is quick to enter.
            cmbName.Text = ""
            cmbFunktion.Text = ""
            txtPAmin.Text = ""
            txtVA.Text = ""
            txtBemerkung.Text = ""
            cmbName.Focus()
        End If
    End Sub

    Private Sub btnLoeschen_Click(sender As Object, e As EventArgs) Handles btnLoeschen.Click
        If lvwPersonal.SelectedItems.Count = 1 Then
            If MessageBox.Show("Soll >>" & lvwPersonal.SelectedItems(0).Text & "<< wirklich aus dem Einsatz entfernt werden?", "Personal Löschen",
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                FrmEDoku.PersonalUpdate(lvwPersonal.SelectedItems(0).Tag.ToString, True, "-")
                UpdateListView()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
