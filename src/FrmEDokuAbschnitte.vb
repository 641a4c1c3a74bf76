''' <summary>
''' Lets the user edit six sections of the current EDAkt record. Each section is kept in
''' EDAkt.Abschnitte(0 to 5) as one string of four fields joined by Delimiter2: name, description,
''' Leiter and Funk. On load, the stored strings are split into the per-section boxes. On Okay, the
''' boxes are joined again in the same order, each changed section is reported to FrmEDoku, and
''' FrmEDoku then refreshes its lists. Both directions act only while EDAkt.Aktiv is above zero.
''' </summary>
Public Class FrmEDokuAbschnitte

    Private Sub btnOkay_Click(sender As System.Object, e As System.EventArgs) Handles btnOkay.Click
        If EDAkt.Aktiv > 0 Then
            ' Each field is trimmed before joining, so an edit that only adds or removes outer
            ' blanks matches the stored string and sends nothing. For example, name "A",
            ' description " B ", an empty Leiter and Funk "7" join as A, B, empty and 7, separated
            ' by Delimiter2. The empty field still keeps its place, so the field positions stay
            ' fixed.
            Dim tmp As String = cmbName0.Text.Trim & Delimiter2 & txtBeschr0.Text.Trim & Delimiter2 & txtLeiter0.Text.Trim & Delimiter2 & txtFunk0.Text.Trim
            ' The section is written and reported only when it differs, so unchanged sections
            ' produce no update.
            If EDAkt.Abschnitte(0) <> tmp Then
                EDAkt.Abschnitte(0) = tmp
                ' The update codes run from 30 to 35, and code 30 + n marks section n.
                FrmEDoku.SendeUpdate(30)
            End If

            tmp = cmbName1.Text.Trim & Delimiter2 & txtBeschr1.Text.Trim & Delimiter2 & txtLeiter1.Text.Trim & Delimiter2 & txtFunk1.Text.Trim
            If EDAkt.Abschnitte(1) <> tmp Then
                EDAkt.Abschnitte(1) = tmp
                FrmEDoku.SendeUpdate(31)
            End If

            tmp = cmbName2.Text.Trim & Delimiter2 & txtBeschr2.Text.Trim & Delimiter2 & txtLeiter2.Text.Trim & Delimiter2 & txtFunk2.Text.Trim
            If EDAkt.Abschnitte(2) <> tmp Then
                EDAkt.Abschnitte(2) = tmp
                FrmEDoku.SendeUpdate(32)
            End If

            tmp = cmbName3.Text.Trim & Delimiter2 & txtBeschr3.Text.Trim & Delimiter2 & txtLeiter3.Text.Trim & Delimiter2 & txtFunk3.Text.Trim
            If EDAkt.Abschnitte(3) <> tmp Then
                EDAkt.Abschnitte(3) = tmp
                FrmEDoku.SendeUpdate(33)
            End If

            tmp = cmbName4.Text.Trim & Delimiter2 & txtBeschr4.Text.Trim & Delimiter2 & txtLeiter4.Text.Trim & Delimiter2 & txtFunk4.Text.Trim
            If EDAkt.Abschnitte(4) <> tmp Then
                EDAkt.Abschnitte(4) = tmp
                FrmEDoku.SendeUpdate(34)
            End If

            tmp = cmbName5.Text.Trim & Delimiter2 & txtBeschr5.Text.Trim & Delimiter2 & txtLeiter5.Text.Trim & Delimiter2 & txtFunk5.Text.Trim
            If EDAkt.Abschnitte(5) <> tmp Then
                EDAkt.Abschnitte(5) = tmp
                FrmEDoku.SendeUpdate(35)
            End If

            ' Runs once after all six comparisons, even when nothing changed.
            FrmEDoku.SetzeListen()
        End If
        ' Runs whether or not EDAkt.Aktiv was set, and hides the form instead of closing it,
        ' unlike the cancel button.
        Me.Hide()
    End Sub

    Private Sub FrmEDokuAbschnitte_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If EDAkt.Aktiv > 0 Then
            ' The field indexes 0 to 3 follow the order in which btnOkay_Click joins them, so the
            ' two methods must change together.
            cmbName0.Text = GetElem(EDAkt.Abschnitte(0), 0, Delimiter2)
            txtBeschr0.Text = GetElem(EDAkt.Abschnitte(0), 1, Delimiter2)
            txtLeiter0.Text = GetElem(EDAkt.Abschnitte(0), 2, Delimiter2)
            txtFunk0.Text = GetElem(EDAkt.Abschnitte(0), 3, Delimiter2)

            cmbName1.Text = GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
            txtBeschr1.Text = GetElem(EDAkt.Abschnitte(1), 1, Delimiter2)
            txtLeiter1.Text = GetElem(EDAkt.Abschnitte(1), 2, Delimiter2)
            txtFunk1.Text = GetElem(EDAkt.Abschnitte(1), 3, Delimiter2)

            cmbName2.Text = GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
            txtBeschr2.Text = GetElem(EDAkt.Abschnitte(2), 1, Delimiter2)
            txtLeiter2.Text = GetElem(EDAkt.Abschnitte(2), 2, Delimiter2)
            txtFunk2.Text = GetElem(EDAkt.Abschnitte(2), 3, Delimiter2)

            cmbName3.Text = GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
            txtBeschr3.Text = GetElem(EDAkt.Abschnitte(3), 1, Delimiter2)
            txtLeiter3.Text = GetElem(EDAkt.Abschnitte(3), 2, Delimiter2)
            txtFunk3.Text = GetElem(EDAkt.Abschnitte(3), 3, Delimiter2)

            cmbName4.Text = GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
            txtBeschr4.Text = GetElem(EDAkt.Abschnitte(4), 1, Delimiter2)
            txtLeiter4.Text = GetElem(EDAkt.Abschnitte(4), 2, Delimiter2)
            txtFunk4.Text = GetElem(EDAkt.Abschnitte(4), 3, Delimiter2)

            cmbName5.Text = GetElem(EDAkt.Abschnitte(5), 0, Delimiter2)
            txtBeschr5.Text = GetElem(EDAkt.Abschnitte(5), 1, Delimiter2)
            txtLeiter5.Text = GetElem(EDAkt.Abschnitte(5), 2, Delimiter2)
            txtFunk5.Text = GetElem(EDAkt.Abschnitte(5), 3, Delimiter2)
        End If
    End Sub

    ''' <summary>
    ''' Closes without writing back, so edits are discarded and no update is sent.
    ''' </summary>
    Private Sub btnAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

End Class
