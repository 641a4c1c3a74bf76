' Stand-in for the GPS device that MITARO reads over UDP (Form1.6.vb GPSUDPstart, Form1.7.vb GPSUDPReceive,
' GPSClass.vb NMEA): once a second it sends a $GPRMC and a $GPGGA sentence (fix, 8 satellites, valid checksums),
' one datagram each, to 127.0.0.1:<port> (the program's GPSUDPPort).
' Usage: GpsSender.exe <lat> <lon> [--port N (default 10110)] [--count N (default: endless)]
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module GpsSender
   ReadOnly EN As CultureInfo = CultureInfo.InvariantCulture

   Sub Main(args() As String)
      Dim Lat As Double = Double.Parse(args(0), EN)
      Dim Lon As Double = Double.Parse(args(1), EN)
      Dim Port As Integer = 10110
      Dim Anzahl As Integer = -1
      For i As Integer = 2 To args.Length - 2
         If args(i) = "--port" Then Port = CInt(args(i + 1))
         If args(i) = "--count" Then Anzahl = CInt(args(i + 1))
      Next
      Dim u As New UdpClient()
      Dim n As Integer = 0
      Do While Anzahl < 0 Or n < Anzahl
         Dim t As Date = Date.UtcNow
         Dim Breite As String = Grad(Lat, 2) & "," & If(Lat < 0, "S", "N")
         Dim Laenge As String = Grad(Lon, 3) & "," & If(Lon < 0, "W", "E")
         For Each s As String In {"GPRMC," & t.ToString("HHmmss", EN) & ",A," & Breite & "," & Laenge & ",0.0,0.0," & t.ToString("ddMMyy", EN) & ",,",
                                  "GPGGA," & t.ToString("HHmmss", EN) & "," & Breite & "," & Laenge & ",1,08,0.9,100.0,M,47.0,M,,"}
            Dim b() As Byte = Encoding.ASCII.GetBytes(Satz(s))
            u.Send(b, b.Length, "127.0.0.1", Port)
         Next
         n += 1
         Thread.Sleep(1000)
      Loop
   End Sub

   ''' <summary>Degrees as NMEA (d)ddmm.mmmm with the given number of degree digits.</summary>
   Function Grad(Wert As Double, Stellen As Integer) As String
      Dim Minuten As Double = Math.Round(Math.Abs(Wert) * 60, 4)
      Dim g As Integer = Math.Floor(Minuten / 60)
      Return g.ToString(New String("0"c, Stellen), EN) & (Minuten - g * 60).ToString("00.0000", EN)
   End Function

   ''' <summary>"$" & body & "*" & XOR checksum of the body in hex & CRLF.</summary>
   Function Satz(Rumpf As String) As String
      Dim p As Integer = 0
      For Each c As Char In Rumpf
         p = p Xor AscW(c)
      Next
      Return "$" & Rumpf & "*" & p.ToString("X2") & vbCrLf
   End Function
End Module
