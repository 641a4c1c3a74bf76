Imports System.Reflection

''' <summary>The incident documentation: FrmEDoku and its windows, logged in to the server stand-in (port 12001).</summary>
Public Class DokuTests
    Private Shared ReadOnly Property D As FrmEDoku
        Get
            Return Global.MITARO.My.MyProject.Forms.FrmEDoku
        End Get
    End Property

    ''' <summary>Shows the documentation window and waits for its connect timer to log in (user test/test).</summary>
    Private Shared Sub Anmelden()
        Karte()
        Ui(Sub() D.Show())
        Assert.True(Warte(Function() D.lblClientStatus.Text.StartsWith("Online") And Not D.mnuEinsatzMail.Enabled))
    End Sub

    ''' <summary>Calls a non-public member (event raisers, private handlers) on the UI thread's objects.</summary>
    Private Shared Function Rufe(o As Object, Name As String, ParamArray a() As Object) As Object
        Return o.GetType.GetMethod(Name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, a.Select(Function(x) x.GetType).ToArray, Nothing).Invoke(o, a)
    End Function

    ''' <summary>The send queue (ZuSenden) line of this type for the open incident, or Nothing.</summary>
    Private Shared Function Zeile(Typ As Integer) As String
        Dim q As Collection = GetType(FrmEDoku).GetField("ZuSenden", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(D)
        Return q.Cast(Of String).LastOrDefault(Function(z) z.StartsWith(EDAkt.EID & Delimiter) And z.Split(Delimiter)(3) = CStr(Typ))
    End Function

    ''' <summary>The line was queued; the server's echo takes it out of the queue.</summary>
    Private Shared Sub Quittiert(z As String, Inhalt As String)
        Assert.NotNull(z)
        Assert.Contains(Inhalt, z)
        Dim q As Collection = Ui(Function() GetType(FrmEDoku).GetField("ZuSenden", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(D))
        Assert.True(Warte(Function() Not q.Contains(z)))
    End Sub

    <Fact>
    Public Sub NeuerEinsatzWirdAngelegtUndQuittiert()
        Anmelden()
        Dim n As FrmNeuerEinsatz = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmNeuerEinsatz)
        Ui(Sub() Global.MITARO.My.MyProject.Forms.FrmEDokuEListe.btnEinsatzNeu.PerformClick())
        Ui(Sub()
               Assert.True(n.Visible)
               Assert.Contains("Nachbardorf", n.cmbOrt.Items.Cast(Of String))
               Assert.Contains("B1 Kleinbrand", n.cmbStichwort.Items.Cast(Of String))
               n.cmbOrt.Text = "musterstadt"
               Rufe(n, "UpdateStrasse", False)
               Assert.Equal("Musterstadt", n.cmbOrt.Text)
               Assert.Contains("Schulstrasse", n.cmbStrasse.Items.Cast(Of String))
               n.cmbStrasse.Text = "Schulstrasse"
               n.txtHausnr.Text = "7"
               n.cmbStichwort.Text = "B1 Kleinbrand"
               n.chkHaupteinsatz.Checked = False
               n.btnOkay.PerformClick()
               Assert.False(n.Visible)
               Assert.Equal("Schulstrasse", EinsatzAkt.Strasse)
               Assert.Equal("Musterstadt", EDAkt.Ort)
               Assert.Equal("Schulstrasse", D.cmbStrasse.Text)
           End Sub)
        Dim eid As String = Ui(Function() EDAkt.EID)
        Quittiert(Ui(Function() Zeile(15)), "B1 Kleinbrand")
        ' The server lists the new incident (type 3) in the incident list.
        Assert.True(Warte(Function() EListe.Any(Function(e) e IsNot Nothing AndAlso e.EID = eid AndAlso e.Strasse = "Schulstrasse")))
    End Sub
End Class
