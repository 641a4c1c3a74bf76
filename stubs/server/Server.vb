' Stand-in for the two TCP servers MITARO talks to, listening on 127.0.0.1 only:
' - the status server ("AAF": Form1.cl/cl2, port 12000, key AAFServerKey; Form1.2.vb ProcDataAAF): vehicle statuses
'   :FZ:, positions :FP: and the "????" position poll, incidents :EC:, keep-alive :KA:, :ID:, TETRA :TC:;
' - the documentation server ("ED": FrmEDoku.cl/cl2, port 12001, key edServerKey; FrmEDoku.4.vb ProcData,
'   FrmEDoku.5.vb SendeUpdate): login (type 4), incident list (3), open incident (1, replay of its log), data lines
'   (10-89, 101-199, echoed to all clients, sender included, as the acknowledgement), chat 90, keep-alive 99, mail 8.
' Every line on the wire is Encrypt(line, key) & vbCrLf in Encoding.Default, with the program's own Encrypt/Decrypt
' and delimiters. Options: --aafport N --edport N --aafkey K --edkey K --benutzer FILE --fz FMS;status (repeatable).
' A line "FMS;status" typed on the console sends that vehicle status to every status client.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.Globalization
Imports MITARO.ModGlobals

Module Hauptprogramm
   Class Verbindung
      Public Strom As NetworkStream
      Public ED As Boolean
      Public Angemeldet As Boolean
      Public MaxAlter As Double
   End Class

   Const ServerID As String = "SERVER"
   ReadOnly DE As New CultureInfo("de-DE")
   ReadOnly Sperre As New Object
   ' Row subfields of a type-3 line in order: EinsatzNr, Stichwort, Ort, Strasse, Hausnr, Text, Beginn, Ende, Gruppe.
   ReadOnly ListenTypen() As Integer = {10, 15, 11, 12, 13, 14, 16, 17, 111}
   Dim AAFKey As String = ""
   Dim EDKey As String = ""
   Dim Benutzer As New Dictionary(Of String, String)
   Dim Verbindungen As New List(Of Verbindung)
   Dim Positionen As New Dictionary(Of String, String)      ' FMS -> :FP: line with the time it came in
   Dim Stati As New Dictionary(Of String, String)           ' FMS -> last :FZ: line
   Dim StatusZeiten As New Dictionary(Of String, String())  ' FMS -> times of status 1, 2, 3, 4, 7, 8, 6
   Dim Logs As New Dictionary(Of String, List(Of String))   ' EID -> its data lines in order, each once
   Dim Listen As New Dictionary(Of String, String())        ' EID -> type-3 row subfields

   Sub Main(args() As String)
      Dim AAFPort As Integer = 12000
      Dim EDPort As Integer = 12001
      Dim BenutzerDatei As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "benutzer.txt")
      Dim FZ As New List(Of String)
      For i As Integer = 0 To args.Length - 2
         Select Case args(i)
            Case "--aafport" : AAFPort = CInt(args(i + 1))
            Case "--edport" : EDPort = CInt(args(i + 1))
            Case "--aafkey" : AAFKey = args(i + 1)
            Case "--edkey" : EDKey = args(i + 1)
            Case "--benutzer" : BenutzerDatei = args(i + 1)
            Case "--fz" : FZ.Add(args(i + 1))
         End Select
      Next
      For Each z As String In File.ReadAllLines(BenutzerDatei, Encoding.UTF8)
         Dim t() As String = z.Split(";"c)
         If t.Length >= 2 AndAlso Not z.StartsWith("#") Then Benutzer(t(0).Trim) = t(1).Trim
      Next
      For Each f As String In FZ
         StatusSetzen(f)
      Next
      Lausche(AAFPort, False)
      Lausche(EDPort, True)
      Console.WriteLine("Status server on 127.0.0.1:" & AAFPort & ", documentation server on 127.0.0.1:" & EDPort & ". Type FMS;status to send a status.")
      Dim Zeile As String = Console.ReadLine()
      Do While Zeile IsNot Nothing
         StatusSetzen(Zeile)
         Zeile = Console.ReadLine()
      Loop
      Thread.Sleep(Timeout.Infinite)
   End Sub

   Sub Lausche(Port As Integer, ED As Boolean)
      Dim L As New TcpListener(IPAddress.Loopback, Port)
      L.Start()
      Dim t As New Thread(Sub()
                             Do
                                Dim v As New Verbindung With {.Strom = L.AcceptTcpClient().GetStream(), .ED = ED}
                                SyncLock Sperre
                                   Verbindungen.Add(v)
                                   ' A new status client gets the current statuses, as the --fz ones come before any client.
                                   If Not ED Then
                                      For Each s As String In Stati.Values
                                         Sende(v, s)
                                      Next
                                   End If
                                End SyncLock
                                Dim r As New Thread(AddressOf Lese) With {.IsBackground = True}
                                r.Start(v)
                             Loop
                          End Sub) With {.IsBackground = True}
      t.Start()
   End Sub

   Sub Lese(o As Object)
      Dim v As Verbindung = o
      Try
         Dim r As New StreamReader(v.Strom, Encoding.Default)
         Dim z As String = r.ReadLine()
         Do While z IsNot Nothing
            If z <> "" Then
               SyncLock Sperre
                  Try
                     If v.ED Then VerarbeiteED(v, Decrypt(z, EDKey)) Else VerarbeiteAAF(v, Decrypt(z, AAFKey))
                  Catch ex As Exception
                     Console.WriteLine(ex.ToString)
                  End Try
               End SyncLock
            End If
            z = r.ReadLine()
         Loop
      Catch ex As Exception
      End Try
      SyncLock Sperre
         Verbindungen.Remove(v)
      End SyncLock
   End Sub

   Sub Sende(v As Verbindung, Zeile As String)
      Dim b() As Byte = Encoding.Default.GetBytes(Encrypt(Zeile, If(v.ED, EDKey, AAFKey)) & vbCrLf)
      Try
         v.Strom.Write(b, 0, b.Length)
      Catch ex As Exception
      End Try
   End Sub

   ''' <summary>To every status client, or every logged-in documentation client, except Ausser.</summary>
   Sub SendeAlle(ED As Boolean, Zeile As String, Ausser As Verbindung)
      For Each v As Verbindung In Verbindungen
         If v.ED = ED AndAlso v IsNot Ausser AndAlso (v.Angemeldet Or Not ED) Then Sende(v, Zeile)
      Next
   End Sub

   Sub VerarbeiteAAF(v As Verbindung, Zeile As String)
      Console.WriteLine("AAF< " & Zeile)
      Dim s() As String = Zeile.Split(Delimiter)
      If s.Length < 2 Then Exit Sub
      Select Case s(0)
         Case ":KA:"
            Sende(v, ":KA:" & Delimiter & ServerID & Delimiter)
         Case ":FP:"
            If s(1) = "????" Then
               For Each p As String In Positionen.Values
                  Sende(v, p)
               Next
            ElseIf s.Length > 3 Then
               Positionen(s(1)) = String.Join(Delimiter, s, 0, 4) & Delimiter & Now.ToBinary & Delimiter
               SendeAlle(False, Zeile, v)
            End If
         Case ":FZ:"
            Stati(s(1)) = Zeile
            SendeAlle(False, Zeile, v)
         Case ":EC:"
            SendeAlle(False, Zeile, v)
         Case ":TC:"
            ' An SDS to a radio comes back to the other clients as an incoming SDS (ProcSDS reads ISSI and text).
            If s(1) = "SDS" AndAlso s.Length > 7 Then SendeAlle(False, String.Join(Delimiter, {":TC:", "SDSIN", "0", s(3), s(7)}), v)
      End Select
   End Sub

   ''' <summary>"FMS;status" -> :FZ: line as String2FahrzeugClass reads it, sent to all status clients.</summary>
   Sub StatusSetzen(Eingabe As String)
      Dim t() As String = Eingabe.Split(";"c)
      If t.Length < 2 Then Exit Sub
      Dim FMS As String = t(0).Trim
      Dim Jetzt As String = Now.ToString(DE)
      SyncLock Sperre
         If Not StatusZeiten.ContainsKey(FMS) Then StatusZeiten(FMS) = {"", "", "", "", "", "", ""}
         Dim Nr As Integer = Array.IndexOf({"1", "2", "3", "4", "7", "8", "6"}, t(1).Trim)
         If Nr >= 0 Then StatusZeiten(FMS)(Nr) = Jetzt
         Dim Zeile As String = ":FZ:" & Delimiter & FMS & Delimiter & t(1).Trim & Delimiter & Jetzt & Delimiter & String.Join(Delimiter, StatusZeiten(FMS)) & Delimiter
         Stati(FMS) = Zeile
         SendeAlle(False, Zeile, Nothing)
         Console.WriteLine("AAF> " & Zeile)
      End SyncLock
   End Sub

   Sub VerarbeiteED(v As Verbindung, Zeile As String)
      Dim D() As String = Zeile.Split(Delimiter)
      If D.Length < 6 Then Exit Sub
      Console.WriteLine("ED< " & Zeile)
      Dim Typ As Integer = Val(D(3))
      If Typ = 4 Then
         ' Payload: user, password, ChatUserName, max. age in hours, separated by Delimiter2.
         Dim p() As String = D(5).Split(Delimiter2)
         If p.Length < 2 OrElse Not Benutzer.ContainsKey(p(0)) OrElse Benutzer(p(0)) <> p(1) Then
            Sende(v, Info("UNAUTHORIZED"))
            Exit Sub
         End If
         v.Angemeldet = True
         v.MaxAlter = If(p.Length > 3, Val(p(3)), 0)
         Sende(v, Info("OK MAIL0"))
         For Each EID As String In Listen.Keys
            Dim Beginn As Date
            If v.MaxAlter <= 0 OrElse Not Date.TryParse(Listen(EID)(6), DE, DateTimeStyles.None, Beginn) OrElse Now.Subtract(Beginn).TotalHours <= v.MaxAlter Then Sende(v, Zeile3(EID))
         Next
      ElseIf Not v.Angemeldet Then
         Exit Sub
      ElseIf Typ = 1 Then
         Dim EID As String = If(D(0) <> "", D(0), D(5).Split(Delimiter2)(0))
         If Logs.ContainsKey(EID) Then
            For Each z As String In Logs(EID)
               Sende(v, z)
            Next
         End If
         SendeAlle(True, Zeile, v)
      ElseIf Typ = 90 Then
         SendeAlle(True, Zeile, v)
      ElseIf Typ = 99 Then
         Sende(v, Zeile)
      ElseIf (Typ >= 10 And Typ < 90) Or (Typ >= 101 And Typ < 200) Then
         ' A client re-sends the line until it gets it back unchanged; a repeat goes back to the sender only.
         If Not Logs.ContainsKey(D(0)) Then Logs(D(0)) = New List(Of String)
         If Logs(D(0)).Contains(Zeile) Then
            Sende(v, Zeile)
         Else
            Logs(D(0)).Add(Zeile)
            SendeAlle(True, Zeile, Nothing)
            ListeAktualisieren(D)
         End If
      End If
   End Sub

   ''' <summary>Sends a fresh type-3 row to all when the incident is new or one of its list fields changed.</summary>
   Sub ListeAktualisieren(D() As String)
      Dim EID As String = D(0)
      Dim Neu As Boolean = Not Listen.ContainsKey(EID)
      If Neu Then Listen(EID) = {"", "", "", "", "", "", D(1), "01.01.2000 00:00:00", ""}
      Dim Nr As Integer = Array.IndexOf(ListenTypen, CInt(Val(D(3))))
      Dim Wert As String = If(Nr = 8, D(5).Split(Delimiter2)(0), D(5))
      If Nr >= 0 AndAlso Listen(EID)(Nr) <> Wert Then
         Listen(EID)(Nr) = Wert
      ElseIf Not Neu Then
         Exit Sub
      End If
      SendeAlle(True, Zeile3(EID), Nothing)
   End Sub

   ''' <summary>Incident list row with write permission (2).</summary>
   Function Zeile3(EID As String) As String
      Return EID & Delimiter & Now.ToString("dd.MM.yy HH:mm:ss", DE) & Delimiter & ServerID & Delimiter & "3" & Delimiter & "+" & Delimiter & String.Join(Delimiter2, Listen(EID)) & Delimiter & "2"
   End Function

   ''' <summary>Type-4 notice; the client looks for its words (UNAUTHORIZED, MAIL0, ...) anywhere in the line.</summary>
   Function Info(Text As String) As String
      Return Delimiter & Now.ToString("dd.MM.yy HH:mm:ss", DE) & Delimiter & ServerID & Delimiter & "4" & Delimiter & "+" & Delimiter & Text
   End Function
End Module
