' Reassembles text arriving from two client connections into newline-terminated lines, decrypts
' each line with the server key and hands it on for processing, and refreshes the connection
' status display when either client connects. Each handler first re-invokes itself on the UI
' thread, so the pending-fragment buffer and status label are only touched there.
Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    Private Sub RecData(Data As String) Handles cl.ReceivedData, cl2.ReceivedData
        If Me.InvokeRequired Then Me.Invoke(New delRecData(AddressOf RecData), Data) : Exit Sub
        ' With a fragment pending, an empty chunk is turned into a newline so the fragment is
        ' completed and processed.
        If RecDataOffen.Trim <> "" And Data = "" Then Data = vbNewLine
        ' Chunks shorter than two characters are ignored and are not buffered.
        If Len(Data) >= 2 Then
            EDLastDataReceived = Now()
            Data = RecDataOffen & Data
            RecDataOffen = ""
            If Data.EndsWith(vbNewLine) Then
                Dim Daten() As String = Split(Data, vbNewLine)
                For x = LBound(Daten) To UBound(Daten)
                    ProcData(Decrypt(Daten(x), edServerKey))
                Next
            ElseIf Data.Contains(vbNewLine) Then
                Dim Daten() As String = Split(Data, vbNewLine)
                ' The last element has no terminating newline, so it is skipped here; for example,
                ' "a" & vbNewLine & "b" processes "a" and keeps "b" for the next chunk.
                For x = LBound(Daten) To UBound(Daten) - 1
                    ProcData(Decrypt(Daten(x), edServerKey))
                Next
                RecDataOffen = Daten(UBound(Daten))
            Else
                RecDataOffen = Data
            End If
        End If
    End Sub
    Private Sub ClientConnected(IP As String, Port As Integer) Handles cl.Connected
        If Me.InvokeRequired Then Me.Invoke(New delClientConnected(AddressOf ClientConnected), IP, Port) : Exit Sub
        ' A successful connection restarts the disconnect count.
        EDDisconnectCount = 0
        If cl.IsConnected Then
            If cl2.IsConnected Then
                StatusClient("Online 1+2", Color.FromArgb(63, 255, 63))
            Else
                StatusClient("Online 1", Color.FromArgb(63, 255, 63))
            End If
        ElseIf cl2.IsConnected Then
            StatusClient("Online 2", Color.FromArgb(63, 255, 63))
        Else
            StatusClient("OFFLINE", Color.Red)
        End If
        My.Application.DoEvents()
        SendeUpdate(4)
    End Sub
    Private Sub ClientConnected2(IP As String, Port As Integer) Handles cl2.Connected
        ' Status is set on the label directly here, and a short pause comes before the update is
        ' sent.
        If Me.InvokeRequired Then Me.Invoke(New delClientConnected2(AddressOf ClientConnected2), IP, Port) : Exit Sub
        My.Application.DoEvents()
        If cl.IsConnected Then
            lblClientStatus.BackColor = Color.FromArgb(63, 255, 63)
            If cl2.IsConnected Then
                lblClientStatus.Text = "Online 1+2"
            Else
                lblClientStatus.Text = "Online 1"
            End If
        ElseIf cl2.IsConnected Then
            lblClientStatus.Text = "Online 2"
            lblClientStatus.BackColor = Color.FromArgb(63, 255, 63)
        Else
            lblClientStatus.Text = "OFFLINE"
            lblClientStatus.BackColor = Color.Red
        End If
        My.Application.DoEvents()
        Sleep(6)
        SendeUpdate(4)
    End Sub
End Class
