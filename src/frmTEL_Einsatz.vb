' Declares per-form state (mouse and drag data, last-update timestamps, sort column, scaling
' table, map image) and a constructor that builds the designer controls.
Imports System.Windows.Forms.ListViewItem
Imports System.Device.Location

Partial Public Class FrmTEL_Einsatz
  Private MouseKlickPosL As New Point(0, 0)
  Private DragImageKey As String = ""
  Private tsUpdateEinsatz As Date = "01.01.2000 00:00"
  Private tsUpdateEinheiten As Date = "01.01.2000 00:00"
  Private tsUpdateMeldungen As Date = "01.01.2000 00:00"
  Private OrtLast As String = ""
  Private m_SortingColumn As ColumnHeader
  Private TELTZimagePos As Integer = 0
  ''' <summary>
  ''' Upper bound 20 gives 21 entries, indices 0 through 20.
  ''' </summary>
  Private Skalierung(20) As Integer
  Private locEinsatzPrio As String = ""
  Private MapImage As Image

  Public Sub New()
    InitializeComponent()
  End Sub

End Class
