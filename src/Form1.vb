' Declares the state a Windows Forms window keeps between events: map tile and overlay bitmaps
' with zoom limits, layer visibility switches, a measuring tool, several object and label
' collections, GPS data, and printing. The same declarations also import Win32 functions for
' copying pixels between device contexts and for querying, dialing and hanging up internet
' connections. Every field here is only declared; no value is assigned.
Imports System.IO.File
Imports System.Math
Imports System.Data.SqlClient
Imports System.Device.Location
Imports System.Management
Imports System.Threading
Imports System.Net.Sockets
Imports System.IO.Ports


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public zObj As ZeichnenClass
    Public zObjPos As Int32
    ''' <summary>
    ''' Shared, so every Form1 instance sees one GPSInfo, reachable as Form1.GPSInfo without a form
    ''' reference, while GPSInfoLast is separate for each instance.
    ''' </summary>
    Public Shared GPSInfo As GPSClass
    Dim GPSInfoLast As GPSClass
    Dim RecDataOffen As String
    Dim GPSTimeoutCount As Integer
    ''' <summary>
    ''' A UdpClient holds an open socket once created, so a replacement should close the previous
    ''' one first.
    ''' </summary>
    Dim UDPGPScl As UdpClient
    ''' <summary>
    ''' Pic is indexed by two coordinates and Ovl by three; Bitmaps hold GDI+ resources, so entries
    ''' that are replaced should be disposed.
    ''' </summary>
    Dim Pic(,) As Drawing.Bitmap
    Dim Ovl(,,) As Drawing.Bitmap
    Public Zoom As Int32

    ''' <summary>
    ''' Three separate zoom bounds sit alongside Zoom; nothing here ties their values to each other.
    ''' </summary>
    Dim ZoomMin As Int32
    Dim ZoomMax As Int32
    Dim ZoomAbsMax As Int32
    Dim ScaleVisible As Boolean
    ''' <summary>
    ''' Tile stores one Point per cell of a two-dimensional grid, while TileMax is a single Point.
    ''' </summary>
    Dim Tile(,) As Drawing.Point
    Dim TileMax As Drawing.Point
    Dim ImageDir As String
    Dim MapTypeStr As String
    Dim MapTypeShowCustom As Boolean
    Dim MapSourceNum As Int32
    Dim CenterFzg As Boolean
    Public CenterZiel As Boolean
    Public ShowEbene1 As Boolean 'Print,Meldung,Bereitstellung,Basis
    Public ShowEbene2 As Boolean 'Streckenabschnitte, Sperrflaechen, Einsatzraeume, zukunftige Einsatze 
    Public ShowEbene3 As Boolean 'Sichern
    Public ShowEbene4 As Boolean 'Tel oder andere Points
    Public ShowEbene5 As Boolean 'UDPGPS 
    Public ShowEbene6 As Boolean 'GPS Daten MobileGPS
    Public ShowLabelEbene() As Integer 'ShowLabelEbene(1-6,0) als Schwellwert ab wann die Labels bis y Anzahl gezeigt werden sollen
    ''' <summary>
    ''' VisualBasic.Collection is 1-based, its string keys match case-insensitively, and adding a
    ''' key that is already present throws an ArgumentException.
    ''' </summary>
    Dim MapColl As Microsoft.VisualBasic.Collection
    Public CenterPos As Drawing.PointF
    Dim Geladen As Int32
    Public AdminModus As Int32
    Public AdminModusControl As Int32
    ''' <summary>
    ''' Each measuring endpoint is kept twice: as a PointD and as an integer Drawing.Point.
    ''' </summary>
    Dim MessenStartF As PointD
    Dim MessenStart As Drawing.Point
    Dim MessenEndeF As PointD
    Dim MessenEnde As Drawing.Point
    Dim MessenInProgress As Boolean
    Dim MessenPreStart As Boolean
    Dim MessenKreis As Boolean
    Dim MessenKreisFill As Int32
    Dim MessenModus As Int32
    Dim MessenElevStart As Single
    Dim MessenElevEnde As Single
    Dim MessenFlaecheP As PointD
    Dim MessenLineColl As Microsoft.VisualBasic.Collection

    Public Orig As Drawing.Point
    Public OrigMouseDown As Drawing.Point
    Public eOrig As Drawing.Point
    Public eLocOrig As Drawing.Point
    Public ObjMove As Int32
    Public eObjMove As Int32
    Public eObjSelected As String
    Public IconZoomScale() As Int32
    Public IconGlobalScale As Int32
    Public IconColl As Microsoft.VisualBasic.Collection
    Public LColl As Microsoft.VisualBasic.Collection 'Collection fuer alle Meldungen user defined classes
    Dim DnldInProgress As Microsoft.VisualBasic.Collection

    Dim ObjColl As Microsoft.VisualBasic.Collection 'Collection fuer alle Objekte in der Karte je auch Dual localdb und elearndb 
    Public eObjColl As Microsoft.VisualBasic.Collection 'Collection fuer alle Objekte in elearn DB
    Public eLColl As Microsoft.VisualBasic.Collection 'Collection fuer alle Meldungen in eLearn Datenbank
    Public ToDrawColl As Microsoft.VisualBasic.Collection 'collection fuer alle zu zeichnenden Objekte
    Dim LabelColl As Microsoft.VisualBasic.Collection

    ''' <summary>
    ''' WithEvents lets Handles pd.… clauses attach to whatever PrintDocument is assigned here, and
    ''' assigning a new one detaches them from the old.
    ''' </summary>
    Private WithEvents pd As System.Drawing.Printing.PrintDocument

    Dim lblFzgSelected As String

    Public GeoLocation As WinLocationClass

    Private formImage As System.Drawing.Bitmap

    ''' <summary>
    ''' BitBlt copies a rectangle of pixels from hdcSrc to hdcDest; dwRop chooses the raster
    ''' operation used to combine them.
    ''' </summary>
    Private Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Long
    Private Const ERROR_SUCCESS As Integer = 0
    Private Const ERROR_INVALID_PARAMETER As Integer = 135
    ''' <summary>
    ''' Passed ByRef as lpdwConnection to InternetDial, it receives the connection number that
    ''' InternetHangUp takes to close that connection.
    ''' </summary>
    Dim mlConnection As Integer
    ''' <summary>
    ''' Returns True when a connection exists; lpdwFlags receives bits describing the connection.
    ''' </summary>
    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef lpdwFlags As Integer, ByVal dwReserved As Integer) As Boolean
    Private Declare Function InternetDial Lib "Wininet.dll" Alias "InternetDial" (ByVal hwndParent As IntPtr, ByVal lpszConnectoid As String, ByVal dwFlags As Int32, ByRef lpdwConnection As Integer, ByVal dwReserved As Int32) As Int32

    Private Declare Function InternetHangUp Lib "Wininet.dll" Alias "InternetHangUp" (ByVal lpdwConnection As Int32, ByVal dwReserved As Int32) As Int32

    Private Declare Function InternetAutodial Lib "wininet.dll" (ByVal dwFlags As Int32, ByVal hwndParent As Int32) As Int32

    Private Declare Function InternetAutodialHangup Lib "wininet.dll" (ByVal dwReserved As Long) As Int32

    ''' <summary>
    ''' Designer container for components that are to be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses on these menu items and on the button bind
    ''' automatically when the controls are assigned.
    ''' </summary>
    Friend WithEvents mniFzgEinsatz3 As ToolStripMenuItem
    Friend WithEvents mniFzgEinsatz4 As ToolStripMenuItem
    Friend WithEvents mniKC_ZeichnungZeigen As ToolStripMenuItem
    Friend WithEvents mniEdObjektPfeilLoesch As ToolStripMenuItem
    Friend WithEvents mniTELObjektPfeilLoeschen As ToolStripMenuItem
    Friend WithEvents mniFzgDigitalfunk As ToolStripMenuItem
    Friend WithEvents mniFzgDigiOrten1 As ToolStripMenuItem
    Friend WithEvents mniFzgDigiOrten2 As ToolStripMenuItem
    Friend WithEvents mniFzgDigiOrten3 As ToolStripMenuItem
    Friend WithEvents mniFzgDigiSDS1 As ToolStripMenuItem
    Friend WithEvents mniFzgDigiSDS2 As ToolStripMenuItem
    Friend WithEvents mniFzgDigiSDS3 As ToolStripMenuItem
    Friend WithEvents mniKC_GPSPos As ToolStripMenuItem
    Friend WithEvents mniKC_GPSalle As ToolStripMenuItem
    Friend WithEvents mniKC_GPSaktuell As ToolStripMenuItem
    Friend WithEvents mniKC_GPSkeine As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents mniKC_GPSeigene As ToolStripMenuItem
    Friend WithEvents mniKC_GPSabrufen As ToolStripMenuItem
    Friend WithEvents btnFrmEinsatzLiveShow As Button

End Class
