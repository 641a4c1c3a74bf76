<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGeo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGeo))
        Me.lblWGSdeg = New System.Windows.Forms.Label
        Me.lblUTMref = New System.Windows.Forms.Label
        Me.grpMauszeiger = New System.Windows.Forms.GroupBox
        Me.lblUTMstd = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblWGSgms = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpZiel = New System.Windows.Forms.GroupBox
        Me.btnSetzeZiel = New System.Windows.Forms.Button
        Me.txtSUTMN = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtSUTME = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSUTMQ = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtSUTMZ = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSDECE = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSDECN = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSGMSEs = New System.Windows.Forms.TextBox
        Me.txtSGMSEm = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSGMSEg = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSGMSNs = New System.Windows.Forms.TextBox
        Me.txtSGMSNm = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSGMSNg = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpGeoCode = New System.Windows.Forms.GroupBox
        Me.btnGeoCodeOSM = New System.Windows.Forms.Button
        Me.btnGeoCode = New System.Windows.Forms.Button
        Me.txtAdresse = New System.Windows.Forms.TextBox
        Me.lvwResults = New System.Windows.Forms.ListView
        Me.CoEntf = New System.Windows.Forms.ColumnHeader
        Me.ColStrasse = New System.Windows.Forms.ColumnHeader
        Me.ColOrt = New System.Windows.Forms.ColumnHeader
        Me.ColOrtsteil = New System.Windows.Forms.ColumnHeader
        Me.ColNord = New System.Windows.Forms.ColumnHeader
        Me.ColOst = New System.Windows.Forms.ColumnHeader
        Me.ColAcc = New System.Windows.Forms.ColumnHeader
        Me.ColEntfm = New System.Windows.Forms.ColumnHeader
        Me.ColTyp = New System.Windows.Forms.ColumnHeader
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpMauszeiger.SuspendLayout()
        Me.grpZiel.SuspendLayout()
        Me.grpGeoCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblWGSdeg
        '
        Me.lblWGSdeg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWGSdeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWGSdeg.Location = New System.Drawing.Point(82, 35)
        Me.lblWGSdeg.Name = "lblWGSdeg"
        Me.lblWGSdeg.Size = New System.Drawing.Size(160, 16)
        Me.lblWGSdeg.TabIndex = 0
        Me.lblWGSdeg.Text = "WGS84 Grad"
        '
        'lblUTMref
        '
        Me.lblUTMref.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUTMref.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUTMref.Location = New System.Drawing.Point(82, 71)
        Me.lblUTMref.Name = "lblUTMref"
        Me.lblUTMref.Size = New System.Drawing.Size(160, 16)
        Me.lblUTMref.TabIndex = 1
        Me.lblUTMref.Text = "UTM REF"
        '
        'grpMauszeiger
        '
        Me.grpMauszeiger.Controls.Add(Me.lblUTMstd)
        Me.grpMauszeiger.Controls.Add(Me.Label4)
        Me.grpMauszeiger.Controls.Add(Me.Label3)
        Me.grpMauszeiger.Controls.Add(Me.lblWGSgms)
        Me.grpMauszeiger.Controls.Add(Me.Label2)
        Me.grpMauszeiger.Controls.Add(Me.Label1)
        Me.grpMauszeiger.Controls.Add(Me.lblUTMref)
        Me.grpMauszeiger.Controls.Add(Me.lblWGSdeg)
        Me.grpMauszeiger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMauszeiger.Location = New System.Drawing.Point(4, 6)
        Me.grpMauszeiger.Name = "grpMauszeiger"
        Me.grpMauszeiger.Size = New System.Drawing.Size(247, 93)
        Me.grpMauszeiger.TabIndex = 2
        Me.grpMauszeiger.TabStop = False
        Me.grpMauszeiger.Text = "Mauszeiger"
        '
        'lblUTMstd
        '
        Me.lblUTMstd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUTMstd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUTMstd.Location = New System.Drawing.Point(82, 53)
        Me.lblUTMstd.Name = "lblUTMstd"
        Me.lblUTMstd.Size = New System.Drawing.Size(160, 16)
        Me.lblUTMstd.TabIndex = 5
        Me.lblUTMstd.Text = "UTM"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "UTM REF:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "UTM:"
        '
        'lblWGSgms
        '
        Me.lblWGSgms.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWGSgms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWGSgms.Location = New System.Drawing.Point(82, 17)
        Me.lblWGSgms.Name = "lblWGSgms"
        Me.lblWGSgms.Size = New System.Drawing.Size(160, 16)
        Me.lblWGSgms.TabIndex = 3
        Me.lblWGSgms.Text = "WGS84 GMS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Grad Dezimal:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Grad Min Sek:"
        '
        'grpZiel
        '
        Me.grpZiel.Controls.Add(Me.btnSetzeZiel)
        Me.grpZiel.Controls.Add(Me.txtSUTMN)
        Me.grpZiel.Controls.Add(Me.Label16)
        Me.grpZiel.Controls.Add(Me.txtSUTME)
        Me.grpZiel.Controls.Add(Me.Label15)
        Me.grpZiel.Controls.Add(Me.txtSUTMQ)
        Me.grpZiel.Controls.Add(Me.Label14)
        Me.grpZiel.Controls.Add(Me.txtSUTMZ)
        Me.grpZiel.Controls.Add(Me.Label13)
        Me.grpZiel.Controls.Add(Me.txtSDECE)
        Me.grpZiel.Controls.Add(Me.Label12)
        Me.grpZiel.Controls.Add(Me.txtSDECN)
        Me.grpZiel.Controls.Add(Me.Label11)
        Me.grpZiel.Controls.Add(Me.txtSGMSEs)
        Me.grpZiel.Controls.Add(Me.txtSGMSEm)
        Me.grpZiel.Controls.Add(Me.Label8)
        Me.grpZiel.Controls.Add(Me.Label9)
        Me.grpZiel.Controls.Add(Me.txtSGMSEg)
        Me.grpZiel.Controls.Add(Me.Label10)
        Me.grpZiel.Controls.Add(Me.txtSGMSNs)
        Me.grpZiel.Controls.Add(Me.txtSGMSNm)
        Me.grpZiel.Controls.Add(Me.Label7)
        Me.grpZiel.Controls.Add(Me.Label6)
        Me.grpZiel.Controls.Add(Me.txtSGMSNg)
        Me.grpZiel.Controls.Add(Me.Label5)
        Me.grpZiel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpZiel.Location = New System.Drawing.Point(255, 6)
        Me.grpZiel.Name = "grpZiel"
        Me.grpZiel.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.grpZiel.Size = New System.Drawing.Size(250, 93)
        Me.grpZiel.TabIndex = 3
        Me.grpZiel.TabStop = False
        Me.grpZiel.Text = "Ziel setzen"
        '
        'btnSetzeZiel
        '
        Me.btnSetzeZiel.Image = CType(resources.GetObject("btnSetzeZiel.Image"), System.Drawing.Image)
        Me.btnSetzeZiel.Location = New System.Drawing.Point(202, 16)
        Me.btnSetzeZiel.Name = "btnSetzeZiel"
        Me.btnSetzeZiel.Size = New System.Drawing.Size(43, 42)
        Me.btnSetzeZiel.TabIndex = 24
        Me.btnSetzeZiel.Text = ">"
        Me.btnSetzeZiel.UseVisualStyleBackColor = True
        '
        'txtSUTMN
        '
        Me.txtSUTMN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSUTMN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSUTMN.Location = New System.Drawing.Point(146, 67)
        Me.txtSUTMN.MaxLength = 10
        Me.txtSUTMN.Name = "txtSUTMN"
        Me.txtSUTMN.Size = New System.Drawing.Size(36, 20)
        Me.txtSUTMN.TabIndex = 22
        Me.txtSUTMN.Text = "12345"
        Me.txtSUTMN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(181, 69)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(23, 13)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "mN"
        '
        'txtSUTME
        '
        Me.txtSUTME.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSUTME.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSUTME.Location = New System.Drawing.Point(87, 67)
        Me.txtSUTME.MaxLength = 10
        Me.txtSUTME.Name = "txtSUTME"
        Me.txtSUTME.Size = New System.Drawing.Size(36, 20)
        Me.txtSUTME.TabIndex = 20
        Me.txtSUTME.Text = "12345"
        Me.txtSUTME.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(122, 69)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "mO"
        '
        'txtSUTMQ
        '
        Me.txtSUTMQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSUTMQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSUTMQ.Location = New System.Drawing.Point(47, 67)
        Me.txtSUTMQ.MaxLength = 2
        Me.txtSUTMQ.Name = "txtSUTMQ"
        Me.txtSUTMQ.Size = New System.Drawing.Size(20, 20)
        Me.txtSUTMQ.TabIndex = 17
        Me.txtSUTMQ.Text = "NA"
        Me.txtSUTMQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(66, 69)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(15, 13)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Q"
        '
        'txtSUTMZ
        '
        Me.txtSUTMZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSUTMZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSUTMZ.Location = New System.Drawing.Point(7, 67)
        Me.txtSUTMZ.MaxLength = 3
        Me.txtSUTMZ.Name = "txtSUTMZ"
        Me.txtSUTMZ.Size = New System.Drawing.Size(29, 20)
        Me.txtSUTMZ.TabIndex = 16
        Me.txtSUTMZ.Text = "32U"
        Me.txtSUTMZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(34, 69)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "Z"
        '
        'txtSDECE
        '
        Me.txtSDECE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSDECE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDECE.Location = New System.Drawing.Point(103, 41)
        Me.txtSDECE.MaxLength = 10
        Me.txtSDECE.Name = "txtSDECE"
        Me.txtSDECE.Size = New System.Drawing.Size(72, 20)
        Me.txtSDECE.TabIndex = 14
        Me.txtSDECE.Text = "00.0000"
        Me.txtSDECE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(174, 43)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "° O"
        '
        'txtSDECN
        '
        Me.txtSDECN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSDECN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSDECN.Location = New System.Drawing.Point(7, 41)
        Me.txtSDECN.MaxLength = 10
        Me.txtSDECN.Name = "txtSDECN"
        Me.txtSDECN.Size = New System.Drawing.Size(72, 20)
        Me.txtSDECN.TabIndex = 12
        Me.txtSDECN.Text = "00.0000"
        Me.txtSDECN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(78, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(22, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "° N"
        '
        'txtSGMSEs
        '
        Me.txtSGMSEs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGMSEs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSGMSEs.Location = New System.Drawing.Point(155, 15)
        Me.txtSGMSEs.MaxLength = 3
        Me.txtSGMSEs.Name = "txtSGMSEs"
        Me.txtSGMSEs.Size = New System.Drawing.Size(20, 20)
        Me.txtSGMSEs.TabIndex = 8
        Me.txtSGMSEs.Text = "00"
        Me.txtSGMSEs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSGMSEm
        '
        Me.txtSGMSEm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGMSEm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSGMSEm.Location = New System.Drawing.Point(129, 15)
        Me.txtSGMSEm.MaxLength = 3
        Me.txtSGMSEm.Name = "txtSGMSEm"
        Me.txtSGMSEm.Size = New System.Drawing.Size(20, 20)
        Me.txtSGMSEm.TabIndex = 7
        Me.txtSGMSEm.Text = "00"
        Me.txtSGMSEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(174, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "'' O"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(148, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(9, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "'"
        '
        'txtSGMSEg
        '
        Me.txtSGMSEg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGMSEg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSGMSEg.Location = New System.Drawing.Point(103, 15)
        Me.txtSGMSEg.MaxLength = 3
        Me.txtSGMSEg.Name = "txtSGMSEg"
        Me.txtSGMSEg.Size = New System.Drawing.Size(20, 20)
        Me.txtSGMSEg.TabIndex = 6
        Me.txtSGMSEg.Text = "00"
        Me.txtSGMSEg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(121, 17)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(11, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "°"
        '
        'txtSGMSNs
        '
        Me.txtSGMSNs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGMSNs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSGMSNs.Location = New System.Drawing.Point(59, 15)
        Me.txtSGMSNs.MaxLength = 3
        Me.txtSGMSNs.Name = "txtSGMSNs"
        Me.txtSGMSNs.Size = New System.Drawing.Size(20, 20)
        Me.txtSGMSNs.TabIndex = 2
        Me.txtSGMSNs.Text = "00"
        Me.txtSGMSNs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSGMSNm
        '
        Me.txtSGMSNm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGMSNm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSGMSNm.Location = New System.Drawing.Point(33, 15)
        Me.txtSGMSNm.MaxLength = 3
        Me.txtSGMSNm.Name = "txtSGMSNm"
        Me.txtSGMSNm.Size = New System.Drawing.Size(20, 20)
        Me.txtSGMSNm.TabIndex = 1
        Me.txtSGMSNm.Text = "00"
        Me.txtSGMSNm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(78, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "'' N"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(52, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(9, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "'"
        '
        'txtSGMSNg
        '
        Me.txtSGMSNg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSGMSNg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSGMSNg.Location = New System.Drawing.Point(7, 15)
        Me.txtSGMSNg.MaxLength = 3
        Me.txtSGMSNg.Name = "txtSGMSNg"
        Me.txtSGMSNg.Size = New System.Drawing.Size(20, 20)
        Me.txtSGMSNg.TabIndex = 0
        Me.txtSGMSNg.Text = "00"
        Me.txtSGMSNg.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(25, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "°"
        '
        'grpGeoCode
        '
        Me.grpGeoCode.Controls.Add(Me.btnGeoCodeOSM)
        Me.grpGeoCode.Controls.Add(Me.btnGeoCode)
        Me.grpGeoCode.Controls.Add(Me.txtAdresse)
        Me.grpGeoCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGeoCode.Location = New System.Drawing.Point(4, 104)
        Me.grpGeoCode.Name = "grpGeoCode"
        Me.grpGeoCode.Size = New System.Drawing.Size(502, 44)
        Me.grpGeoCode.TabIndex = 1
        Me.grpGeoCode.TabStop = False
        Me.grpGeoCode.Text = "Adresse Suchen (Google/Openstreetmap/Objekte)"
        '
        'btnGeoCodeOSM
        '
        Me.btnGeoCodeOSM.Image = CType(resources.GetObject("btnGeoCodeOSM.Image"), System.Drawing.Image)
        Me.btnGeoCodeOSM.Location = New System.Drawing.Point(467, 12)
        Me.btnGeoCodeOSM.Name = "btnGeoCodeOSM"
        Me.btnGeoCodeOSM.Size = New System.Drawing.Size(28, 28)
        Me.btnGeoCodeOSM.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.btnGeoCodeOSM, "Openstreetmap Suche")
        Me.btnGeoCodeOSM.UseVisualStyleBackColor = True
        '
        'btnGeoCode
        '
        Me.btnGeoCode.Image = CType(resources.GetObject("btnGeoCode.Image"), System.Drawing.Image)
        Me.btnGeoCode.Location = New System.Drawing.Point(434, 12)
        Me.btnGeoCode.Name = "btnGeoCode"
        Me.btnGeoCode.Size = New System.Drawing.Size(28, 28)
        Me.btnGeoCode.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.btnGeoCode, "Online Suche")
        Me.btnGeoCode.UseVisualStyleBackColor = True
        '
        'txtAdresse
        '
        Me.txtAdresse.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAdresse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdresse.Location = New System.Drawing.Point(9, 18)
        Me.txtAdresse.MaxLength = 200
        Me.txtAdresse.Name = "txtAdresse"
        Me.txtAdresse.Size = New System.Drawing.Size(416, 20)
        Me.txtAdresse.TabIndex = 0
        '
        'lvwResults
        '
        Me.lvwResults.AllowColumnReorder = True
        Me.lvwResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CoEntf, Me.ColStrasse, Me.ColOrt, Me.ColOrtsteil, Me.ColNord, Me.ColOst, Me.ColAcc, Me.ColEntfm, Me.ColTyp})
        Me.lvwResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwResults.FullRowSelect = True
        Me.lvwResults.GridLines = True
        Me.lvwResults.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwResults.Location = New System.Drawing.Point(4, 153)
        Me.lvwResults.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwResults.MultiSelect = False
        Me.lvwResults.Name = "lvwResults"
        Me.lvwResults.Size = New System.Drawing.Size(501, 0)
        Me.lvwResults.TabIndex = 9
        Me.lvwResults.UseCompatibleStateImageBehavior = False
        Me.lvwResults.View = System.Windows.Forms.View.Details
        '
        'CoEntf
        '
        Me.CoEntf.Text = "Entf"
        Me.CoEntf.Width = 50
        '
        'ColStrasse
        '
        Me.ColStrasse.Text = "Straße"
        Me.ColStrasse.Width = 150
        '
        'ColOrt
        '
        Me.ColOrt.Text = "Ort"
        Me.ColOrt.Width = 150
        '
        'ColOrtsteil
        '
        Me.ColOrtsteil.Text = "Ortsteil"
        Me.ColOrtsteil.Width = 100
        '
        'ColNord
        '
        Me.ColNord.Text = "Nord"
        Me.ColNord.Width = 1
        '
        'ColOst
        '
        Me.ColOst.Text = "Ost"
        Me.ColOst.Width = 1
        '
        'ColAcc
        '
        Me.ColAcc.Text = "Accuracy"
        Me.ColAcc.Width = 20
        '
        'ColEntfm
        '
        Me.ColEntfm.Text = "Entf"
        Me.ColEntfm.Width = 1
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 200
        Me.ToolTip1.AutoPopDelay = 8000
        Me.ToolTip1.BackColor = System.Drawing.Color.Yellow
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.ReshowDelay = 40
        '
        'FrmGeo
        '
        Me.AcceptButton = Me.btnGeoCode
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 150)
        Me.Controls.Add(Me.lvwResults)
        Me.Controls.Add(Me.grpGeoCode)
        Me.Controls.Add(Me.grpZiel)
        Me.Controls.Add(Me.grpMauszeiger)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "FrmGeo"
        Me.Opacity = 0.85
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Positionsdaten"
        Me.grpMauszeiger.ResumeLayout(False)
        Me.grpMauszeiger.PerformLayout()
        Me.grpZiel.ResumeLayout(False)
        Me.grpZiel.PerformLayout()
        Me.grpGeoCode.ResumeLayout(False)
        Me.grpGeoCode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblWGSdeg As System.Windows.Forms.Label
    Friend WithEvents lblUTMref As System.Windows.Forms.Label
    Friend WithEvents grpMauszeiger As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblWGSgms As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUTMstd As System.Windows.Forms.Label
    Friend WithEvents grpZiel As System.Windows.Forms.GroupBox
    Friend WithEvents txtSGMSNg As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSGMSNm As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSGMSNs As System.Windows.Forms.TextBox
    Friend WithEvents txtSGMSEs As System.Windows.Forms.TextBox
    Friend WithEvents txtSGMSEm As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSGMSEg As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSDECE As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSDECN As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSUTMZ As System.Windows.Forms.TextBox
    Friend WithEvents txtSUTMN As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtSUTME As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSUTMQ As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnSetzeZiel As System.Windows.Forms.Button
    Friend WithEvents grpGeoCode As System.Windows.Forms.GroupBox
    Friend WithEvents txtAdresse As System.Windows.Forms.TextBox
    Friend WithEvents btnGeoCode As System.Windows.Forms.Button
    Friend WithEvents lvwResults As System.Windows.Forms.ListView
    Friend WithEvents CoEntf As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColStrasse As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOrt As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOrtsteil As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColNord As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColOst As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColAcc As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColEntfm As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnGeoCodeOSM As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents ColTyp As System.Windows.Forms.ColumnHeader
End Class
