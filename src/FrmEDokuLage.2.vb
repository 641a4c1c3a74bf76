' Holds the state of a Windows Forms window: initial counters, message filter settings, the
' selected vehicle and section, and drag-and-drop flags. It also has the standard constructor and
' a Dispose that releases the designer's components.
Imports System.ComponentModel

Partial Public Class FrmEDokuLage
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    '----------------------------------------------------------------------
    Dim tsPatRefresh As System.DateTime = CDate("01.01.2000")
    '----------------------------------------------------------------------

    'Zählvariablen bei der Initialisierung
    Dim CountFzgA5 As Integer = 0
    Dim CountMeldA5 As Integer = 0

    'Filter
    Dim FilterMeldAbschn As String = ""
    Dim FilterMeldFzg As String = ""
    Dim Filter2MeldAbschn As String = ""
    Dim Filter2MeldFzg As String = ""
    Dim FilterMeldText As String = ""
    ''' <summary>
    ''' The Boolean filter flags start False and the text filters start empty, so no filter applies
    ''' when the form opens.
    ''' </summary>
    Dim FilterMeldLage As Boolean = False
    Dim FilterMeldLeitStAN As Boolean = False
    Dim FilterMeldLeitStVON As Boolean = False

    'Stärkemeldungen
    'StaerkeCnt(Abschnitt,Fzgtyp)
    Dim StaerkeCnt(11, 2) As Integer

    'AGTCnt(Abschnitt)
    Dim AGTCnt(11) As Integer

    Dim lblFzgStatusKennung As String = ""

    'selektiertes Fzg (Patname) und selektierter Abschnitt (Name)
    Dim FzgSelected As String = ""
    Dim AbschnSelected As String = ""


    'relevant für Drag&Drop
    '----------------------
    Dim FzgDragDropSrc As String = ""
    Dim FzgDragDropActive As Boolean = False
    '======================================================================

    'Ansichtsmodus
    Dim AnsichtModus(6) As Integer

    ''' <summary>
    ''' InitializeComponent runs first so the designer-created controls exist before anything else
    ''' uses the form.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit Dispose call, not from the finalizer,
            ' and components may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base Form still releases its resources even if disposing
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
