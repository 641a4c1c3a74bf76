<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmSDS
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSDS))
        Me.grpMeldung = New System.Windows.Forms.GroupBox()
        Me.txtSDStext = New System.Windows.Forms.TextBox()
        Me.grpEmpf = New System.Windows.Forms.GroupBox()
        Me.lblISSI = New System.Windows.Forms.Label()
        Me.rbnISSI3 = New System.Windows.Forms.RadioButton()
        Me.rbnISSI2 = New System.Windows.Forms.RadioButton()
        Me.rbnISSI1 = New System.Windows.Forms.RadioButton()
        Me.cmbSDSEmpf = New System.Windows.Forms.ComboBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSenden = New System.Windows.Forms.Button()
        Me.grpOptionen = New System.Windows.Forms.GroupBox()
        Me.btnNBXText = New System.Windows.Forms.Button()
        Me.btnNBXRoute = New System.Windows.Forms.Button()
        Me.chkCallout = New System.Windows.Forms.CheckBox()
        Me.chkHomeDisplay = New System.Windows.Forms.CheckBox()
        Me.chkFlash = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkVerkettet = New System.Windows.Forms.CheckBox()
        Me.grpMeldung.SuspendLayout()
        Me.grpEmpf.SuspendLayout()
        Me.grpOptionen.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMeldung
        '
        Me.grpMeldung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMeldung.Controls.Add(Me.txtSDStext)
        Me.grpMeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMeldung.Location = New System.Drawing.Point(11, 11)
        Me.grpMeldung.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpMeldung.Name = "grpMeldung"
        Me.grpMeldung.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpMeldung.Size = New System.Drawing.Size(785, 170)
        Me.grpMeldung.TabIndex = 1
        Me.grpMeldung.TabStop = False
        Me.grpMeldung.Text = "Meldung / Text"
        '
        'txtSDStext
        '
        Me.txtSDStext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSDStext.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDStext.Location = New System.Drawing.Point(4, 20)
        Me.txtSDStext.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtSDStext.MaxLength = 140
        Me.txtSDStext.Multiline = True
        Me.txtSDStext.Name = "txtSDStext"
        Me.txtSDStext.Size = New System.Drawing.Size(777, 146)
        Me.txtSDStext.TabIndex = 0
        '
        'grpEmpf
        '
        Me.grpEmpf.Controls.Add(Me.lblISSI)
        Me.grpEmpf.Controls.Add(Me.rbnISSI3)
        Me.grpEmpf.Controls.Add(Me.rbnISSI2)
        Me.grpEmpf.Controls.Add(Me.rbnISSI1)
        Me.grpEmpf.Controls.Add(Me.cmbSDSEmpf)
        Me.grpEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEmpf.Location = New System.Drawing.Point(11, 185)
        Me.grpEmpf.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpEmpf.Name = "grpEmpf"
        Me.grpEmpf.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpEmpf.Size = New System.Drawing.Size(340, 180)
        Me.grpEmpf.TabIndex = 3
        Me.grpEmpf.TabStop = False
        Me.grpEmpf.Text = "Empfänger"
        '
        'lblISSI
        '
        Me.lblISSI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblISSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblISSI.Location = New System.Drawing.Point(9, 149)
        Me.lblISSI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblISSI.Name = "lblISSI"
        Me.lblISSI.Size = New System.Drawing.Size(89, 21)
        Me.lblISSI.TabIndex = 7
        Me.lblISSI.Text = "1234567"
        Me.lblISSI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rbnISSI3
        '
        Me.rbnISSI3.AutoSize = True
        Me.rbnISSI3.Location = New System.Drawing.Point(9, 119)
        Me.rbnISSI3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbnISSI3.Name = "rbnISSI3"
        Me.rbnISSI3.Size = New System.Drawing.Size(71, 21)
        Me.rbnISSI3.TabIndex = 8
        Me.rbnISSI3.TabStop = True
        Me.rbnISSI3.Tag = "3"
        Me.rbnISSI3.Text = "ISSI 3"
        Me.rbnISSI3.UseVisualStyleBackColor = True
        '
        'rbnISSI2
        '
        Me.rbnISSI2.AutoSize = True
        Me.rbnISSI2.Location = New System.Drawing.Point(9, 91)
        Me.rbnISSI2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbnISSI2.Name = "rbnISSI2"
        Me.rbnISSI2.Size = New System.Drawing.Size(71, 21)
        Me.rbnISSI2.TabIndex = 7
        Me.rbnISSI2.TabStop = True
        Me.rbnISSI2.Tag = "2"
        Me.rbnISSI2.Text = "ISSI 2"
        Me.rbnISSI2.UseVisualStyleBackColor = True
        '
        'rbnISSI1
        '
        Me.rbnISSI1.AutoSize = True
        Me.rbnISSI1.Location = New System.Drawing.Point(9, 63)
        Me.rbnISSI1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rbnISSI1.Name = "rbnISSI1"
        Me.rbnISSI1.Size = New System.Drawing.Size(71, 21)
        Me.rbnISSI1.TabIndex = 6
        Me.rbnISSI1.TabStop = True
        Me.rbnISSI1.Tag = "1"
        Me.rbnISSI1.Text = "ISSI 1"
        Me.rbnISSI1.UseVisualStyleBackColor = True
        '
        'cmbSDSEmpf
        '
        Me.cmbSDSEmpf.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbSDSEmpf.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbSDSEmpf.DropDownHeight = 500
        Me.cmbSDSEmpf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSDSEmpf.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSDSEmpf.FormattingEnabled = True
        Me.cmbSDSEmpf.IntegralHeight = False
        Me.cmbSDSEmpf.ItemHeight = 29
        Me.cmbSDSEmpf.Items.AddRange(New Object() {"Lst", "120/44"})
        Me.cmbSDSEmpf.Location = New System.Drawing.Point(9, 20)
        Me.cmbSDSEmpf.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmbSDSEmpf.Name = "cmbSDSEmpf"
        Me.cmbSDSEmpf.Size = New System.Drawing.Size(321, 37)
        Me.cmbSDSEmpf.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(665, 304)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(131, 63)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Schließen"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSenden
        '
        Me.btnSenden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.btnSenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSenden.Location = New System.Drawing.Point(665, 221)
        Me.btnSenden.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSenden.Name = "btnSenden"
        Me.btnSenden.Size = New System.Drawing.Size(131, 63)
        Me.btnSenden.TabIndex = 4
        Me.btnSenden.Text = "SDS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Senden"
        Me.btnSenden.UseVisualStyleBackColor = False
        '
        'grpOptionen
        '
        Me.grpOptionen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOptionen.Controls.Add(Me.chkVerkettet)
        Me.grpOptionen.Controls.Add(Me.btnNBXText)
        Me.grpOptionen.Controls.Add(Me.btnNBXRoute)
        Me.grpOptionen.Controls.Add(Me.chkCallout)
        Me.grpOptionen.Controls.Add(Me.chkHomeDisplay)
        Me.grpOptionen.Controls.Add(Me.chkFlash)
        Me.grpOptionen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOptionen.Location = New System.Drawing.Point(359, 185)
        Me.grpOptionen.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpOptionen.Name = "grpOptionen"
        Me.grpOptionen.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.grpOptionen.Size = New System.Drawing.Size(298, 182)
        Me.grpOptionen.TabIndex = 6
        Me.grpOptionen.TabStop = False
        Me.grpOptionen.Text = "Optionen"
        '
        'btnNBXText
        '
        Me.btnNBXText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNBXText.BackColor = System.Drawing.Color.Teal
        Me.btnNBXText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNBXText.Location = New System.Drawing.Point(8, 148)
        Me.btnNBXText.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnNBXText.Name = "btnNBXText"
        Me.btnNBXText.Size = New System.Drawing.Size(172, 30)
        Me.btnNBXText.TabIndex = 6
        Me.btnNBXText.Text = "Text->Navi"
        Me.btnNBXText.UseVisualStyleBackColor = False
        '
        'btnNBXRoute
        '
        Me.btnNBXRoute.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNBXRoute.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNBXRoute.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNBXRoute.Location = New System.Drawing.Point(8, 115)
        Me.btnNBXRoute.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnNBXRoute.Name = "btnNBXRoute"
        Me.btnNBXRoute.Size = New System.Drawing.Size(172, 30)
        Me.btnNBXRoute.TabIndex = 5
        Me.btnNBXRoute.Text = "Route->Navi"
        Me.btnNBXRoute.UseVisualStyleBackColor = False
        '
        'chkCallout
        '
        Me.chkCallout.AutoSize = True
        Me.chkCallout.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCallout.Location = New System.Drawing.Point(8, 84)
        Me.chkCallout.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkCallout.Name = "chkCallout"
        Me.chkCallout.Size = New System.Drawing.Size(108, 22)
        Me.chkCallout.TabIndex = 2
        Me.chkCallout.Text = "Alarmierung"
        Me.chkCallout.UseVisualStyleBackColor = True
        '
        'chkHomeDisplay
        '
        Me.chkHomeDisplay.AutoSize = True
        Me.chkHomeDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHomeDisplay.Location = New System.Drawing.Point(8, 53)
        Me.chkHomeDisplay.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkHomeDisplay.Name = "chkHomeDisplay"
        Me.chkHomeDisplay.Size = New System.Drawing.Size(123, 22)
        Me.chkHomeDisplay.TabIndex = 1
        Me.chkHomeDisplay.Text = "Home Display"
        Me.chkHomeDisplay.UseVisualStyleBackColor = True
        '
        'chkFlash
        '
        Me.chkFlash.AutoSize = True
        Me.chkFlash.Checked = True
        Me.chkFlash.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFlash.Location = New System.Drawing.Point(8, 23)
        Me.chkFlash.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkFlash.Name = "chkFlash"
        Me.chkFlash.Size = New System.Drawing.Size(101, 22)
        Me.chkFlash.TabIndex = 0
        Me.chkFlash.Text = "Flash SDS"
        Me.chkFlash.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'chkVerkettet
        '
        Me.chkVerkettet.AutoSize = True
        Me.chkVerkettet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVerkettet.Location = New System.Drawing.Point(170, 23)
        Me.chkVerkettet.Margin = New System.Windows.Forms.Padding(4)
        Me.chkVerkettet.Name = "chkVerkettet"
        Me.chkVerkettet.Size = New System.Drawing.Size(88, 22)
        Me.chkVerkettet.TabIndex = 7
        Me.chkVerkettet.Text = "Verkettet"
        Me.chkVerkettet.UseVisualStyleBackColor = True
        '
        'FrmSDS
        '
        Me.AcceptButton = Me.btnSenden
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(804, 373)
        Me.Controls.Add(Me.grpOptionen)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSenden)
        Me.Controls.Add(Me.grpEmpf)
        Me.Controls.Add(Me.grpMeldung)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "FrmSDS"
        Me.Text = "SDS Versenden"
        Me.grpMeldung.ResumeLayout(False)
        Me.grpMeldung.PerformLayout()
        Me.grpEmpf.ResumeLayout(False)
        Me.grpEmpf.PerformLayout()
        Me.grpOptionen.ResumeLayout(False)
        Me.grpOptionen.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpMeldung As GroupBox
    Friend WithEvents grpEmpf As GroupBox
    Friend WithEvents cmbSDSEmpf As ComboBox
    Friend WithEvents txtSDStext As TextBox
    Friend WithEvents rbnISSI3 As RadioButton
    Friend WithEvents rbnISSI2 As RadioButton
    Friend WithEvents rbnISSI1 As RadioButton
    Friend WithEvents btnClose As Button
    Friend WithEvents btnSenden As Button
    Friend WithEvents grpOptionen As GroupBox
    Friend WithEvents chkFlash As CheckBox
    Friend WithEvents lblISSI As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents chkHomeDisplay As CheckBox
    Friend WithEvents chkCallout As CheckBox
    Friend WithEvents btnNBXText As Button
    Friend WithEvents btnNBXRoute As Button
    Friend WithEvents chkVerkettet As CheckBox
End Class
