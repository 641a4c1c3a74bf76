Imports System.Threading

''' <summary>
''' Runs the program as its users do: one UI thread with a message loop owns every window (the
''' default instances of My.Forms), the stand-in servers run in this process on their usual ports,
''' and the map window is started once through its Load on the sample files.
''' </summary>
Public Module Programm
    Private Fenster As Form
    Private ServerGestartet As Boolean

    ''' <summary>Runs a on the UI thread and hands on its exception.</summary>
    Public Sub Ui(a As Action)
        If Fenster Is Nothing Then UiStarten()
        Dim fehler As Exception = Nothing
        Fenster.Invoke(Sub()
                           Try
                               a()
                           Catch ex As Exception
                               fehler = ex
                           End Try
                       End Sub)
        If fehler IsNot Nothing Then Throw New Exception(fehler.ToString, fehler)
    End Sub

    Public Function Ui(Of T)(f As Func(Of T)) As T
        Dim r As T
        Ui(Sub() r = f())
        Return r
    End Function

    ''' <summary>Starts a on the UI thread without waiting, e.g. a modal dialog the test then works in.</summary>
    Public Sub UiOhneWarten(a As Action)
        If Fenster Is Nothing Then UiStarten()
        Fenster.BeginInvoke(a)
    End Sub

    ''' <summary>Waits until the condition, checked on the UI thread, holds.</summary>
    Public Function Warte(Bedingung As Func(Of Boolean), Optional Sekunden As Integer = 15) As Boolean
        Dim ende As Date = Now.AddSeconds(Sekunden)
        Do
            If Ui(Bedingung) Then Return True
            Thread.Sleep(100)
        Loop While Now < ende
        Return False
    End Function

    Private Sub UiStarten()
        Dim bereit As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                Fenster = New Form
                                Dim h As IntPtr = Fenster.Handle
                                bereit.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        bereit.WaitOne()
    End Sub

    ''' <summary>Starts the status/documentation server and the web stand-in (once).</summary>
    Public Sub ServerStarten()
        If ServerGestartet Then Exit Sub
        ServerGestartet = True
        For Each name As String In {"Server", "Web"}
            Dim asm As Reflection.Assembly = Reflection.Assembly.Load(name)
            ' The https services answer where .ci/run made the certificates (stubs/web/zertifikat.sh).
            Dim args() As String = If(name = "Web" And IO.File.Exists("zert/web.pfx"), {"--cert", "zert/web.pfx"}, {})
            Dim t As New Thread(Sub() asm.EntryPoint.Invoke(Nothing, New Object() {args})) With {.IsBackground = True}
            t.Start()
        Next
        Thread.Sleep(500)
    End Sub

    ''' <summary>Closes the open incident and the command-post window, so the next test starts without one.</summary>
    Public Sub EinsatzSchliessen()
        Ui(Sub()
               Global.MITARO.My.MyProject.Forms.FrmTEL_MDI.Hide()
               Global.MITARO.My.MyProject.Forms.FrmEDoku.EinsatzDokuDatenLoeschen()
               Global.MITARO.My.MyProject.Forms.FrmEDoku.EinsatzDokuFelderAktiv(False)
           End Sub)
    End Sub

    ''' <summary>The map window, started once through its Load, with the stand-ins running.</summary>
    Public Function Karte() As Form1
        ServerStarten()
        Ui(Sub() If Not Global.MITARO.My.MyProject.Forms.Form1.Visible Then Global.MITARO.My.MyProject.Forms.Form1.Show())
        Return Ui(Function() Global.MITARO.My.MyProject.Forms.Form1)
    End Function
End Module
