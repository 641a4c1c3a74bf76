''' <summary>
''' Shows a web page, e.g. the object information of the incident address (Form1.SetObjektInfo
''' calls wb.Navigate).
''' </summary>
Public Class FrmWebBrowser

    Private Sub FrmWebBrowser_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Position -1,-1 is the "never saved" default.
        Try
            Me.Width = My.Settings.FrmWebWidth
            Me.Height = My.Settings.FrmWebHeight
            If My.Settings.FrmWebLastPosition.X <> -1 Then Me.Location = SetOnScreen(My.Settings.FrmWebLastPosition)
            If My.Settings.FrmWebWindow <> FormWindowState.Minimized Then Me.WindowState = My.Settings.FrmWebWindow
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FrmWebBrowser_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.FrmWebWindow = Me.WindowState
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmWebWidth = Me.Width
            My.Settings.FrmWebHeight = Me.Height
            My.Settings.FrmWebLastPosition = Me.Location
        End If
    End Sub

End Class
