''' <summary>
''' Hosts the application's MDI window: FrmTEL_Master and the FrmTEL_Einsatz windows open inside it,
''' and the menu opens the other forms through their default instances. Window size, position, state
''' and two menu check marks are read from My.Settings in SettingsLoad when the form loads and
''' written back in SettingsSave when it closes. The menu check marks mirror shared values
''' (edTELMeldungErzeugen, edTELAbgeschlossseneAusblenden) and the list-view style setting. Changes
''' to these are pushed to the master form and to every child whose ToString contains
''' "FrmTEL_Einsatz". New FrmTEL_Einsatz windows get a timestamp-based ID in Tag and Name, and later
''' handlers read that Tag back to refresh each window.
''' </summary>
Public Class FrmTEL_MDI
    Private m_ChildFormNumber As Integer
    ''' <summary>
    ''' Height and width are stored only while the window is Normal, so closing while maximized or
    ''' minimized keeps the last restored size. Location and state are stored in every case, and
    ''' Save writes all values to disk.
    ''' </summary>
    Private Sub SettingsSave()
        My.Settings.FrmTELMDIWindow = Me.WindowState
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmTELMDIHeight = Me.Height
            My.Settings.FrmTELMDIWidth = Me.Width
        End If
        My.Settings.FrmTELMDILastPosition = Me.Location
        My.Settings.FrmTELMDIuntereinsPosGleich = Me.mniUntereinsPosGleich.Checked
        My.Settings.FrmTELPersonalFromMaster = Me.mnuPersonalFromMaster.Checked
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Size is applied before WindowState, so a window restored from maximized comes back at the
    ''' stored normal size.
    ''' </summary>
    Private Sub SettingsLoad()
        Me.Height = My.Settings.FrmTELMDIHeight
        Me.Width = My.Settings.FrmTELMDIWidth
        ' An X of -1 means no position has been stored yet. The current location is then written
        ' into the setting in memory and persisted by the next SettingsSave. Otherwise the stored
        ' point is passed through SetOnScreen and its result becomes the location.
        If My.Settings.FrmTELMDILastPosition.X = -1 Then
            My.Settings.FrmTELMDILastPosition = Me.Location
        Else
            Me.Location = SetOnScreen(My.Settings.FrmTELMDILastPosition)
        End If
        Me.WindowState = My.Settings.FrmTELMDIWindow
        ' Setting Checked here raises mniUntereinsPosGleich_CheckStateChanged. No MDI children
        ' exist yet at this point, so nothing is moved.
        Me.mniUntereinsPosGleich.Checked = My.Settings.FrmTELMDIuntereinsPosGleich
        Me.mnuPersonalFromMaster.Checked = My.Settings.FrmTELPersonalFromMaster
    End Sub



    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripMenuItem.Click, NewToolStripButton.Click, NewWindowToolStripMenuItem.Click
        mnuMasterEinsatzNeu_Click(sender, e)
    End Sub
    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click
        Dim OpenFileDialog As New OpenFileDialog
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        ' The filter is a pair of description|pattern entries, and the first pair, text files, is
        ' the one preselected.
        OpenFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If (OpenFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim fileName As String = OpenFileDialog.FileName
        End If
    End Sub
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If (SaveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then
            Dim fileName As String = SaveFileDialog.FileName
        End If
    End Sub
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The toolbar's visibility follows the menu item's Checked value as it stands when Click
        ' is handled; the status bar below works the same way.
        Me.ToolStrip.Visible = Me.ToolBarToolStripMenuItem.Checked
    End Sub
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        Me.StatusStrip.Visible = Me.StatusBarToolStripMenuItem.Checked
    End Sub
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArrangeIconsToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' MdiChildren returns an array of the children, so closing forms during the loop does not
        ' disturb it. FrmTEL_Master is among them.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub FrmTEL_MDI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SettingsSave()
    End Sub

    ''' <summary>
    ''' Settings are loaded first, then the master is made an MDI child and shown. FrmTEL_Meldung is
    ''' only given its parent here and is not shown.
    ''' </summary>
    Private Sub FrmTEL_MDI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SettingsLoad()
        FrmTEL_Master.MdiParent = Me
        FrmTEL_Master.Show()
        FrmTEL_Meldung.MdiParent = Me
        ' The three items act as a single choice mirroring edTELMeldungErzeugen. A value other
        ' than 0, 1 or 2 leaves their check marks as they were.
        Select Case edTELMeldungErzeugen
            Case 0
                Me.mniMeldungenErzeugen0.Checked = True
                Me.mniMeldungenErzeugen1.Checked = False
                Me.mniMeldungenErzeugen2.Checked = False
            Case 1
                Me.mniMeldungenErzeugen0.Checked = False
                Me.mniMeldungenErzeugen1.Checked = True
                Me.mniMeldungenErzeugen2.Checked = False
            Case 2
                Me.mniMeldungenErzeugen0.Checked = False
                Me.mniMeldungenErzeugen1.Checked = False
                Me.mniMeldungenErzeugen2.Checked = True
        End Select
        ' Only the item matching the stored view gets checked; the others keep their current
        ' state, and a stored Details view checks none of them.
        If My.Settings.FrmTELEinhListstyle = View.LargeIcon Then Me.mniGroßeIcons.Checked = True
        If My.Settings.FrmTELEinhListstyle = View.List Then Me.mniListe.Checked = True
        If My.Settings.FrmTELEinhListstyle = View.SmallIcon Then Me.mniKleineIcons.Checked = True
        If My.Settings.FrmTELEinhListstyle = View.Tile Then Me.mniKacheln.Checked = True
        If edTELAbgeschlossseneAusblenden Then
            Me.mniAbgeschlosseneAusblenden.Checked = True
        Else
            Me.mniAbgeschlosseneAusblenden.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' New sub-incident window; File/New and the toolbar (ShowNewForm) call this too.
    ''' </summary>
    Private Sub mnuMasterEinsatzNeu_Click(sender As Object, e As EventArgs) Handles mnuMasterEinsatzNeu.Click
        ' The ID is the time to the second in 14 digits (yyyyMMddHHmmss) followed by EigeneID. It
        ' becomes both Tag and Name of the new window.
        Dim UntereinsatzEindeutigeID As String = Now.ToString("yyyyMMddHHmmss") & EigeneID
        ' A point of (-1, -1) means no existing window has been found yet; 920 x 440 is the size
        ' used when no existing window supplies one.
        Dim untereinsFormLocation As New Point With {.X = -1, .Y = -1}
        Dim untereinsFormSize As New Size With {.Width = 920, .Height = 440}
        ' With the option on, only the first FrmTEL_Einsatz child found supplies location and
        ' size. Once the sentinel is replaced, the inner test fails for every later child.
        If Me.mniUntereinsPosGleich.Checked Then
            For Each TELForm As Form In Me.MdiChildren
                If TELForm.ToString.Contains("FrmTEL_Einsatz") Then
                    If untereinsFormLocation.X = -1 And untereinsFormLocation.Y = -1 Then
                        untereinsFormLocation = TELForm.Location
                        untereinsFormSize = TELForm.Size
                    End If
                End If
            Next
        End If
        ' The list-style handlers later call UpdateEinheiten with this Tag, so Tag must hold the
        ' ID.
        Dim TELEinsatzForm As New FrmTEL_Einsatz With {.MdiParent = Me, .Tag = UntereinsatzEindeutigeID, .Name = UntereinsatzEindeutigeID}
        TELEinsatzForm.btnAbbrechen.Enabled = True
        TELEinsatzForm.btnAbbrechen.Visible = True
        TELEinsatzForm.btnAnlegen.Enabled = True
        TELEinsatzForm.btnAnlegen.Visible = True
        TELEinsatzForm.btnDruck.Visible = False
        ' The window opens in create mode: the create and cancel buttons are active, printing is
        ' hidden, tab 3 is selected, and the unit groups and situation group are disabled or
        ' hidden.
        TELEinsatzForm.tabEinsatzbericht.Enabled = True
        TELEinsatzForm.tabEinsatzbericht.Tag = "A"
        TELEinsatzForm.tabEinsatzbericht.SelectedIndex = 3
        TELEinsatzForm.grpEinhDispo.Enabled = False
        TELEinsatzForm.grpEinhEins.Enabled = False
        TELEinsatzForm.grpLage.Visible = False
        TELEinsatzForm.grpLage.Top = -500
        TELEinsatzForm.btnLageZeigen.Enabled = False
        ' The start time is prefilled as day.month.two-digit year and 24-hour time, for example
        ' "05.03.24 14:07".
        TELEinsatzForm.txtZeitBeginn.Text = Now.ToString("dd.MM.yy HH:mm")
        ' Location and size are copied only after Show, so the copied values replace the placement
        ' the child receives when it is shown.
        TELEinsatzForm.Show()
        ' Both coordinates must differ from -1, so with no existing FrmTEL_Einsatz child the new
        ' window keeps the placement it got from Show.
        If Me.mniUntereinsPosGleich.Checked And Not untereinsFormLocation.X = -1 And Not untereinsFormLocation.Y = -1 Then
            TELEinsatzForm.Location = untereinsFormLocation
            TELEinsatzForm.Size = untereinsFormSize
        End If
        TELEinsatzForm.btnAbbrechen.Text = "Abbrechen"
        TELEinsatzForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Accessing the default instance after it was closed yields a new instance, so MdiParent is
    ''' set again before showing.
    ''' </summary>
    Private Sub mnuMasterShow_Click(sender As Object, e As EventArgs) Handles mnuMasterShow.Click
        FrmTEL_Master.MdiParent = Me
        FrmTEL_Master.Show()
        FrmTEL_Master.BringToFront()
    End Sub

    ''' <summary>
    ''' No MdiParent is set here for this form or the other forms opened below from this menu.
    ''' </summary>
    Private Sub mnuMasterAbschnitte_Click(sender As Object, e As EventArgs) Handles mnuMasterAbschnitte.Click
        FrmEDokuAbschnitte.Show()
        FrmEDokuAbschnitte.BringToFront()
    End Sub

    Private Sub mnuMasterAufträge_Click(sender As Object, e As EventArgs) Handles mnuMasterAufträge.Click
        FrmEDokuAuftraege.Show()
        FrmEDokuAuftraege.BringToFront()
    End Sub

    Private Sub mnuMasterEinheiten_Click(sender As Object, e As EventArgs) Handles mnuMasterEinheiten.Click
        FrmEDokuEinheiten.Show()
        FrmEDokuEinheiten.BringToFront()
    End Sub

    Private Sub mnuMasterLage_Click(sender As Object, e As EventArgs) Handles mnuMasterLage.Click
        FrmEDokuLage.Show()
        FrmEDokuLage.BringToFront()
    End Sub

    Private Sub mnuMasterMaterial_Click(sender As Object, e As EventArgs) Handles mnuMasterMaterial.Click
        FrmEDokuMat.Show()
        FrmEDokuMat.BringToFront()
    End Sub

    Private Sub mnuMasterPatienten_Click(sender As Object, e As EventArgs) Handles mnuMasterPatienten.Click
        FrmEDokuPatienten.Show()
        FrmEDokuPatienten.BringToFront()
    End Sub

    Private Sub mnuMasterPersonal_Click(sender As Object, e As EventArgs) Handles mnuMasterPersonal.Click
        FrmEDokuPersonal.Show()
        FrmEDokuPersonal.BringToFront()
    End Sub
    ''' <summary>
    ''' Each list-style handler works the same way. It checks its own item and clears the other
    ''' three, sets the master's unit list to the style and refreshes it, and stores the style in
    ''' My.Settings, which SettingsSave persists. It then sets both unit lists of every
    ''' FrmTEL_Einsatz child and refreshes each with the ID held in its Tag.
    ''' </summary>
    Private Sub mniGroßeIcons_Click(sender As Object, e As EventArgs) Handles mniGroßeIcons.Click
        mniKleineIcons.Checked = False
        mniListe.Checked = False
        mniKacheln.Checked = False
        mniGroßeIcons.Checked = True
        FrmTEL_Master.lvwEinheiten.View = View.LargeIcon
        FrmTEL_Master.UpdateMasterEinheiten()
        My.Settings.FrmTELEinhListstyle = View.LargeIcon
        For Each TELForm As Form In Me.MdiChildren
            If TELForm.ToString.Contains("FrmTEL_Einsatz") Then
                ' The child is assigned to a FrmTEL_Einsatz variable by implicit conversion; this
                ' relies on the ToString test matching only that type.
                Dim ChildForm As FrmTEL_Einsatz = TELForm
                Dim chId As String = ChildForm.Tag.ToString
                ChildForm.lvwEinheitenDispo.View = View.LargeIcon
                ChildForm.lvwEinheitenEinsatz.View = View.LargeIcon
                ChildForm.UpdateEinheiten(chId)
            End If
        Next
    End Sub
    Private Sub mniKleineIcons_Click(sender As Object, e As EventArgs) Handles mniKleineIcons.Click
        mniKleineIcons.Checked = True
        mniListe.Checked = False
        mniKacheln.Checked = False
        mniGroßeIcons.Checked = False
        FrmTEL_Master.lvwEinheiten.View = View.SmallIcon
        FrmTEL_Master.UpdateMasterEinheiten()
        My.Settings.FrmTELEinhListstyle = View.SmallIcon
        For Each TELForm As Form In Me.MdiChildren
            If TELForm.ToString.Contains("FrmTEL_Einsatz") Then
                Dim ChildForm As FrmTEL_Einsatz = TELForm
                Dim chId As String = ChildForm.Tag.ToString
                ChildForm.lvwEinheitenDispo.View = View.SmallIcon
                ChildForm.lvwEinheitenEinsatz.View = View.SmallIcon
                ChildForm.UpdateEinheiten(chId)
            End If
        Next
    End Sub
    Private Sub mniKacheln_Click(sender As Object, e As EventArgs) Handles mniKacheln.Click
        mniKleineIcons.Checked = False
        mniListe.Checked = False
        mniKacheln.Checked = True
        mniGroßeIcons.Checked = False
        ' Any exception from here on ends the handler without a message. The check marks above
        ' have already been switched by then.
        Try
            FrmTEL_Master.lvwEinheiten.View = View.Tile
            FrmTEL_Master.UpdateMasterEinheiten()
            My.Settings.FrmTELEinhListstyle = View.Tile
            For Each TELForm As Form In Me.MdiChildren
                If TELForm.ToString.Contains("FrmTEL_Einsatz") Then
                    Dim ChildForm As FrmTEL_Einsatz = TELForm
                    Dim chId As String = ChildForm.Tag.ToString
                    ChildForm.lvwEinheitenDispo.View = View.Tile
                    ChildForm.lvwEinheitenEinsatz.View = View.Tile
                    ChildForm.UpdateEinheiten(chId)
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    Private Sub mniListe_Click(sender As Object, e As EventArgs) Handles mniListe.Click
        mniKleineIcons.Checked = False
        mniListe.Checked = True
        mniKacheln.Checked = False
        mniGroßeIcons.Checked = False
        FrmTEL_Master.lvwEinheiten.View = View.List
        FrmTEL_Master.UpdateMasterEinheiten()
        My.Settings.FrmTELEinhListstyle = View.List
        For Each TELForm As Form In Me.MdiChildren
            If TELForm.ToString.Contains("FrmTEL_Einsatz") Then
                Dim ChildForm As FrmTEL_Einsatz = TELForm
                Dim chId As String = ChildForm.Tag.ToString
                ChildForm.lvwEinheitenDispo.View = View.List
                ChildForm.lvwEinheitenEinsatz.View = View.List
                ChildForm.UpdateEinheiten(chId)
            End If
        Next
    End Sub
    ''' <summary>
    ''' With the option on, the first FrmTEL_Einsatz child supplies location and size, and that
    ''' child and every later one are set to those values, so all of them end up stacked exactly on
    ''' top of each other. Turning the option off moves nothing.
    ''' </summary>
    Private Sub mniUntereinsPosGleich_CheckStateChanged(sender As Object, e As EventArgs) Handles mniUntereinsPosGleich.CheckStateChanged
        Dim location As New Point With {.X = -1, .Y = -1}
        Dim größe As New Size With {.Width = 920, .Height = 440}
        If mniUntereinsPosGleich.Checked Then
            For Each TELForm As Form In Me.MdiChildren
                If TELForm.ToString.Contains("FrmTEL_Einsatz") Then
                    If location.X = -1 And location.Y = -1 Then
                        location = TELForm.Location
                        größe = TELForm.Size
                    End If
                    If Not location.X = -1 And Not location.Y = -1 Then
                        TELForm.Location = location
                        TELForm.Size = größe
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The shared value changes only if the item is checked when the handler runs, and then the
    ''' other two items are cleared. Otherwise nothing changes. The two handlers below follow the
    ''' same rule.
    ''' </summary>
    Private Sub mniMeldungenErzeugen0_Click(sender As Object, e As EventArgs) Handles mniMeldungenErzeugen0.Click
        If mniMeldungenErzeugen0.Checked Then
            edTELMeldungErzeugen = 0
            mniMeldungenErzeugen1.Checked = False
            mniMeldungenErzeugen2.Checked = False
        End If
    End Sub

    Private Sub mniMeldungenErzeugen1_Click(sender As Object, e As EventArgs) Handles mniMeldungenErzeugen1.Click
        If mniMeldungenErzeugen1.Checked Then
            edTELMeldungErzeugen = 1
            mniMeldungenErzeugen0.Checked = False
            mniMeldungenErzeugen2.Checked = False
        End If
    End Sub

    Private Sub mniMeldungenErzeugen2_Click(sender As Object, e As EventArgs) Handles mniMeldungenErzeugen2.Click
        If mniMeldungenErzeugen2.Checked Then
            edTELMeldungErzeugen = 2
            mniMeldungenErzeugen1.Checked = False
            mniMeldungenErzeugen0.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking the item disables the five place and keyword inputs on the master, and unchecking
    ''' re-enables them. This state is neither saved nor restored.
    ''' </summary>
    Private Sub mniTELEinsatzdatenSperren_Click(sender As Object, e As EventArgs) Handles mniTELEinsatzdatenSperren.Click
        If Me.mniTELEinsatzdatenSperren.Checked Then
            FrmTEL_Master.cmbOrt.Enabled = False
            FrmTEL_Master.cmbInfo.Enabled = False
            FrmTEL_Master.cmbStichwort.Enabled = False
            FrmTEL_Master.cmbStrasse.Enabled = False
            FrmTEL_Master.txtHausnr.Enabled = False
        Else
            FrmTEL_Master.cmbOrt.Enabled = True
            FrmTEL_Master.cmbInfo.Enabled = True
            FrmTEL_Master.cmbStichwort.Enabled = True
            FrmTEL_Master.cmbStrasse.Enabled = True
            FrmTEL_Master.txtHausnr.Enabled = True
        End If
    End Sub

    Private Sub mniAbgeschlosseneAusblenden_Click(sender As Object, e As EventArgs) Handles mniAbgeschlosseneAusblenden.Click
        ' The shared flag is toggled first and the check mark is set from it, so the menu always
        ' shows the flag's new value.
        edTELAbgeschlossseneAusblenden = Not edTELAbgeschlossseneAusblenden
        If edTELAbgeschlossseneAusblenden Then
            Me.mniAbgeschlosseneAusblenden.Checked = True
        Else
            Me.mniAbgeschlosseneAusblenden.Checked = False
        End If
        ' The change flag is set before UpdateTELEinsatzliste is called, so the list is rebuilt
        ' with the flag already set.
        edChangedTELeliste = 1
        FrmTEL_Master.UpdateTELEinsatzliste()
    End Sub

    ''' <summary>
    ''' Unlike mnuMasterShow_Click, this handler does not bring the master to the front. It also
    ''' re-parents FrmTEL_Meldung without showing it.
    ''' </summary>
    Private Sub mniShowMaster_Click(sender As Object, e As EventArgs) Handles mniShowMaster.Click
        FrmTEL_Master.MdiParent = Me
        FrmTEL_Master.Show()
        FrmTEL_Meldung.MdiParent = Me
    End Sub

    Private Sub mnuPersonalFromMaster_CheckedChanged(sender As Object, e As EventArgs) Handles mnuPersonalFromMaster.CheckedChanged
        ' The setting is written as soon as the check changes, including when SettingsLoad assigns
        ' it. SettingsSave writes the same value again on close.
        My.Settings.FrmTELPersonalFromMaster = mnuPersonalFromMaster.Checked
    End Sub
End Class
