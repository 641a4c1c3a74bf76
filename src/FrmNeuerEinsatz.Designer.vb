<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNeuerEinsatz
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNeuerEinsatz))
        Me.cmbStichwort = New System.Windows.Forms.ComboBox()
        Me.txtHausnr = New System.Windows.Forms.TextBox()
        Me.cmbOrt = New System.Windows.Forms.ComboBox()
        Me.cmbStrasse = New System.Windows.Forms.ComboBox()
        Me.cmbInfo = New System.Windows.Forms.ComboBox()
        Me.chkHaupteinsatz = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOkay = New System.Windows.Forms.Button()
        Me.btnAbbrechen = New System.Windows.Forms.Button()
        Me.btnGeoCode = New System.Windows.Forms.Button()
        Me.btnZiel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmbStichwort
        '
        Me.cmbStichwort.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStichwort.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStichwort.DropDownHeight = 500
        Me.cmbStichwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStichwort.FormattingEnabled = True
        Me.cmbStichwort.IntegralHeight = False
        Me.cmbStichwort.Location = New System.Drawing.Point(3, 5)
        Me.cmbStichwort.Name = "cmbStichwort"
        Me.cmbStichwort.Size = New System.Drawing.Size(761, 45)
        Me.cmbStichwort.TabIndex = 0
        Me.cmbStichwort.Text = "Einsatzart auswählen..."
        '
        'txtHausnr
        '
        Me.txtHausnr.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHausnr.Location = New System.Drawing.Point(695, 56)
        Me.txtHausnr.Name = "txtHausnr"
        Me.txtHausnr.Size = New System.Drawing.Size(69, 38)
        Me.txtHausnr.TabIndex = 3
        '
        'cmbOrt
        '
        Me.cmbOrt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbOrt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbOrt.DropDownHeight = 500
        Me.cmbOrt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOrt.FormattingEnabled = True
        Me.cmbOrt.IntegralHeight = False
        Me.cmbOrt.Location = New System.Drawing.Point(3, 55)
        Me.cmbOrt.Name = "cmbOrt"
        Me.cmbOrt.Size = New System.Drawing.Size(350, 39)
        Me.cmbOrt.TabIndex = 1
        Me.cmbOrt.Text = "Ort"
        '
        'cmbStrasse
        '
        Me.cmbStrasse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbStrasse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbStrasse.DropDownHeight = 500
        Me.cmbStrasse.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStrasse.FormattingEnabled = True
        Me.cmbStrasse.IntegralHeight = False
        Me.cmbStrasse.ItemHeight = 31
        Me.cmbStrasse.Location = New System.Drawing.Point(359, 55)
        Me.cmbStrasse.Name = "cmbStrasse"
        Me.cmbStrasse.Size = New System.Drawing.Size(330, 39)
        Me.cmbStrasse.TabIndex = 2
        Me.cmbStrasse.Text = "Strasse"
        '
        'cmbInfo
        '
        Me.cmbInfo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbInfo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbInfo.DropDownHeight = 500
        Me.cmbInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbInfo.FormattingEnabled = True
        Me.cmbInfo.IntegralHeight = False
        Me.cmbInfo.Location = New System.Drawing.Point(3, 100)
        Me.cmbInfo.Name = "cmbInfo"
        Me.cmbInfo.Size = New System.Drawing.Size(686, 39)
        Me.cmbInfo.TabIndex = 4
        '
        'chkHaupteinsatz
        '
        Me.chkHaupteinsatz.AutoSize = True
        Me.chkHaupteinsatz.Checked = True
        Me.chkHaupteinsatz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHaupteinsatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHaupteinsatz.Location = New System.Drawing.Point(789, 102)
        Me.chkHaupteinsatz.Name = "chkHaupteinsatz"
        Me.chkHaupteinsatz.Size = New System.Drawing.Size(149, 24)
        Me.chkHaupteinsatz.TabIndex = 8
        Me.chkHaupteinsatz.Text = "An Alle senden"
        Me.chkHaupteinsatz.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'btnOkay
        '
        Me.btnOkay.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOkay.Image = CType(resources.GetObject("btnOkay.Image"), System.Drawing.Image)
        Me.btnOkay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOkay.Location = New System.Drawing.Point(771, 5)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.Size = New System.Drawing.Size(171, 40)
        Me.btnOkay.TabIndex = 6
        Me.btnOkay.Text = "    Übernehmen"
        Me.btnOkay.UseVisualStyleBackColor = True
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbbrechen.Image = CType(resources.GetObject("btnAbbrechen.Image"), System.Drawing.Image)
        Me.btnAbbrechen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbbrechen.Location = New System.Drawing.Point(771, 54)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(171, 40)
        Me.btnAbbrechen.TabIndex = 7
        Me.btnAbbrechen.Text = "   Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'btnGeoCode
        '
        Me.btnGeoCode.Image = CType(resources.GetObject("btnGeoCode.Image"), System.Drawing.Image)
        Me.btnGeoCode.Location = New System.Drawing.Point(742, 100)
        Me.btnGeoCode.Name = "btnGeoCode"
        Me.btnGeoCode.Size = New System.Drawing.Size(31, 31)
        Me.btnGeoCode.TabIndex = 27
        Me.btnGeoCode.TabStop = False
        Me.btnGeoCode.UseVisualStyleBackColor = True
        '
        'btnZiel
        '
        Me.btnZiel.Image = CType(resources.GetObject("btnZiel.Image"), System.Drawing.Image)
        Me.btnZiel.Location = New System.Drawing.Point(695, 99)
        Me.btnZiel.Name = "btnZiel"
        Me.btnZiel.Size = New System.Drawing.Size(40, 40)
        Me.btnZiel.TabIndex = 5
        Me.btnZiel.UseVisualStyleBackColor = True
        '
        'FrmNeuerEinsatz
        '
        Me.AcceptButton = Me.btnOkay
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(944, 142)
        Me.Controls.Add(Me.btnGeoCode)
        Me.Controls.Add(Me.chkHaupteinsatz)
        Me.Controls.Add(Me.cmbInfo)
        Me.Controls.Add(Me.cmbStrasse)
        Me.Controls.Add(Me.cmbOrt)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.txtHausnr)
        Me.Controls.Add(Me.btnZiel)
        Me.Controls.Add(Me.cmbStichwort)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmNeuerEinsatz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Neuer Einsatz"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbStichwort As System.Windows.Forms.ComboBox
    Friend WithEvents btnZiel As System.Windows.Forms.Button
    Friend WithEvents txtHausnr As System.Windows.Forms.TextBox
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmbOrt As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStrasse As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInfo As System.Windows.Forms.ComboBox
    Friend WithEvents chkHaupteinsatz As System.Windows.Forms.CheckBox
    Friend WithEvents btnGeoCode As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
