' Gives the form a print document whose events it can handle, and runs SettingsSave each time the
' form starts closing.
Partial Public Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

    Private WithEvents pdEinsatz As System.Drawing.Printing.PrintDocument

    Private Sub FrmTEL_Einsatz_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SettingsSave()
    End Sub

End Class
