<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmObjektInfo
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
        Me.components = New System.ComponentModel.Container
        Me.lblEbene = New System.Windows.Forms.Label
        Me.cmbEbene = New System.Windows.Forms.ComboBox
        Me.lblTextKurz = New System.Windows.Forms.Label
        Me.txtTextKurz = New System.Windows.Forms.TextBox
        Me.lblTextLang = New System.Windows.Forms.Label
        Me.txtTextLang = New System.Windows.Forms.TextBox
        Me.lblUrl = New System.Windows.Forms.Label
        Me.txtUrl = New System.Windows.Forms.TextBox
        Me.lblBilder = New System.Windows.Forms.Label
        Me.lvwBilder = New System.Windows.Forms.ListView
        Me.imlBilder = New System.Windows.Forms.ImageList(Me.components)
        Me.lblKoordinaten = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnAbbrechen = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblEbene
        '
        Me.lblEbene.AutoSize = True
        Me.lblEbene.Location = New System.Drawing.Point(12, 15)
        Me.lblEbene.Name = "lblEbene"
        Me.lblEbene.Size = New System.Drawing.Size(39, 13)
        Me.lblEbene.TabIndex = 0
        Me.lblEbene.Text = "Ebene"
        '
        'cmbEbene
        '
        Me.cmbEbene.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEbene.Items.AddRange(New Object() {"-", "Ebene 1", "Ebene 2", "Ebene 3", "Ebene 4", "Ebene 5", "Ebene 6"})
        Me.cmbEbene.Location = New System.Drawing.Point(100, 12)
        Me.cmbEbene.Name = "cmbEbene"
        Me.cmbEbene.Size = New System.Drawing.Size(150, 21)
        Me.cmbEbene.TabIndex = 1
        '
        'lblTextKurz
        '
        Me.lblTextKurz.AutoSize = True
        Me.lblTextKurz.Location = New System.Drawing.Point(12, 42)
        Me.lblTextKurz.Name = "lblTextKurz"
        Me.lblTextKurz.Size = New System.Drawing.Size(52, 13)
        Me.lblTextKurz.TabIndex = 2
        Me.lblTextKurz.Text = "Kurztext"
        '
        'txtTextKurz
        '
        Me.txtTextKurz.Location = New System.Drawing.Point(100, 39)
        Me.txtTextKurz.Name = "txtTextKurz"
        Me.txtTextKurz.Size = New System.Drawing.Size(312, 20)
        Me.txtTextKurz.TabIndex = 3
        '
        'lblTextLang
        '
        Me.lblTextLang.AutoSize = True
        Me.lblTextLang.Location = New System.Drawing.Point(12, 68)
        Me.lblTextLang.Name = "lblTextLang"
        Me.lblTextLang.Size = New System.Drawing.Size(72, 13)
        Me.lblTextLang.TabIndex = 4
        Me.lblTextLang.Text = "Beschreibung"
        '
        'txtTextLang
        '
        Me.txtTextLang.Location = New System.Drawing.Point(100, 65)
        Me.txtTextLang.Multiline = True
        Me.txtTextLang.Name = "txtTextLang"
        Me.txtTextLang.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextLang.Size = New System.Drawing.Size(312, 60)
        Me.txtTextLang.TabIndex = 5
        '
        'lblUrl
        '
        Me.lblUrl.AutoSize = True
        Me.lblUrl.Location = New System.Drawing.Point(12, 134)
        Me.lblUrl.Name = "lblUrl"
        Me.lblUrl.Size = New System.Drawing.Size(29, 13)
        Me.lblUrl.TabIndex = 6
        Me.lblUrl.Text = "URL"
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(100, 131)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(312, 20)
        Me.txtUrl.TabIndex = 7
        '
        'lblBilder
        '
        Me.lblBilder.AutoSize = True
        Me.lblBilder.Location = New System.Drawing.Point(12, 160)
        Me.lblBilder.Name = "lblBilder"
        Me.lblBilder.Size = New System.Drawing.Size(29, 13)
        Me.lblBilder.TabIndex = 8
        Me.lblBilder.Text = "Bild"
        '
        'lvwBilder
        '
        Me.lvwBilder.HideSelection = False
        Me.lvwBilder.LargeImageList = Me.imlBilder
        Me.lvwBilder.Location = New System.Drawing.Point(100, 157)
        Me.lvwBilder.MultiSelect = False
        Me.lvwBilder.Name = "lvwBilder"
        Me.lvwBilder.Size = New System.Drawing.Size(312, 150)
        Me.lvwBilder.TabIndex = 9
        Me.lvwBilder.UseCompatibleStateImageBehavior = False
        '
        'imlBilder
        '
        Me.imlBilder.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlBilder.ImageSize = New System.Drawing.Size(32, 32)
        Me.imlBilder.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblKoordinaten
        '
        Me.lblKoordinaten.AutoSize = True
        Me.lblKoordinaten.Location = New System.Drawing.Point(12, 322)
        Me.lblKoordinaten.Name = "lblKoordinaten"
        Me.lblKoordinaten.Size = New System.Drawing.Size(0, 13)
        Me.lblKoordinaten.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(256, 317)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnAbbrechen
        '
        Me.btnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbbrechen.Location = New System.Drawing.Point(337, 317)
        Me.btnAbbrechen.Name = "btnAbbrechen"
        Me.btnAbbrechen.Size = New System.Drawing.Size(75, 23)
        Me.btnAbbrechen.TabIndex = 12
        Me.btnAbbrechen.Text = "Abbrechen"
        Me.btnAbbrechen.UseVisualStyleBackColor = True
        '
        'FrmObjektInfo
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbbrechen
        Me.ClientSize = New System.Drawing.Size(424, 352)
        Me.Controls.Add(Me.lblEbene)
        Me.Controls.Add(Me.cmbEbene)
        Me.Controls.Add(Me.lblTextKurz)
        Me.Controls.Add(Me.txtTextKurz)
        Me.Controls.Add(Me.lblTextLang)
        Me.Controls.Add(Me.txtTextLang)
        Me.Controls.Add(Me.lblUrl)
        Me.Controls.Add(Me.txtUrl)
        Me.Controls.Add(Me.lblBilder)
        Me.Controls.Add(Me.lvwBilder)
        Me.Controls.Add(Me.lblKoordinaten)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnAbbrechen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmObjektInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Objekt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEbene As System.Windows.Forms.Label
    Friend WithEvents cmbEbene As System.Windows.Forms.ComboBox
    Friend WithEvents lblTextKurz As System.Windows.Forms.Label
    Friend WithEvents txtTextKurz As System.Windows.Forms.TextBox
    Friend WithEvents lblTextLang As System.Windows.Forms.Label
    Friend WithEvents txtTextLang As System.Windows.Forms.TextBox
    Friend WithEvents lblUrl As System.Windows.Forms.Label
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblBilder As System.Windows.Forms.Label
    Friend WithEvents lvwBilder As System.Windows.Forms.ListView
    Friend WithEvents imlBilder As System.Windows.Forms.ImageList
    Friend WithEvents lblKoordinaten As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAbbrechen As System.Windows.Forms.Button
End Class
