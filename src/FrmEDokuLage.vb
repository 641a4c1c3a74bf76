' Declares part of a form: a section-view menu with normal and compact entries, three filter
' buttons, a filter group with a text box and labels, a print document, a bitmap field and a gdi32
' import. The controls are Friend WithEvents, so other parts of the class can attach handlers
' through Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmEDokuLage
	Inherits System.Windows.Forms.Form

	'Requise par le Concepteur Windows Form
	Private components As System.ComponentModel.IContainer

	Friend WithEvents mniAbschnAnsicht As ToolStripMenuItem
	Friend WithEvents mniAbschnAnsichtNormal As ToolStripMenuItem
	Friend WithEvents mniAbschnAnsichtKompakt As ToolStripMenuItem
	Friend WithEvents btnFilterMeldLage As Button
	Friend WithEvents btnFilterMeldLeitStVON As Button
	Friend WithEvents btnFilterMeldLeitStAN As Button
	Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtFilter As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As Label

	Friend WithEvents pd As Printing.PrintDocument	' nur für Testdruck
	Dim formImage As Bitmap


	''' <summary>
	''' BitBlt copies a pixel rectangle from one device context to another, and dwRop selects the
	''' raster operation. Being Private, it is callable only from parts of this class.
	''' </summary>
	Private Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer,
							ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr,
							ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Long

End Class
