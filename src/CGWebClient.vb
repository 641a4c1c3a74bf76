Imports System.Net

''' <summary>
''' WebClient with a time-out, Accept header, user agent and automatic decompression, plus tag
''' fields that the completion handlers read back from the sender.
''' </summary>
Public Class CGWebClient
    Inherits WebClient

    Public Timeout As Integer = 30000
    Public AcceptType As String = ""
    Public UserAgent As String = ""
    Public Tile As String = ""
    Public Filename As String = ""
    Public ULRorg As String = ""
    Public PicX As Integer, PicY As Integer, OvlNum As Integer, RetryCnt As Integer

    Protected Overrides Function GetWebRequest(address As Uri) As WebRequest
        Dim r As WebRequest = MyBase.GetWebRequest(address)
        r.Timeout = Timeout
        Dim h As HttpWebRequest = TryCast(r, HttpWebRequest)
        If h IsNot Nothing Then
            h.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
            If AcceptType <> "" Then h.Accept = AcceptType
            If UserAgent <> "" Then h.UserAgent = UserAgent
        End If
        Return r
    End Function
End Class

''' <summary>State handed to the asynchronous UDP receive of the GPS data.</summary>
Public Class UdpState
    Public e As IPEndPoint
    Public u As Sockets.UdpClient
End Class
