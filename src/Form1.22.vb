' Finds, opens and drains a serial port used for AT traffic. GetATComPort looks up a port name
' through the WMI serial port table. ConnectAT opens the port named in ATComPortUse with fixed
' line settings. ATDataReceived empties the receive buffer whenever the port raises data. Both
' port routines re-invoke themselves on the UI thread before touching the port or status labels.
Imports System.Timers
Imports System.ComponentModel
Imports System.Management
Imports System.IO.Ports


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ConnectAT()
        ' Callers may be on other threads, so the call is marshalled to the UI thread before the
        ' port and lblStatus3 are used.
        If Me.InvokeRequired Then
            Dim d As New ConnectATDelegate(AddressOf ConnectAT)
            Me.Invoke(d)
        Else
            ' Closing first lets a reconnect apply new settings, since PortName cannot be changed
            ' while the port is open.
            If serialPortAT.IsOpen Then serialPortAT.Close()
            ' An empty name means no port was found, so nothing is opened.
            If ATComPortUse <> "" Then
                My.Application.DoEvents()
                Try
                    With serialPortAT
                        .PortName = ATComPortUse
                        .BaudRate = 4800
                        .Parity = System.IO.Ports.Parity.None
                        .DataBits = 8
                        .StopBits = System.IO.Ports.StopBits.One
                        .ReadTimeout = 1000
                        .WriteTimeout = 600
                        .DtrEnable = True
                        ' DataReceived is raised only once 200 bytes are buffered.
                        .ReceivedBytesThreshold = 200
                        .Handshake = IO.Ports.Handshake.None
                    End With
                    serialPortAT.Open()
                    My.Application.DoEvents()
                    ' Throws away anything already buffered so later data starts fresh.
                    serialPortAT.ReadExisting()
                Catch ex As System.Exception
                    ' Open failures, such as a missing or busy port, show in red on the status
                    ' label instead of propagating.
                    lblStatus3.Text = "ATcon:" & ex.Message
                    lblStatus3.BackColor = Color.Red
                End Try
            End If
        End If
    End Sub

    Private Sub ATDataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles serialPortAT.DataReceived
        If Me.InvokeRequired Then
            Dim d As New delATDataReceived(AddressOf ATDataReceived)
            Me.Invoke(d, New Object() {sender, e})
        Else
            ' Events can still arrive after the port closes or during shutdown; both cases return
            ' at once.
            If serialPortAT.IsOpen = False Then Exit Sub
            If AppClosing = True Then Exit Sub
            Try
                ' Reads and discards buffered data until fewer than 10 bytes remain; e.g. 230
                ' waiting bytes are all consumed in one pass.
                Do Until serialPortAT.BytesToRead < 10
                    My.Application.DoEvents()
                    serialPortAT.ReadExisting()
                Loop
                My.Application.DoEvents()
            Catch ex As System.Exception
                StatusInfo("ATDR:" & ex.Message)
                lblStatus3.BackColor = Color.Red
            End Try
        End If
    End Sub

    Private Function GetATComPort() As String
        Try
            Dim searcher As New ManagementObjectSearcher(
                    "root\WMI", "SELECT * FROM MSSerial_PortName")

            ' The first entry whose InstanceName starts with the prefix wins. A failure on one
            ' entry only skips that entry, and a failed query returns "".
            For Each queryObj As ManagementObject In searcher.Get()
                Try
                    If queryObj("InstanceName").ToString().StartsWith("USB\VID_1DA9") Then Return queryObj("PortName").ToString()
                Catch ex2 As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
