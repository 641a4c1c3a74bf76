<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuGruppen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblGruppePRI = New System.Windows.Forms.Label()
        Me.cmbGruppePRI = New System.Windows.Forms.ComboBox()
        Me.lblGruppenRW = New System.Windows.Forms.Label()
        Me.clbGruppenRW = New System.Windows.Forms.CheckedListBox()
        Me.lblGruppenRO = New System.Windows.Forms.Label()
        Me.clbGruppenRO = New System.Windows.Forms.CheckedListBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblGruppePRI
        '
        Me.lblGruppePRI.AutoSize = True
        Me.lblGruppePRI.Location = New System.Drawing.Point(9, 9)
        Me.lblGruppePRI.Name = "lblGruppePRI"
        Me.lblGruppePRI.Size = New System.Drawing.Size(83, 13)
        Me.lblGruppePRI.TabIndex = 0
        Me.lblGruppePRI.Text = "Primäre Gruppe"
        '
        'cmbGruppePRI
        '
        Me.cmbGruppePRI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGruppePRI.FormattingEnabled = True
        Me.cmbGruppePRI.Location = New System.Drawing.Point(12, 25)
        Me.cmbGruppePRI.Name = "cmbGruppePRI"
        Me.cmbGruppePRI.Size = New System.Drawing.Size(376, 21)
        Me.cmbGruppePRI.TabIndex = 1
        '
        'lblGruppenRW
        '
        Me.lblGruppenRW.AutoSize = True
        Me.lblGruppenRW.Location = New System.Drawing.Point(9, 56)
        Me.lblGruppenRW.Name = "lblGruppenRW"
        Me.lblGruppenRW.Size = New System.Drawing.Size(135, 13)
        Me.lblGruppenRW.TabIndex = 2
        Me.lblGruppenRW.Text = "Lesen und Schreiben"
        '
        'clbGruppenRW
        '
        Me.clbGruppenRW.CheckOnClick = True
        Me.clbGruppenRW.FormattingEnabled = True
        Me.clbGruppenRW.Location = New System.Drawing.Point(12, 72)
        Me.clbGruppenRW.Name = "clbGruppenRW"
        Me.clbGruppenRW.Size = New System.Drawing.Size(185, 199)
        Me.clbGruppenRW.TabIndex = 3
        '
        'lblGruppenRO
        '
        Me.lblGruppenRO.AutoSize = True
        Me.lblGruppenRO.Location = New System.Drawing.Point(200, 56)
        Me.lblGruppenRO.Name = "lblGruppenRO"
        Me.lblGruppenRO.Size = New System.Drawing.Size(65, 13)
        Me.lblGruppenRO.TabIndex = 4
        Me.lblGruppenRO.Text = "Nur Lesen"
        '
        'clbGruppenRO
        '
        Me.clbGruppenRO.CheckOnClick = True
        Me.clbGruppenRO.FormattingEnabled = True
        Me.clbGruppenRO.Location = New System.Drawing.Point(203, 72)
        Me.clbGruppenRO.Name = "clbGruppenRO"
        Me.clbGruppenRO.Size = New System.Drawing.Size(185, 199)
        Me.clbGruppenRO.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(12, 282)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 25)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Location = New System.Drawing.Point(288, 282)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(100, 25)
        Me.btnAbbrechen.TabIndex = 7
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'FrmEDokuGruppen
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(400, 319)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.clbGruppenRO)
        Me.Controls.Add(Me.lblGruppenRO)
        Me.Controls.Add(Me.clbGruppenRW)
        Me.Controls.Add(Me.lblGruppenRW)
        Me.Controls.Add(Me.cmbGruppePRI)
        Me.Controls.Add(Me.lblGruppePRI)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEDokuGruppen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Berechtigungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGruppePRI As System.Windows.Forms.Label
    Friend WithEvents cmbGruppePRI As System.Windows.Forms.ComboBox
    Friend WithEvents lblGruppenRW As System.Windows.Forms.Label
    Friend WithEvents clbGruppenRW As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblGruppenRO As System.Windows.Forms.Label
    Friend WithEvents clbGruppenRO As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
End Class
