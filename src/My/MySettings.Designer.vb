Option Strict On
Option Explicit On


Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.11.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
                   If Not addedHandler Then
                        SyncLock addedHandlerLockObject
                            If Not addedHandler Then
                                AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                                addedHandler = True
                            End If
                        End SyncLock
                    End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property Form1Width() As Integer
            Get
                Return CType(Me("Form1Width"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Form1Width") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("600")> _
        Public Property Form1Height() As Integer
            Get
                Return CType(Me("Form1Height"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Form1Height") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Maximized")> _
        Public Property Form1Window() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("Form1Window"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("Form1Window") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property Form1LastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("Form1LastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("Form1LastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("9.19")> _
        Public Property MapCenterX() As Single
            Get
                Return CType(Me("MapCenterX"), Single)
            End Get
            Set(ByVal value As Single)
                Me("MapCenterX") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("50.2")> _
        Public Property MapCenterY() As Single
            Get
                Return CType(Me("MapCenterY"), Single)
            End Get
            Set(ByVal value As Single)
                Me("MapCenterY") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("16")> _
        Public Property MapZoom() As Integer
            Get
                Return CType(Me("MapZoom"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MapZoom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("h")> _
        Public Property MapType() As String
            Get
                Return CType(Me("MapType"), String)
            End Get
            Set(ByVal value As String)
                Me("MapType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property CallSettingsUpgrade() As Boolean
            Get
                Return CType(Me("CallSettingsUpgrade"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CallSettingsUpgrade") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property CenterFzg() As Boolean
            Get
                Return CType(Me("CenterFzg"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CenterFzg") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property CenterZiel() As Boolean
            Get
                Return CType(Me("CenterZiel"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CenterZiel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowEbene1() As Boolean
            Get
                Return CType(Me("ShowEbene1"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowEbene1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowEbene2() As Boolean
            Get
                Return CType(Me("ShowEbene2"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowEbene2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowEbene3() As Boolean
            Get
                Return CType(Me("ShowEbene3"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowEbene3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("970")> _
        Public Property FrmEDokuWidth() As Integer
            Get
                Return CType(Me("FrmEDokuWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("660")> _
        Public Property FrmEDokuHeight() As Integer
            Get
                Return CType(Me("FrmEDokuHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("507")> _
        Public Property FrmEDokuAbschnitteWidth() As Integer
            Get
                Return CType(Me("FrmEDokuAbschnitteWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuAbschnitteWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("414")> _
        Public Property FrmEDokuAbschnitteHeight() As Integer
            Get
                Return CType(Me("FrmEDokuAbschnitteHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuAbschnitteHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuAbschnitteWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuAbschnitteWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuAbschnitteWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuAbschnitteLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuAbschnitteLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuAbschnitteLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("660")> _
        Public Property FrmEDokuEinheitenWidth() As Integer
            Get
                Return CType(Me("FrmEDokuEinheitenWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuEinheitenWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("371")> _
        Public Property FrmEDokuEinheitenHeight() As Integer
            Get
                Return CType(Me("FrmEDokuEinheitenHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuEinheitenHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuEinheitenWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuEinheitenWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuEinheitenWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuEinheitenLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuEinheitenLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuEinheitenLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("720")> _
        Public Property FrmEDokuEListeWidth() As Integer
            Get
                Return CType(Me("FrmEDokuEListeWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuEListeWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("400")> _
        Public Property FrmEDokuEListeHeight() As Integer
            Get
                Return CType(Me("FrmEDokuEListeHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuEListeHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuEListeWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuEListeWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuEListeWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuEListeLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuEListeLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuEListeLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("67000000")> _
        Public Property EigeneKennung() As String
            Get
                Return CType(Me("EigeneKennung"), String)
            End Get
            Set(ByVal value As String)
                Me("EigeneKennung") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("650")> _
        Public Property FrmEDokuPersonalWidth() As Integer
            Get
                Return CType(Me("FrmEDokuPersonalWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPersonalWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("400")> _
        Public Property FrmEDokuPersonalHeight() As Integer
            Get
                Return CType(Me("FrmEDokuPersonalHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPersonalHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuPersonalWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuPersonalWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuPersonalWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuPersonalLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuPersonalLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuPersonalLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("800")> _
        Public Property FrmWebWidth() As Integer
            Get
                Return CType(Me("FrmWebWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmWebWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("500")> _
        Public Property FrmWebHeight() As Integer
            Get
                Return CType(Me("FrmWebHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmWebHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmWebWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmWebWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmWebWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmWebLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmWebLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmWebLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property MapTypeShowCustom() As Boolean
            Get
                Return CType(Me("MapTypeShowCustom"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("MapTypeShowCustom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Sizable")> _
        Public Property Form1BorderStyle() As System.Windows.Forms.FormBorderStyle
            Get
                Return CType(Me("Form1BorderStyle"), System.Windows.Forms.FormBorderStyle)
            End Get
            Set(ByVal value As System.Windows.Forms.FormBorderStyle)
                Me("Form1BorderStyle") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("760")> _
        Public Property FrmEDokuMeldungEditWidth() As Integer
            Get
                Return CType(Me("FrmEDokuMeldungEditWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuMeldungEditWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("280")> _
        Public Property FrmEDokuMeldungEditHeight() As Integer
            Get
                Return CType(Me("FrmEDokuMeldungEditHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuMeldungEditHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuMeldungEditWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuMeldungEditWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuMeldungEditWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuMeldungEditLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuMeldungEditLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuMeldungEditLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property FrmEDokuMeldungEditTopMost() As Boolean
            Get
                Return CType(Me("FrmEDokuMeldungEditTopMost"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmEDokuMeldungEditTopMost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property FrmEDokuMeldungEditZeitChecked() As Boolean
            Get
                Return CType(Me("FrmEDokuMeldungEditZeitChecked"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmEDokuMeldungEditZeitChecked") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property FrmEDokuEinheitenSplPanel2Collapsed() As Boolean
            Get
                Return CType(Me("FrmEDokuEinheitenSplPanel2Collapsed"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmEDokuEinheitenSplPanel2Collapsed") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("528")> _
        Public Property FrmEDokuEinheitenSplDistance() As Integer
            Get
                Return CType(Me("FrmEDokuEinheitenSplDistance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuEinheitenSplDistance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ZeitenBeiEinheiten() As Boolean
            Get
                Return CType(Me("ZeitenBeiEinheiten"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ZeitenBeiEinheiten") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("900")> _
        Public Property FrmEDokuLageWidth() As Integer
            Get
                Return CType(Me("FrmEDokuLageWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuLageWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("620")> _
        Public Property FrmEDokuLageHeight() As Integer
            Get
                Return CType(Me("FrmEDokuLageHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuLageHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuLageWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuLageWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuLageWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuLageLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuLageLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuLageLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("500")> _
        Public Property FrmEDokuLageSpl1Distance() As Integer
            Get
                Return CType(Me("FrmEDokuLageSpl1Distance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuLageSpl1Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("250")> _
        Public Property FrmEDokuLageSplLinks1Distance() As Integer
            Get
                Return CType(Me("FrmEDokuLageSplLinks1Distance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuLageSplLinks1Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("120")> _
        Public Property FrmEDokuLageSplAbschnDistance() As Integer
            Get
                Return CType(Me("FrmEDokuLageSplAbschnDistance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuLageSplAbschnDistance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property FrmEDokuDruckenKarte() As Boolean
            Get
                Return CType(Me("FrmEDokuDruckenKarte"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmEDokuDruckenKarte") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("880")> _
        Public Property FrmEDokuAuftraegeWidth() As Integer
            Get
                Return CType(Me("FrmEDokuAuftraegeWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuAuftraegeWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("480")> _
        Public Property FrmEDokuAuftraegeHeight() As Integer
            Get
                Return CType(Me("FrmEDokuAuftraegeHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuAuftraegeHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuAuftraegeWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuAuftraegeWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuAuftraegeWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuAuftraegeLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuAuftraegeLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuAuftraegeLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("485")> _
        Public Property FrmEDokuAuftraegeSpl1Distance() As Integer
            Get
                Return CType(Me("FrmEDokuAuftraegeSpl1Distance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuAuftraegeSpl1Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("250")> _
        Public Property FrmEDokuAuftraegeSpl2Distance() As Integer
            Get
                Return CType(Me("FrmEDokuAuftraegeSpl2Distance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuAuftraegeSpl2Distance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property EDokuTermineUeberwachen() As Boolean
            Get
                Return CType(Me("EDokuTermineUeberwachen"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("EDokuTermineUeberwachen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property FrmEDokuDruckenMeldSeite2() As Boolean
            Get
                Return CType(Me("FrmEDokuDruckenMeldSeite2"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmEDokuDruckenMeldSeite2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1999-01-31")> _
        Public Property ProgrammErsterStart() As Date
            Get
                Return CType(Me("ProgrammErsterStart"), Date)
            End Get
            Set(ByVal value As Date)
                Me("ProgrammErsterStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")> _
        Public Property ProgrammLetzterUpdateCheck() As Date
            Get
                Return CType(Me("ProgrammLetzterUpdateCheck"), Date)
            End Get
            Set(ByVal value As Date)
                Me("ProgrammLetzterUpdateCheck") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("920")> _
        Public Property FrmEDokuPersEinhWidth() As Integer
            Get
                Return CType(Me("FrmEDokuPersEinhWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPersEinhWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("580")> _
        Public Property FrmEDokuPersEinhHeight() As Integer
            Get
                Return CType(Me("FrmEDokuPersEinhHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPersEinhHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuPersEinhWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuPersEinhWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuPersEinhWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuPersEinhLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuPersEinhLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuPersEinhLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("220")> _
        Public Property FrmEDokuPersEinhSplDistance() As Integer
            Get
                Return CType(Me("FrmEDokuPersEinhSplDistance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPersEinhSplDistance") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("200")> _
        Public Property FrmEDokuPersEinhFlpWidth() As Integer
            Get
                Return CType(Me("FrmEDokuPersEinhFlpWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPersEinhFlpWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowEbene4() As Boolean
            Get
                Return CType(Me("ShowEbene4"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowEbene4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowEbene5() As Boolean
            Get
                Return CType(Me("ShowEbene5"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowEbene5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ShowEbene6() As Boolean
            Get
                Return CType(Me("ShowEbene6"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowEbene6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ChkLabelEbene1() As Boolean
            Get
                Return CType(Me("ChkLabelEbene1"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ChkLabelEbene1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ChkLabelEbene2() As Boolean
            Get
                Return CType(Me("ChkLabelEbene2"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ChkLabelEbene2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ChkLabelEbene3() As Boolean
            Get
                Return CType(Me("ChkLabelEbene3"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ChkLabelEbene3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ChkLabelEbene4() As Boolean
            Get
                Return CType(Me("ChkLabelEbene4"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ChkLabelEbene4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ChkLabelEbene5() As Boolean
            Get
                Return CType(Me("ChkLabelEbene5"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ChkLabelEbene5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property ChkLabelEbene6() As Boolean
            Get
                Return CType(Me("ChkLabelEbene6"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ChkLabelEbene6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property MapSource() As Integer
            Get
                Return CType(Me("MapSource"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MapSource") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property OvlID0() As Integer
            Get
                Return CType(Me("OvlID0"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("OvlID0") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property OvlID1() As Integer
            Get
                Return CType(Me("OvlID1"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("OvlID1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property OvlID2() As Integer
            Get
                Return CType(Me("OvlID2"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("OvlID2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("800")> _
        Public Property FrmEDokuPatientenWidth() As Integer
            Get
                Return CType(Me("FrmEDokuPatientenWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPatientenWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("500")> _
        Public Property FrmEDokuPatientenHeight() As Integer
            Get
                Return CType(Me("FrmEDokuPatientenHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmEDokuPatientenHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmEDokuPatientenWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmEDokuPatientenWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmEDokuPatientenWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmEDokuPatientenLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmEDokuPatientenLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmEDokuPatientenLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property FrmQuickButtonVisible() As Boolean
            Get
                Return CType(Me("FrmQuickButtonVisible"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmQuickButtonVisible") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("20, 2")> _
        Public Property FrmQuickButtonPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmQuickButtonPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmQuickButtonPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property FrmTELMDIuntereinsPosGleich() As Boolean
            Get
                Return CType(Me("FrmTELMDIuntereinsPosGleich"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmTELMDIuntereinsPosGleich") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("922")> _
        Public Property FrmTEL_EinsatzWidth() As Integer
            Get
                Return CType(Me("FrmTEL_EinsatzWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmTEL_EinsatzWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("444")> _
        Public Property FrmTEL_EinsatzHeight() As Integer
            Get
                Return CType(Me("FrmTEL_EinsatzHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmTEL_EinsatzHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmTEL_EinsatzLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmTEL_EinsatzLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmTEL_EinsatzLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmGeoLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmGeoLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmGeoLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property FrmTELMDIWidth() As Integer
            Get
                Return CType(Me("FrmTELMDIWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmTELMDIWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("700")> _
        Public Property FrmTELMDIHeight() As Integer
            Get
                Return CType(Me("FrmTELMDIHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("FrmTELMDIHeight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Maximized")> _
        Public Property FrmTELMDIWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmTELMDIWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmTELMDIWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmTELMDILastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmTELMDILastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmTELMDILastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ImportInitialDirectory() As String
            Get
                Return CType(Me("ImportInitialDirectory"), String)
            End Get
            Set(ByVal value As String)
                Me("ImportInitialDirectory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ImportFilename() As String
            Get
                Return CType(Me("ImportFilename"), String)
            End Get
            Set(ByVal value As String)
                Me("ImportFilename") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")> _
        Public Property edServer1Adr() As String
            Get
                Return CType(Me("edServer1Adr"), String)
            End Get
            Set(ByVal value As String)
                Me("edServer1Adr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("12001")> _
        Public Property edServer1Port() As Integer
            Get
                Return CType(Me("edServer1Port"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("edServer1Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property edServer2Adr() As String
            Get
                Return CType(Me("edServer2Adr"), String)
            End Get
            Set(ByVal value As String)
                Me("edServer2Adr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property edServer2Port() As Integer
            Get
                Return CType(Me("edServer2Port"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("edServer2Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property edUsername() As String
            Get
                Return CType(Me("edUsername"), String)
            End Get
            Set(ByVal value As String)
                Me("edUsername") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property edPasswort() As String
            Get
                Return CType(Me("edPasswort"), String)
            End Get
            Set(ByVal value As String)
                Me("edPasswort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property edSrvUseSettings() As Boolean
            Get
                Return CType(Me("edSrvUseSettings"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("edSrvUseSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")> _
        Public Property Server1Adr() As String
            Get
                Return CType(Me("Server1Adr"), String)
            End Get
            Set(ByVal value As String)
                Me("Server1Adr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("12000")> _
        Public Property Server1Port() As Integer
            Get
                Return CType(Me("Server1Port"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Server1Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Server2Adr() As String
            Get
                Return CType(Me("Server2Adr"), String)
            End Get
            Set(ByVal value As String)
                Me("Server2Adr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Server2Port() As Integer
            Get
                Return CType(Me("Server2Port"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Server2Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SrvUsername() As String
            Get
                Return CType(Me("SrvUsername"), String)
            End Get
            Set(ByVal value As String)
                Me("SrvUsername") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SrvPasswort() As String
            Get
                Return CType(Me("SrvPasswort"), String)
            End Get
            Set(ByVal value As String)
                Me("SrvPasswort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SrvUseSettings() As Boolean
            Get
                Return CType(Me("SrvUseSettings"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SrvUseSettings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property edServerKey() As String
            Get
                Return CType(Me("edServerKey"), String)
            End Get
            Set(ByVal value As String)
                Me("edServerKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property AAFServerKey() As String
            Get
                Return CType(Me("AAFServerKey"), String)
            End Get
            Set(ByVal value As String)
                Me("AAFServerKey") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ChatUserName() As String
            Get
                Return CType(Me("ChatUserName"), String)
            End Get
            Set(ByVal value As String)
                Me("ChatUserName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmLiveSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("FrmLiveSize"), Global.System.Drawing.Size)
            End Get
            Set(ByVal value As Global.System.Drawing.Size)
                Me("FrmLiveSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property FrmLiveWindow() As System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("FrmLiveWindow"), System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As System.Windows.Forms.FormWindowState)
                Me("FrmLiveWindow") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")> _
        Public Property FrmLiveLastPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("FrmLiveLastPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FrmLiveLastPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property LiveVordergrundChat() As Boolean
            Get
                Return CType(Me("LiveVordergrundChat"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LiveVordergrundChat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LiveVordergrundEinsatz() As Boolean
            Get
                Return CType(Me("LiveVordergrundEinsatz"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LiveVordergrundEinsatz") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LiveSoundChat() As Boolean
            Get
                Return CType(Me("LiveSoundChat"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LiveSoundChat") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LiveShowGPS() As Boolean
            Get
                Return CType(Me("LiveShowGPS"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LiveShowGPS") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LiveShowUpdates() As Boolean
            Get
                Return CType(Me("LiveShowUpdates"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LiveShowUpdates") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("LargeIcon")> _
        Public Property FrmTELEinhListstyle() As Windows.Forms.View
            Get
                Return CType(Me("FrmTELEinhListstyle"), Windows.Forms.View)
            End Get
            Set(ByVal value As Windows.Forms.View)
                Me("FrmTELEinhListstyle") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")> _
        Public Property LizenzLetzterUpdateCheck() As Date
            Get
                Return CType(Me("LizenzLetzterUpdateCheck"), Date)
            End Get
            Set(ByVal value As Date)
                Me("LizenzLetzterUpdateCheck") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MailEmpf() As String
            Get
                Return CType(Me("MailEmpf"), String)
            End Get
            Set(ByVal value As String)
                Me("MailEmpf") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property FrmTELPersonalFromMaster() As Boolean
            Get
                Return CType(Me("FrmTELPersonalFromMaster"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("FrmTELPersonalFromMaster") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property EDokuTTS() As Boolean
            Get
                Return CType(Me("EDokuTTS"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("EDokuTTS") = value
            End Set
        End Property
    End Class
End Namespace
