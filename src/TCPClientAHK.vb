Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' TCP line client of the status and documentation servers. Connect is called from timers, so it
''' waits only briefly and never throws; received text is handed on in raw chunks from a reader
''' thread, and the forms split it into lines themselves.
''' </summary>
Public Class TCPClientAHK
    Public Event Connected(IP As String, Port As Integer)
    Public Event ReceivedData(Data As String)

    Private Client As TcpClient
    Private Stream As NetworkStream
    Private Verbunden As Boolean

    Public ReadOnly Property IsConnected As Boolean
        Get
            Return Client IsNot Nothing AndAlso Verbunden
        End Get
    End Property

    Public Sub Connect(Host As String, Port As Integer)
        If IsConnected Then Exit Sub
        Dim c As New TcpClient
        Try
            Dim ar As IAsyncResult = c.BeginConnect(Host, Port, Nothing, Nothing)
            If Not ar.AsyncWaitHandle.WaitOne(1500) Then c.Close() : Exit Sub
            c.EndConnect(ar)
        Catch ex As Exception
            c.Close() : Exit Sub
        End Try
        Client = c
        Stream = c.GetStream
        Verbunden = True
        Dim t As New Thread(AddressOf Lesen) With {.IsBackground = True}
        t.Start(c)
        RaiseEvent Connected(Host, Port)
    End Sub

    Private Sub Lesen(o As Object)
        Dim c As TcpClient = CType(o, TcpClient)
        Dim buf(8191) As Byte
        Try
            Do
                Dim n As Integer = c.GetStream.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                RaiseEvent ReceivedData(System.Text.Encoding.Default.GetString(buf, 0, n))
            Loop
        Catch ex As Exception
        End Try
        If c Is Client Then Verbunden = False
        c.Close()
    End Sub

    Public Sub SendData(Data As String)
        Try
            Dim b() As Byte = System.Text.Encoding.Default.GetBytes(Data)
            Stream.Write(b, 0, b.Length)
        Catch ex As Exception
            Disconnect()
        End Try
    End Sub

    Public Sub Disconnect()
        Verbunden = False
        If Client IsNot Nothing Then Client.Close()
        Client = Nothing
    End Sub
End Class

''' <summary>The documentation window's alternative client; it talks the same line protocol.</summary>
Public Class TCPClientVELROTEC
    Inherits TCPClientAHK
End Class
