' Handles clicks on the situation form. Menu items open the message editor, with sender and
' recipient worked out from the AbschnSelected prefix. Labels and a menu item open
' FrmEDokuAbschnitte focused on the matching row. Counter labels open FrmEDokuPatienten. Two
' buttons move lvwMeldungen and grpFilter between the two split containers. Three toggle buttons
' flip filter flags and then call MeldungenRefreshLage. AbschnSelected is a string whose leading
' digit and colon pick the entry; an empty value makes the entry-dependent handlers do nothing.
Partial Public Class FrmEDokuLage
    Inherits System.Windows.Forms.Form

    Public Delegate Sub delFahrzeugeRefresh()
    Public Delegate Sub delAbschnitteRefresh()
    Public Delegate Sub delMeldungenRefreshLage()
    Public Delegate Sub delUpdatePatienten()

    ''' <summary>
    ''' Ten menu items share this handler, and the item's own Text becomes the message text. The
    ''' defaults EinsatzL to LeitSt stay in force for any AbschnSelected not starting with "1:" to
    ''' "5:", such as "0:".
    ''' </summary>
    Private Sub mniAbschnMeldungVon_Click(sender As Object, e As EventArgs) Handles _
        mniAbschnMeldungVon0.Click, mniAbschnMeldungVon1.Click, mniAbschnMeldungVon2.Click, _
        mniAbschnMeldungVon3.Click, mniAbschnMeldungVon4.Click, mniAbschnMeldungAn0.Click, mniAbschnMeldungAn1.Click, _
        mniAbschnMeldungAn2.Click, mniAbschnMeldungAn3.Click, mniAbschnMeldungAn4.Click
        Try
            Dim mnu As ToolStripItem = CType(sender, ToolStripMenuItem)
            Dim strSender As String = "EinsatzL"
            Dim strEmpfaenger As String = "LeitSt"
            ' Both menu text and a non-empty selection are required; otherwise no editor opens.
            If (Not mnu.Text Is Nothing) AndAlso (Not AbschnSelected = "") Then
                If AbschnSelected.StartsWith("1:") = True Then
                    ' With "3:" selected, for example, the sender becomes "AL-" plus whatever
                    ' FixAbschnitte returns for the full selection string, and the recipient
                    ' becomes "EinsatzL".
                    strSender = "AL-" & FixAbschnitte(AbschnSelected)
                    strEmpfaenger = "EinsatzL"
                End If
                If AbschnSelected.StartsWith("2:") = True Then
                    strSender = "AL-" & FixAbschnitte(AbschnSelected)
                    strEmpfaenger = "EinsatzL"
                End If
                If AbschnSelected.StartsWith("3:") = True Then
                    strSender = "AL-" & FixAbschnitte(AbschnSelected)
                    strEmpfaenger = "EinsatzL"
                End If
                If AbschnSelected.StartsWith("4:") = True Then
                    strSender = "AL-" & FixAbschnitte(AbschnSelected)
                    strEmpfaenger = "EinsatzL"
                End If
                If AbschnSelected.StartsWith("5:") = True Then
                    strSender = "AL-" & FixAbschnitte(AbschnSelected)
                    strEmpfaenger = "EinsatzL"
                End If
                ' "Meldung AN" is the same message with sender and recipient swapped.
                If mniAbschnMeldungAn.DropDownItems.Contains(mnu) Then
                    ' The An list is told apart only by membership in mniAbschnMeldungAn's
                    ' drop-down. With "2:" selected, the result is sender EinsatzL and recipient
                    ' "AL-…". With "0:" selected, it is sender LeitSt and recipient EinsatzL.
                    MeldungEditZeigen(mnu.Text.Trim, strEmpfaenger, strSender, AbschnSelected)
                Else
                    MeldungEditZeigen(mnu.Text.Trim, strSender, strEmpfaenger, AbschnSelected)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The six label double-clicks do not change AbschnSelected here, so the editor focuses the row
    ''' of whatever entry is already selected.
    ''' </summary>
    Private Sub mniAbschnBearbeiten_Click(sender As Object, e As EventArgs) Handles mniAbschnBearbeiten.Click, _
        lblFzgA0.MouseDoubleClick, lblFzgA1.MouseDoubleClick, lblFzgA2.MouseDoubleClick, lblFzgA3.MouseDoubleClick, lblFzgA4.MouseDoubleClick, lblFzgA5.MouseDoubleClick
        Try
            If Not AbschnSelected = "" Then
                FrmEDokuAbschnitte.Show()
                FrmEDokuAbschnitte.BringToFront()
                ' Prefixes "0:" to "4:" focus that row's name combo box. Prefix "5:" focuses a
                ' leader text box instead. Any other prefix only shows the form.
                If AbschnSelected.StartsWith("0:") = True Then
                    FrmEDokuAbschnitte.cmbName0.Focus()
                End If
                If AbschnSelected.StartsWith("1:") = True Then
                    FrmEDokuAbschnitte.cmbName1.Focus()
                End If
                If AbschnSelected.StartsWith("2:") = True Then
                    FrmEDokuAbschnitte.cmbName2.Focus()
                End If
                If AbschnSelected.StartsWith("3:") = True Then
                    FrmEDokuAbschnitte.cmbName3.Focus()
                End If
                If AbschnSelected.StartsWith("4:") = True Then
                    FrmEDokuAbschnitte.cmbName4.Focus()
                End If
                If AbschnSelected.StartsWith("5:") = True Then
                    FrmEDokuAbschnitte.txtLeiter5.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' All four counters open the same form without passing which counter was clicked.
    ''' </summary>
    Private Sub lblAnzLeicht_Click(sender As Object, e As EventArgs) Handles lblAnzEx.Click, lblAnzSchwer.Click, lblAnzMittel.Click, lblAnzLeicht.Click
        FrmEDokuPatienten.Show()
        FrmEDokuPatienten.BringToFront()
    End Sub


    ''' <summary>
    ''' In the vertical layout, the list fills splLinks1.Panel2 except for a 28-pixel strip. The
    ''' filter group sits 32 pixels above the panel bottom and is 50 pixels narrower than the panel.
    ''' </summary>
    Private Sub btnLayoutV_Click(sender As Object, e As EventArgs) Handles btnLayoutV.Click
        If True Then
            splLageHoriz.Panel2Collapsed = True
            splLinks1.Panel2Collapsed = False
            lvwMeldungen.Parent = splLinks1.Panel2
            lvwMeldungen.Location = New Point(0, 0)
            lvwMeldungen.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            lvwMeldungen.Location = New Point(0, 0)
            lvwMeldungen.Size = New Size(splLinks1.Panel2.Width, splLinks1.Panel2.Height - 28)
            grpFilter.Parent = splLinks1.Panel2
            grpFilter.Parent = splLinks1.Panel2
            grpFilter.Location = New Point(2, splLinks1.Panel2.Height - 32)
            grpFilter.Width = splLinks1.Panel2.Width - 50
        End If
    End Sub

    Private Sub btnLayoutH_Click(sender As Object, e As EventArgs) Handles btnLayoutH.Click
        If True Then
            splLageHoriz.Panel2Collapsed = False
            ' Copying splLinks1's distance keeps the upper area the same size after switching.
            splLageHoriz.SplitterDistance = splLinks1.SplitterDistance
            lvwMeldungen.Parent = splLageHoriz.Panel2
            lvwMeldungen.Location = New Point(0, 0)
            lvwMeldungen.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            lvwMeldungen.Location = New Point(0, 0)
            lvwMeldungen.Size = New Size(splLageHoriz.Panel2.Width, splLageHoriz.Panel2.Height - 28)
            grpFilter.Parent = splLageHoriz.Panel2
            grpFilter.Location = New Point(2, splLageHoriz.Panel2.Height - 32)
            grpFilter.Width = splLageHoriz.Panel2.Width - 50
            ' The pane is collapsed only after both controls have been moved out of it.
            splLinks1.Panel2Collapsed = True
            btnLayoutV.Visible = True
            btnLayoutV.BringToFront()
            ' btnLayoutV is placed relative to splLageHoriz. With height 600 and splitter distance
            ' 400, Top is 600 − 400 − 31 = 169.
            btnLayoutV.Left = splLageHoriz.Width - 34
            btnLayoutV.Top = splLageHoriz.Height - splLageHoriz.SplitterDistance - 31
        End If
    End Sub

    ''' <summary>
    ''' Each filter button flips its own flag and shows green while the flag is set. It then
    ''' rebuilds the list at once so the new filter combination takes effect.
    ''' </summary>
    Private Sub btnFilterMeldLage_Click(sender As Object, e As EventArgs) Handles btnFilterMeldLage.Click
        FilterMeldLage = Not FilterMeldLage
        If FilterMeldLage = True Then
            btnFilterMeldLage.BackColor = Color.LightGreen
        Else
            btnFilterMeldLage.BackColor = SystemColors.Control
        End If
        MeldungenRefreshLage()
    End Sub

    Private Sub btnFilterMeldLeitStAN_Click(sender As Object, e As EventArgs) Handles btnFilterMeldLeitStAN.Click
        FilterMeldLeitStAN = Not FilterMeldLeitStAN
        If FilterMeldLeitStAN = True Then
            btnFilterMeldLeitStAN.BackColor = Color.LightGreen
        Else
            btnFilterMeldLeitStAN.BackColor = SystemColors.Control
        End If
        MeldungenRefreshLage()
    End Sub

    Private Sub btnFilterMeldLeitStVON_Click(sender As Object, e As EventArgs) Handles btnFilterMeldLeitStVON.Click
        FilterMeldLeitStVON = Not FilterMeldLeitStVON
        If FilterMeldLeitStVON = True Then
            btnFilterMeldLeitStVON.BackColor = Color.LightGreen
        Else
            btnFilterMeldLeitStVON.BackColor = SystemColors.Control
        End If
        MeldungenRefreshLage()
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' Typing only marks the messages as changed by setting edChangedMeldungen to 1. Unlike the
        ' filter buttons, it does not call MeldungenRefreshLage.
        edChangedMeldungen = 1
    End Sub


End Class
