' Saves and restores this form's window state, size, position and splitter layout through
' My.Settings. SettingsSave writes the values and calls Save, and SettingsLoad applies them back.
' Both methods swallow any exception, so a failing step silently skips the steps after it.
Partial Public Class FrmEDokuEinheiten
    Inherits System.Windows.Forms.Form

    'Status-Settings sichern
    Private Sub SettingsSave()
        Try
            My.Settings.FrmEDokuEinheitenWindow = Me.WindowState
            ' Size is stored only in Normal state, so a maximized or minimized window keeps its
            ' last normal size.
            If Me.WindowState = FormWindowState.Normal Then
                My.Settings.FrmEDokuEinheitenHeight = Me.Height
                My.Settings.FrmEDokuEinheitenWidth = Me.Width
            End If
            My.Settings.FrmEDokuEinheitenLastPosition = Me.Location
            My.Settings.FrmEDokuEinheitenSplDistance = Me.SplEinheiten.SplitterDistance
            My.Settings.FrmEDokuEinheitenSplPanel2Collapsed = Me.SplEinheiten.Panel2Collapsed
            My.Settings.Save()
        Catch ex As Exception

        End Try

    End Sub

    'Status-Settings laden
    Public Sub SettingsLoad()
        Try
            Me.Height = My.Settings.FrmEDokuEinheitenHeight
            Me.Width = My.Settings.FrmEDokuEinheitenWidth
            ' An X of -1 marks that no position has been saved yet, so the current location is
            ' stored instead of moving the form.
            If My.Settings.FrmEDokuEinheitenLastPosition.X = -1 Then
                My.Settings.FrmEDokuEinheitenLastPosition = Me.Location
            Else
                Me.Location = SetOnScreen(My.Settings.FrmEDokuEinheitenLastPosition)
            End If
            ' The window state is applied after size and location, so those act as the form's
            ' normal bounds.
            Me.WindowState = My.Settings.FrmEDokuEinheitenWindow
            Me.SplEinheiten.Panel2Collapsed = My.Settings.FrmEDokuEinheitenSplPanel2Collapsed
            Me.SplEinheiten.SplitterDistance = My.Settings.FrmEDokuEinheitenSplDistance
        Catch ex As Exception

        End Try

    End Sub
End Class
