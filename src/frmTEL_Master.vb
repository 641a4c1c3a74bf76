' Partial designer part of the main form: it builds its controls through InitializeComponent and
' releases them in Dispose. It declares the form's control fields, the Win32 ListView message and
' flag constants, and private state for an image list, drag and tooltip text, sorting, and several
' last-update timestamps. Each timestamp starts at a fixed early value.
Imports System.Device.Location
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates and lays out the controls held in the fields below, so it must
    ''' run before any of them are used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base class dispose even if disposing the component container
        ' throws.
        Try
            ' disposing is False when called from the finalizer, and then managed objects must not
            ' be touched; components is Nothing when the designer registered no disposable
            ' components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this partial class attach event handlers
    ''' to these controls.
    ''' </summary>
    Friend WithEvents cmbOrt As ComboBox
    Friend WithEvents txtHausnr As TextBox
    Friend WithEvents cmbStichwort As ComboBox
    Friend WithEvents lvwEListe As ListView
    Friend WithEvents ColIcon As ColumnHeader
    Friend WithEvents ColPrio As ColumnHeader
    Friend WithEvents ColStichwort As ColumnHeader
    Friend WithEvents ColENr As ColumnHeader
    Friend WithEvents ColOrt As ColumnHeader
    Friend WithEvents ColStrasse As ColumnHeader
    Friend WithEvents ColInfo As ColumnHeader
    Friend WithEvents ColEinh1 As ColumnHeader
    Friend WithEvents ColEinh2 As ColumnHeader
    Friend WithEvents ColBeginn As ColumnHeader
    Friend WithEvents ColEnde As ColumnHeader
    Friend WithEvents ColID As ColumnHeader
    Friend WithEvents mnuFzgAktiverEinsatz As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn0 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn1 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn2 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn3 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungAn4 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon0 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon1 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon2 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon3 As ToolStripMenuItem
    Friend WithEvents mniFzgMeldungVon4 As ToolStripMenuItem
    Friend WithEvents btnAbgeschlosseneAusblenden As Button
    Friend WithEvents ColEinFrei As ColumnHeader
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents mniFzgStatus6 As ToolStripMenuItem

#Region "Declarations && Constants"
    ''' <summary>
    ''' ListView messages are offsets from this base, for example LVM_GETITEMW is &amp;H1000 + 75 =
    ''' &amp;H104B.
    ''' </summary>
    Friend Const LVM_FIRST As Integer = &H1000
    Friend Const LVM_GETITEMA As Integer = LVM_FIRST + 5
    Friend Const LVM_GETITEMW As Integer = LVM_FIRST + 75
    ''' <summary>
    ''' Marshal.SystemDefaultCharSize is 1 on ANSI systems and 2 on Unicode systems, so this picks
    ''' the matching ANSI or wide message once, when the class is initialised.
    ''' </summary>
    Friend Shared ReadOnly LVM_GETITEM As Integer = CInt(IIf(Marshal.SystemDefaultCharSize = 1, LVM_GETITEMA, LVM_GETITEMW))
    Friend Const LVM_SETITEMA As Integer = LVM_FIRST + 6
    Friend Const LVM_SETITEMW As Integer = LVM_FIRST + 76
    Friend Shared ReadOnly LVM_SETITEM As Integer = CInt(IIf(Marshal.SystemDefaultCharSize = 1, LVM_SETITEMA, LVM_SETITEMW))
    ''' <summary>
    ''' Sent together with LVS_EX_SUBITEMIMAGES, this enables images in subitem columns; LVIF_IMAGE
    ''' marks the image index in an item structure as valid.
    ''' </summary>
    Friend Const LVM_SETEXTENDEDLISTVIEWSTYLE As Integer = LVM_FIRST + 54
    Friend Const LVIF_IMAGE As Integer = &H2
    Friend Const LVS_EX_SUBITEMIMAGES As Integer = &H2

    ''' <summary>
    ''' Column-structure mask flags that mark the format and image fields as valid.
    ''' </summary>
    Friend Const LVCF_FMT As UInteger = &H1
    Friend Const LVCF_IMAGE As UInteger = &H10

    Private imglstPrio As New ImageList
    Private MouseKlickPosL As New Point(0, 0)
    Private DragImageKey As String = ""

    ''' <summary>
    ''' The string literal is converted to Date implicitly when the form is constructed.
    ''' </summary>
    Private tsUpdateEinsatz As Date = "01.01.2000 00:00"        ' Letztes Update der Einsätze
    Private tsUpdateEinheiten As Date = "01.01.2000 00:00"      ' Letztes Update der Einheiten
    Private tsUpdateMeldungen As Date = "01.01.2000 00:00"      ' Letztes Update der Meldungen
    Private tsUpdateEliste As Date = "01.01.2000 00:00"        ' Letztes Update der Eliste
    Private tsUpdateTELEliste As Date = "01.01.2000 00:00"     'Letztes Update der TELEliste
    Private tsGetEinsaetze As Date = "01.01.2000 00:00"        ' Letztes Aktualisieren der TEL-Einsatzliste
    ''' <summary>
    ''' An empty string means no refresh of the mission list is running.
    ''' </summary>
    Private GetEinsaetzeInProgress As String = ""              ' Zeigt an, ob gerade Einsatz-Aktualisieren läuft und durch wen (oder Force-Refresh)

    Private OrtLast As String = ""                                              ' Hält letzten OrtsNamen in OrtComboBox fest, um bei identischer Auswahl nichts zu tun 

    Private m_SortingColumn As ColumnHeader
    Private locToolTipText As String = ""

    Private pdEID As String = ""
#End Region
End Class
