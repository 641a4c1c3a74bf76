' Declares Form1's nested bit-flag enumerations and the delegate types that Form1 methods must
' match in signature to be wrapped and called through them.
Imports System.Data.OleDb
Imports System.Device.Location
Imports System.Drawing.Drawing2D
Imports System.IO.Ports
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Web.Script.Serialization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each member is a separate single bit (32768, 16384, 8192), so options combine with Or, e.g.
    ''' 32768 Or 8192 = 40960, and each one is tested with And.
    ''' </summary>
    Private Enum DialUpOptions As Integer
        INTERNET_DIAL_UNATTENDED = 32768
        INTERNET_DIAL_SHOW_OFFLINE = 16384
        INTERNET_DIAL_FORCE_PROMPT = 8192
    End Enum

    ''' <summary>
    ''' Members are single bits 1, 2, 4 and 16; a combined value such as 2 Or 4 = 6 has both the LAN
    ''' and proxy bits set, while (6 And 1) = 0 shows the modem bit is clear.
    ''' </summary>
    Private Enum Flags As Integer
        INTERNET_CONNECTION_LAN = 2
        INTERNET_CONNECTION_MODEM = 1
        INTERNET_CONNECTION_PROXY = 4
        INTERNET_RAS_INSTALLED = 16
    End Enum

    Public Delegate Sub PbRefreshDelegate()
    Public Delegate Sub ZoomInDelegate(T As Boolean)

    Private Delegate Sub GetElevAsyncDelegate(lat As Double, lon As Double, SEType As String)



    ' Delegate-Deklarationen
    Public Delegate Sub delClientConnected(ByVal IP As String, ByVal Port As Integer)

    Public Delegate Sub delRecData(Data As String)

    Public Delegate Sub ShowObjekteDelegate()

    Public Delegate Sub HideObjekteDelegate()

    Public Delegate Sub StatusInfoDelegate(T As String)

    Public Delegate Sub LoadObjekteDelegate()

    Public Delegate Sub AktualisierenDelegate()

    Public Delegate Sub FzgTagUpdateDelegate()

    Public Delegate Sub SendeAAFdel(S As String)

    ' ATDataReceived
    Public Delegate Sub delATDataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

    ' GPSDataReceived
    Public Delegate Sub delGPSDataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

    ' Delegate-Prototyp für die Update-Methode
    Public Delegate Sub delGPSUpdate()
    Private Delegate Sub ConnectGPSDelegate()
    Private Delegate Sub ConnectATDelegate()
End Class
