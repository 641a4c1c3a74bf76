<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEDokuPatientenDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEDokuPatientenDrucken))
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl()
        Me.btnPgUp = New System.Windows.Forms.Button()
        Me.btnPgDn = New System.Windows.Forms.Button()
        Me.lblPgNum = New System.Windows.Forms.Label()
        Me.btnDruck = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(-3, 0)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(595, 486)
        Me.PrintPreviewControl1.TabIndex = 1
        Me.PrintPreviewControl1.UseAntiAlias = True
        '
        'btnPgUp
        '
        Me.btnPgUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPgUp.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPgUp.Location = New System.Drawing.Point(600, 78)
        Me.btnPgUp.Name = "btnPgUp"
        Me.btnPgUp.Size = New System.Drawing.Size(25, 35)
        Me.btnPgUp.TabIndex = 5
        Me.btnPgUp.Text = "<"
        Me.btnPgUp.UseVisualStyleBackColor = True
        '
        'btnPgDn
        '
        Me.btnPgDn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPgDn.Font = New System.Drawing.Font("Arial Narrow", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPgDn.Location = New System.Drawing.Point(681, 78)
        Me.btnPgDn.Name = "btnPgDn"
        Me.btnPgDn.Size = New System.Drawing.Size(25, 35)
        Me.btnPgDn.TabIndex = 6
        Me.btnPgDn.Text = ">"
        Me.btnPgDn.UseVisualStyleBackColor = True
        '
        'lblPgNum
        '
        Me.lblPgNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPgNum.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPgNum.Location = New System.Drawing.Point(627, 80)
        Me.lblPgNum.Name = "lblPgNum"
        Me.lblPgNum.Size = New System.Drawing.Size(51, 33)
        Me.lblPgNum.TabIndex = 7
        Me.lblPgNum.Text = "1/1"
        Me.lblPgNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDruck
        '
        Me.btnDruck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDruck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDruck.Image = CType(resources.GetObject("btnDruck.Image"), System.Drawing.Image)
        Me.btnDruck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDruck.Location = New System.Drawing.Point(599, 22)
        Me.btnDruck.Name = "btnDruck"
        Me.btnDruck.Size = New System.Drawing.Size(110, 44)
        Me.btnDruck.TabIndex = 2
        Me.btnDruck.Text = "Drucken"
        Me.btnDruck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDruck.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.Location = New System.Drawing.Point(599, 428)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 34)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Schließen"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'FrmEDokuPatientenDrucken
        '
        Me.AcceptButton = Me.btnDruck
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(732, 471)
        Me.Controls.Add(Me.lblPgNum)
        Me.Controls.Add(Me.btnPgDn)
        Me.Controls.Add(Me.btnPgUp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnDruck)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmEDokuPatientenDrucken"
        Me.Text = "Patientenliste Drucken"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintPreviewControl1 As PrintPreviewControl
    Friend WithEvents btnDruck As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnPgUp As Button
    Friend WithEvents btnPgDn As Button
    Friend WithEvents lblPgNum As Label
End Class
