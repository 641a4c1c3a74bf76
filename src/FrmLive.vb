''' <summary>
''' Live feed of the server links: radio calls, SDS, status changes, vehicle positions and the
''' messages of the open incident, newest first. The Add methods are called from the network
''' handlers of Form1 and FrmEDoku.
''' </summary>
Public Class FrmLive

    Private Sub FrmLive_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Size -1,-1 and position -1,-1 are the "never saved" defaults.
        Try
            If My.Settings.FrmLiveSize.Width > 0 Then Me.Size = My.Settings.FrmLiveSize
            If My.Settings.FrmLiveLastPosition.X <> -1 Then Me.Location = SetOnScreen(My.Settings.FrmLiveLastPosition)
            If My.Settings.FrmLiveWindow <> FormWindowState.Minimized Then Me.WindowState = My.Settings.FrmLiveWindow
        Catch ex As Exception
        End Try
        UpdateClientListe()
    End Sub

    Private Sub FrmLive_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.FrmLiveWindow = Me.WindowState
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.FrmLiveSize = Me.Size
            My.Settings.FrmLiveLastPosition = Me.Location
        End If
        ' The window is only hidden, so the feed is still there when it is shown again.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub mnuLive_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuLive.Opening
        mniShowUpdates.Checked = My.Settings.LiveShowUpdates
        mniShowGPS.Checked = My.Settings.LiveShowGPS
        mniVordergrundEinsatz.Checked = My.Settings.LiveVordergrundEinsatz
        mniVordergrundChat.Checked = My.Settings.LiveVordergrundChat
        mniSoundChat.Checked = My.Settings.LiveSoundChat
    End Sub

    Private Sub mniLive_Click(sender As Object, e As EventArgs) Handles mniShowUpdates.Click, mniShowGPS.Click, mniVordergrundEinsatz.Click, mniVordergrundChat.Click, mniSoundChat.Click
        My.Settings.LiveShowUpdates = mniShowUpdates.Checked
        My.Settings.LiveShowGPS = mniShowGPS.Checked
        My.Settings.LiveVordergrundEinsatz = mniVordergrundEinsatz.Checked
        My.Settings.LiveVordergrundChat = mniVordergrundChat.Checked
        My.Settings.LiveSoundChat = mniSoundChat.Checked
    End Sub

    ''' <summary>
    ''' Puts a line on top of the feed. A line with a Key replaces the earlier line with the same
    ''' Key, so a call or a vehicle position keeps one line that moves up.
    ''' </summary>
    Private Sub Zeile(Zeit As String, Von As String, Art As String, Text As String, Optional Key As String = "")
        If Key <> "" AndAlso lvwEinsatz.Items.ContainsKey(Key) Then lvwEinsatz.Items.RemoveByKey(Key)
        Dim li As New ListViewItem(New String() {Zeit, Von, Art, Text})
        li.Name = Key
        lvwEinsatz.Items.Insert(0, li)
        ' Only the newest 1000 lines are kept.
        If lvwEinsatz.Items.Count > 1000 Then lvwEinsatz.Items.RemoveAt(1000)
    End Sub

    Private Sub Vordergrund()
        Me.Show()
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        Me.BringToFront()
    End Sub

    Public Sub AddCall(c As TCcallClass)
        If Me.InvokeRequired Then Me.Invoke(New Action(Of TCcallClass)(AddressOf AddCall), c) : Exit Sub
        Dim T As String = c.srcName & " (" & c.srcSSI & ") → " & c.destName & " (" & c.destSSI & ")"
        If c.radioName <> "" Then T &= "  [" & c.radioName & "]"
        ' An open call has no end time yet (FromBinary(0)).
        If c.tsEnd > c.tsStart Then T &= "  Dauer " & CInt(c.tsEnd.Subtract(c.tsStart).TotalSeconds).ToString & " s"
        Zeile(c.tsStart.ToString("dd.MM.yy HH:mm:ss"), c.srcName, "Gespräch", T, "CALL" & c.ID)
    End Sub

    Public Sub AddSDS(f As FahrzeugClass, T As String)
        If Me.InvokeRequired Then Me.Invoke(New Action(Of FahrzeugClass, String)(AddressOf AddSDS), f, T) : Exit Sub
        Zeile(Now.ToString("dd.MM.yy HH:mm:ss"), f.Funkrufname, "SDS", T)
    End Sub

    Public Sub AddFMS(f As FahrzeugClass)
        If Me.InvokeRequired Then Me.Invoke(New Action(Of FahrzeugClass)(AddressOf AddFMS), f) : Exit Sub
        Dim Klartext As String = If(f.Status >= 0 And f.Status <= UBound(StatusKlartext), StatusKlartext(f.Status), "")
        Zeile(f.ZeitStatus.ToString("dd.MM.yy HH:mm:ss"), f.Funkrufname, "Status " & f.Status.ToString, Klartext)
    End Sub

    Public Sub AddFzgPos(f As FahrzeugClass)
        If Me.InvokeRequired Then Me.Invoke(New Action(Of FahrzeugClass)(AddressOf AddFzgPos), f) : Exit Sub
        Zeile(f.ZeitPosition.ToString("dd.MM.yy HH:mm:ss"), f.Funkrufname, "Position",
              f.Position.Y.ToString("0.00000") & "° N  " & f.Position.X.ToString("0.00000") & "° O", "POS" & f.FMS)
    End Sub

    ''' <summary>
    ''' One message of the open incident (EID, Datum, Sender, Typ, Action, Text as on the wire).
    ''' Reports (51) and chat (90) are always shown, the other changes only with LiveShowUpdates.
    ''' </summary>
    Public Sub AddEinsatz(Datum As String, Sender As String, Typ As Integer, Action As String, Text As String)
        If Me.InvokeRequired Then Me.Invoke(New Action(Of String, String, Integer, String, String)(AddressOf AddEinsatz), Datum, Sender, Typ, Action, Text) : Exit Sub
        Dim F() As String = Text.Replace(DelimiterCR, " ").Split(Delimiter2)

        If Typ = 90 Then
            ' Chat: name, then the message. Without a message it only announces the user.
            If UBound(F) < 1 OrElse F(1).Trim = "" Then Exit Sub
            Zeile(Datum, F(0), "Chat", F(1))
            If My.Settings.LiveSoundChat Then Console.Beep(800, 100)
            If My.Settings.LiveVordergrundChat Then Vordergrund()
            Exit Sub
        End If
        If Typ <> 51 And Not My.Settings.LiveShowUpdates Then Exit Sub

        Dim Von As String = Sender
        If ChatClientListe.Contains(Sender) Then Von = CType(ChatClientListe(Sender), EDokuChatClientListeClass).ChatUser
        Dim Art As String = TypText(Typ)
        Dim T As String = String.Join(" | ", F)
        ' A report is type, section, sender, receiver, text.
        If Typ = 51 And UBound(F) >= 4 Then
            If F(0).Trim <> "" Then Art = F(0)
            T = F(2) & " → " & F(3) & ": " & String.Join(" ", F, 4, F.Length - 4)
        End If
        If Action = "-" Then Art &= " (gelöscht)"
        Zeile(Datum, Von, Art, T)
        If Typ = 51 And My.Settings.LiveVordergrundEinsatz Then Vordergrund()
    End Sub

    Private Function TypText(Typ As Integer) As String
        Select Case Typ
            Case 10 : Return "Einsatz-Nr."
            Case 11 : Return "Ort"
            Case 12 : Return "Straße"
            Case 13 : Return "Hausnummer"
            Case 14 : Return "Einsatztext"
            Case 15 : Return "Stichwort"
            Case 16 : Return "Beginn"
            Case 17 : Return "Ende"
            Case 18 : Return "Einsatzziel"
            Case 19 : Return "Kostenpflicht"
            Case 20 : Return "Lage"
            Case 21 : Return "Maßnahmen"
            Case 22 : Return "Eigentümer"
            Case 23 : Return "Geschädigter"
            Case 24 : Return "Kostenträger"
            Case 25 : Return "Entfernung"
            Case 26 : Return "Kennzeichen"
            Case 27 : Return "Alarmschleifen"
            Case 28, 29 : Return "TEL"
            Case 30 To 35 : Return "Abschnitte"
            Case 42 : Return "Einheit"
            Case 43 : Return "Personal"
            Case 44 : Return "Material"
            Case 45 : Return "Auftrag"
            Case 46 : Return "Patient"
            Case 51 : Return "Meldung"
            Case 61 : Return "Lagekarte"
            Case 66 : Return "Zeichnung"
            Case 101 : Return "Sonderrechte"
            Case 102 : Return "Wetter"
            Case 103 : Return "Meldender"
            Case 104 : Return "Referenz"
            Case 111 : Return "Gruppen"
            Case Else : Return "Typ " & Typ.ToString
        End Select
    End Function

    ''' <summary>
    ''' Lists the chat users of the open incident from the chat client list.
    ''' </summary>
    Public Sub UpdateClientListe()
        If Me.InvokeRequired Then Me.Invoke(New Action(AddressOf UpdateClientListe)) : Exit Sub
        lstChatUsers.Items.Clear()
        For Each c As EDokuChatClientListeClass In ChatClientListe
            If c.EID = EDAkt.EID And Not lstChatUsers.Items.Contains(c.ChatUser) Then lstChatUsers.Items.Add(c.ChatUser)
        Next
    End Sub

End Class
