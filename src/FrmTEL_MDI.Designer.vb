<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmTEL_MDI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTEL_MDI))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniShowMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterEinsatzNeu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterEinheiten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterPersonal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterMaterial = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterAufträge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterAbschnitte = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterLage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMasterPatienten = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniUntereinsPosGleich = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeldungenErzeugen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniMeldungenErzeugen0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniMeldungenErzeugen1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniMeldungenErzeugen2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniTELEinsatzdatenSperren = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EinheitenlisteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniGroßeIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniKleineIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniKacheln = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniListe = New System.Windows.Forms.ToolStripMenuItem()
        Me.mniAbgeschlosseneAusblenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsrStatusEinsaetze = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsrStatusEinheiten = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsrStatusPersonal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsrMeldButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsrStatusMeldAkt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuPersonalFromMaster = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ToolsMenu, Me.mnuOptionen, Me.ViewMenu, Me.WindowsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(9, 3, 0, 3)
        Me.MenuStrip.Size = New System.Drawing.Size(948, 35)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.mniShowMaster, Me.OpenToolStripMenuItem, Me.ToolStripSeparator3, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator4, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PrintSetupToolStripMenuItem, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(65, 29)
        Me.FileMenu.Text = "&Datei"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.NewToolStripMenuItem.Text = "&Neuer Einsatz"
        '
        'mniShowMaster
        '
        Me.mniShowMaster.Image = My.Resources.Resources.TEL
        Me.mniShowMaster.Name = "mniShowMaster"
        Me.mniShowMaster.Size = New System.Drawing.Size(266, 30)
        Me.mniShowMaster.Text = "TEL Einsatz"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.OpenToolStripMenuItem.Text = "&Open"
        Me.OpenToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(263, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.SaveToolStripMenuItem.Text = "&Save"
        Me.SaveToolStripMenuItem.Visible = False
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        Me.SaveAsToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(263, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.PrintToolStripMenuItem.Text = "&Print"
        Me.PrintToolStripMenuItem.Visible = False
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Pre&view"
        Me.PrintPreviewToolStripMenuItem.Visible = False
        '
        'PrintSetupToolStripMenuItem
        '
        Me.PrintSetupToolStripMenuItem.Name = "PrintSetupToolStripMenuItem"
        Me.PrintSetupToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.PrintSetupToolStripMenuItem.Text = "Print Setup"
        Me.PrintSetupToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(263, 6)
        Me.ToolStripSeparator5.Visible = False
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.ExitToolStripMenuItem.Text = "B&eenden"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMasterEinsatzNeu, Me.mnuMasterShow, Me.mnuMasterEinheiten, Me.mnuMasterPersonal, Me.mnuMasterMaterial, Me.mnuMasterAufträge, Me.mnuMasterAbschnitte, Me.mnuMasterLage, Me.mnuMasterPatienten})
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(111, 29)
        Me.ToolsMenu.Text = "&TEL-Einsatz"
        '
        'mnuMasterEinsatzNeu
        '
        Me.mnuMasterEinsatzNeu.Name = "mnuMasterEinsatzNeu"
        Me.mnuMasterEinsatzNeu.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterEinsatzNeu.Text = "Neuer Untereinsatz..."
        '
        'mnuMasterShow
        '
        Me.mnuMasterShow.Name = "mnuMasterShow"
        Me.mnuMasterShow.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterShow.Text = "Einsatz"
        '
        'mnuMasterEinheiten
        '
        Me.mnuMasterEinheiten.Name = "mnuMasterEinheiten"
        Me.mnuMasterEinheiten.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterEinheiten.Text = "&Einheiten"
        '
        'mnuMasterPersonal
        '
        Me.mnuMasterPersonal.Name = "mnuMasterPersonal"
        Me.mnuMasterPersonal.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterPersonal.Text = "&Personal"
        '
        'mnuMasterMaterial
        '
        Me.mnuMasterMaterial.Name = "mnuMasterMaterial"
        Me.mnuMasterMaterial.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterMaterial.Text = "&Material"
        '
        'mnuMasterAufträge
        '
        Me.mnuMasterAufträge.Name = "mnuMasterAufträge"
        Me.mnuMasterAufträge.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterAufträge.Text = "&Aufträge"
        '
        'mnuMasterAbschnitte
        '
        Me.mnuMasterAbschnitte.Name = "mnuMasterAbschnitte"
        Me.mnuMasterAbschnitte.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterAbschnitte.Text = "Ab&schnitte"
        '
        'mnuMasterLage
        '
        Me.mnuMasterLage.Name = "mnuMasterLage"
        Me.mnuMasterLage.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterLage.Text = "&Lageübersicht"
        '
        'mnuMasterPatienten
        '
        Me.mnuMasterPatienten.Name = "mnuMasterPatienten"
        Me.mnuMasterPatienten.Size = New System.Drawing.Size(257, 30)
        Me.mnuMasterPatienten.Text = "Pa&tienten"
        '
        'mnuOptionen
        '
        Me.mnuOptionen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniUntereinsPosGleich, Me.mnuMeldungenErzeugen, Me.mniTELEinsatzdatenSperren, Me.mnuPersonalFromMaster})
        Me.mnuOptionen.Name = "mnuOptionen"
        Me.mnuOptionen.Size = New System.Drawing.Size(99, 29)
        Me.mnuOptionen.Text = "&Optionen"
        '
        'mniUntereinsPosGleich
        '
        Me.mniUntereinsPosGleich.CheckOnClick = True
        Me.mniUntereinsPosGleich.Name = "mniUntereinsPosGleich"
        Me.mniUntereinsPosGleich.Size = New System.Drawing.Size(516, 30)
        Me.mniUntereinsPosGleich.Text = "Untereinsätze an gleicher Position"
        '
        'mnuMeldungenErzeugen
        '
        Me.mnuMeldungenErzeugen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniMeldungenErzeugen0, Me.mniMeldungenErzeugen1, Me.mniMeldungenErzeugen2})
        Me.mnuMeldungenErzeugen.Name = "mnuMeldungenErzeugen"
        Me.mnuMeldungenErzeugen.Size = New System.Drawing.Size(516, 30)
        Me.mnuMeldungenErzeugen.Text = "Meldungen erzeugen..."
        '
        'mniMeldungenErzeugen0
        '
        Me.mniMeldungenErzeugen0.Checked = True
        Me.mniMeldungenErzeugen0.CheckOnClick = True
        Me.mniMeldungenErzeugen0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniMeldungenErzeugen0.Name = "mniMeldungenErzeugen0"
        Me.mniMeldungenErzeugen0.Size = New System.Drawing.Size(210, 30)
        Me.mniMeldungenErzeugen0.Text = "Nachfragen"
        '
        'mniMeldungenErzeugen1
        '
        Me.mniMeldungenErzeugen1.CheckOnClick = True
        Me.mniMeldungenErzeugen1.Name = "mniMeldungenErzeugen1"
        Me.mniMeldungenErzeugen1.Size = New System.Drawing.Size(210, 30)
        Me.mniMeldungenErzeugen1.Text = "Immer"
        '
        'mniMeldungenErzeugen2
        '
        Me.mniMeldungenErzeugen2.CheckOnClick = True
        Me.mniMeldungenErzeugen2.Name = "mniMeldungenErzeugen2"
        Me.mniMeldungenErzeugen2.Size = New System.Drawing.Size(210, 30)
        Me.mniMeldungenErzeugen2.Text = "Nie"
        '
        'mniTELEinsatzdatenSperren
        '
        Me.mniTELEinsatzdatenSperren.Checked = True
        Me.mniTELEinsatzdatenSperren.CheckOnClick = True
        Me.mniTELEinsatzdatenSperren.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mniTELEinsatzdatenSperren.Name = "mniTELEinsatzdatenSperren"
        Me.mniTELEinsatzdatenSperren.Size = New System.Drawing.Size(516, 30)
        Me.mniTELEinsatzdatenSperren.Text = "TEL-Einsatzdaten sperren"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.EinheitenlisteToolStripMenuItem, Me.mniAbgeschlosseneAusblenden})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(82, 29)
        Me.ViewMenu.Text = "&Ansicht"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(388, 30)
        Me.ToolBarToolStripMenuItem.Text = "&Werkzeugleiste"
        Me.ToolBarToolStripMenuItem.Visible = False
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(388, 30)
        Me.StatusBarToolStripMenuItem.Text = "&Statusleiste"
        '
        'EinheitenlisteToolStripMenuItem
        '
        Me.EinheitenlisteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mniGroßeIcons, Me.mniKleineIcons, Me.mniKacheln, Me.mniListe})
        Me.EinheitenlisteToolStripMenuItem.Name = "EinheitenlisteToolStripMenuItem"
        Me.EinheitenlisteToolStripMenuItem.Size = New System.Drawing.Size(388, 30)
        Me.EinheitenlisteToolStripMenuItem.Text = "&Einheitenliste"
        '
        'mniGroßeIcons
        '
        Me.mniGroßeIcons.Name = "mniGroßeIcons"
        Me.mniGroßeIcons.Size = New System.Drawing.Size(191, 30)
        Me.mniGroßeIcons.Text = "&Große Icons"
        '
        'mniKleineIcons
        '
        Me.mniKleineIcons.Name = "mniKleineIcons"
        Me.mniKleineIcons.Size = New System.Drawing.Size(191, 30)
        Me.mniKleineIcons.Text = "Kleine &Icons"
        '
        'mniKacheln
        '
        Me.mniKacheln.Name = "mniKacheln"
        Me.mniKacheln.Size = New System.Drawing.Size(191, 30)
        Me.mniKacheln.Text = "&Kacheln"
        '
        'mniListe
        '
        Me.mniListe.Name = "mniListe"
        Me.mniListe.Size = New System.Drawing.Size(191, 30)
        Me.mniListe.Text = "&Liste"
        '
        'mniAbgeschlosseneAusblenden
        '
        Me.mniAbgeschlosseneAusblenden.Name = "mniAbgeschlosseneAusblenden"
        Me.mniAbgeschlosseneAusblenden.Size = New System.Drawing.Size(388, 30)
        Me.mniAbgeschlosseneAusblenden.Text = "Abgeschlossene Einsätze ausblenden"
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.Size = New System.Drawing.Size(81, 29)
        Me.WindowsMenu.Text = "&Fenster"
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        Me.NewWindowToolStripMenuItem.Size = New System.Drawing.Size(249, 30)
        Me.NewWindowToolStripMenuItem.Text = "&New Window"
        Me.NewWindowToolStripMenuItem.Visible = False
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(249, 30)
        Me.CascadeToolStripMenuItem.Text = "&Überlappend"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(249, 30)
        Me.TileVerticalToolStripMenuItem.Text = "&Nebeneinander"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(249, 30)
        Me.TileHorizontalToolStripMenuItem.Text = "&Untereinander"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(249, 30)
        Me.CloseAllToolStripMenuItem.Text = "&Alle Schließen"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(249, 30)
        Me.ArrangeIconsToolStripMenuItem.Text = "&Symbole Anordnen"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(60, 29)
        Me.HelpMenu.Text = "&Hilfe"
        Me.HelpMenu.Visible = False
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(237, 30)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Image = CType(resources.GetObject("IndexToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IndexToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(237, 30)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Image = CType(resources.GetObject("SearchToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SearchToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(237, 30)
        Me.SearchToolStripMenuItem.Text = "&Search"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(234, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(237, 30)
        Me.AboutToolStripMenuItem.Text = "&About ..."
        '
        'ToolStrip
        '
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 37)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip.Size = New System.Drawing.Size(948, 38)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        Me.ToolStrip.Visible = False
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(28, 35)
        Me.NewToolStripButton.Text = "New"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(28, 35)
        Me.OpenToolStripButton.Text = "Open"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(28, 35)
        Me.SaveToolStripButton.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(28, 35)
        Me.PrintToolStripButton.Text = "Print"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(28, 35)
        Me.PrintPreviewToolStripButton.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(28, 35)
        Me.HelpToolStripButton.Text = "Help"
        '
        'StatusStrip
        '
        Me.StatusStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsrStatusEinsaetze, Me.tsrStatusEinheiten, Me.tsrStatusPersonal, Me.tsrMeldButton, Me.tsrStatusMeldAkt})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 667)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(2, 0, 21, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(948, 30)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'tsrStatusEinsaetze
        '
        Me.tsrStatusEinsaetze.BackColor = System.Drawing.Color.White
        Me.tsrStatusEinsaetze.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsrStatusEinsaetze.Margin = New System.Windows.Forms.Padding(0, 3, 8, 2)
        Me.tsrStatusEinsaetze.Name = "tsrStatusEinsaetze"
        Me.tsrStatusEinsaetze.Size = New System.Drawing.Size(82, 25)
        Me.tsrStatusEinsaetze.Text = "Einsätze"
        '
        'tsrStatusEinheiten
        '
        Me.tsrStatusEinheiten.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tsrStatusEinheiten.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsrStatusEinheiten.Margin = New System.Windows.Forms.Padding(0, 3, 8, 2)
        Me.tsrStatusEinheiten.Name = "tsrStatusEinheiten"
        Me.tsrStatusEinheiten.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.tsrStatusEinheiten.Size = New System.Drawing.Size(96, 25)
        Me.tsrStatusEinheiten.Text = "Einheiten"
        '
        'tsrStatusPersonal
        '
        Me.tsrStatusPersonal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tsrStatusPersonal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsrStatusPersonal.Margin = New System.Windows.Forms.Padding(0, 3, 8, 2)
        Me.tsrStatusPersonal.Name = "tsrStatusPersonal"
        Me.tsrStatusPersonal.Size = New System.Drawing.Size(84, 25)
        Me.tsrStatusPersonal.Text = "Personal"
        '
        'tsrMeldButton
        '
        Me.tsrMeldButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsrMeldButton.Image = CType(resources.GetObject("tsrMeldButton.Image"), System.Drawing.Image)
        Me.tsrMeldButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsrMeldButton.Name = "tsrMeldButton"
        Me.tsrMeldButton.Size = New System.Drawing.Size(42, 28)
        '
        'tsrStatusMeldAkt
        '
        Me.tsrStatusMeldAkt.Margin = New System.Windows.Forms.Padding(0, 3, 3, 2)
        Me.tsrStatusMeldAkt.Name = "tsrStatusMeldAkt"
        Me.tsrStatusMeldAkt.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.tsrStatusMeldAkt.Size = New System.Drawing.Size(19, 25)
        Me.tsrStatusMeldAkt.Text = "-"
        Me.tsrStatusMeldAkt.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'mnuPersonalFromMaster
        '
        Me.mnuPersonalFromMaster.Checked = True
        Me.mnuPersonalFromMaster.CheckOnClick = True
        Me.mnuPersonalFromMaster.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuPersonalFromMaster.Name = "mnuPersonalFromMaster"
        Me.mnuPersonalFromMaster.Size = New System.Drawing.Size(516, 30)
        Me.mnuPersonalFromMaster.Text = "Fzg-Personal bei S3/S4 vom TEL-Einsatz übernehmen"
        '
        'FrmTEL_MDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(948, 697)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FrmTEL_MDI"
        Me.Text = "TEL Modul"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenu As ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewWindowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WindowsMenu As ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HelpToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents PrintPreviewToolStripButton As ToolStripButton
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents tsrStatusEinsaetze As ToolStripStatusLabel
    Friend WithEvents StatusStrip As StatusStrip
    Friend WithEvents PrintToolStripButton As ToolStripButton
    Friend WithEvents NewToolStripButton As ToolStripButton
    Friend WithEvents ToolStrip As ToolStrip
    Friend WithEvents OpenToolStripButton As ToolStripButton
    Friend WithEvents SaveToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents PrintPreviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents PrintSetupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FileMenu As ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuStrip As MenuStrip
    Friend WithEvents ViewMenu As ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolsMenu As ToolStripMenuItem
    Friend WithEvents mnuMasterEinheiten As ToolStripMenuItem
    Friend WithEvents mnuMasterPersonal As ToolStripMenuItem
    Friend WithEvents mnuMasterMaterial As ToolStripMenuItem
    Friend WithEvents mnuMasterAufträge As ToolStripMenuItem
    Friend WithEvents mnuMasterAbschnitte As ToolStripMenuItem
    Friend WithEvents mnuMasterLage As ToolStripMenuItem
    Friend WithEvents mnuMasterPatienten As ToolStripMenuItem
    Friend WithEvents mnuMasterShow As ToolStripMenuItem
    Friend WithEvents tsrStatusEinheiten As ToolStripStatusLabel
    Friend WithEvents tsrStatusPersonal As ToolStripStatusLabel
    Friend WithEvents tsrStatusMeldAkt As ToolStripStatusLabel
    Friend WithEvents tsrMeldButton As ToolStripDropDownButton
    Friend WithEvents EinheitenlisteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mniGroßeIcons As ToolStripMenuItem
    Friend WithEvents mniKleineIcons As ToolStripMenuItem
    Friend WithEvents mniKacheln As ToolStripMenuItem
    Friend WithEvents mniListe As ToolStripMenuItem
    Friend WithEvents mnuMasterEinsatzNeu As ToolStripMenuItem
    Friend WithEvents mnuOptionen As ToolStripMenuItem
    Friend WithEvents mniUntereinsPosGleich As ToolStripMenuItem
    Friend WithEvents mnuMeldungenErzeugen As ToolStripMenuItem
    Friend WithEvents mniMeldungenErzeugen0 As ToolStripMenuItem
    Friend WithEvents mniMeldungenErzeugen1 As ToolStripMenuItem
    Friend WithEvents mniMeldungenErzeugen2 As ToolStripMenuItem
    Friend WithEvents mniTELEinsatzdatenSperren As ToolStripMenuItem
    Friend WithEvents mniAbgeschlosseneAusblenden As ToolStripMenuItem
    Friend WithEvents mniShowMaster As ToolStripMenuItem
    Friend WithEvents mnuPersonalFromMaster As ToolStripMenuItem
End Class
