Imports System.Net.Sockets
Imports System.Threading

''' <summary>The command-post windows (TEL): master incident EDAkt with sub-incidents (licence gate stays closed).</summary>
Public Class TELTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        EinsatzSchliessen()
    End Sub

    Private Shared Gesehen As New List(Of String)

    ''' <summary>The documentation incident, marked as TEL incident (state the checkbox sets), with one unit, in the TEL window.</summary>
    Private Shared Function Master() As FrmTEL_Master
        EinsatzOeffnen()
        Ui(Sub()
               EDAkt.IsTELEinsatz = 5
               SetzeEinhStatusEDakt(Fzg(0).Funkrufname, 2)
               Global.MITARO.My.MyProject.Forms.FrmTEL_MDI.Show()
           End Sub)
        Return Ui(Function() Global.MITARO.My.MyProject.Forms.FrmTEL_Master)
    End Function

    ''' <summary>Opens a documentation incident (EDAkt) once, as FrmNeuerEinsatz does. A second client logged in at
    ''' the documentation server records every data line the server passes on.</summary>
    Friend Shared Function EinsatzOeffnen() As FrmEDoku
        Karte()
        Dim ed = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmEDoku)
        Ui(Sub() ed.Show())
        Assert.True(Warte(Function() ed.cl.IsConnected))
        If Gesehen.Count = 0 Then Mithoeren()
        Ui(Sub()
               If EDAkt.Aktiv <> 1 Then
                   ed.EinsatzDokuDatenLoeschen()
                   EDAkt.Aktiv = 1
                   EDAkt.EID = Now.ToString("yyyyMMddHHmmss") & EigeneID
                   EDAkt.ZeitBeginn = Now
                   EDAkt.Ort = "Musterstadt"
                   EDAkt.StichwortText = "Unwetter"
                   ed.EinsatzNeuAnlegen()
               End If
           End Sub)
        Return ed
    End Function

    Private Shared Sub Mithoeren()
        Gesehen.Add("")
        Dim s As NetworkStream = New TcpClient("127.0.0.1", 12001).GetStream
        Dim w As New IO.StreamWriter(s, Text.Encoding.Default) With {.AutoFlush = True}
        w.WriteLine(Encrypt(Delimiter & Delimiter & "X" & Delimiter & "4" & Delimiter & "+" & Delimiter & "test" & Delimiter2 & "test", ""))
        Dim t As New Thread(Sub()
                                Dim r As New IO.StreamReader(s, Text.Encoding.Default)
                                Try
                                    Do
                                        Dim z As String = Decrypt(r.ReadLine, "")
                                        SyncLock Gesehen
                                            Gesehen.Add(z)
                                        End SyncLock
                                    Loop
                                Catch ex As Exception
                                End Try
                            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>True once the server passed on a line of this type for this EID whose text contains Teil.</summary>
    Friend Shared Function ServerSah(EID As String, Typ As Integer, Teil As String) As Boolean
        Return Warte(Function()
                         SyncLock Gesehen
                             Return Gesehen.Any(Function(z) z.StartsWith(EID & Delimiter) AndAlso z.Split(Delimiter)(3) = Typ.ToString AndAlso z.Contains(Teil))
                         End SyncLock
                     End Function)
    End Function

    ''' <summary>New sub-incident from the menu, created with its keyword, so it joins EinsatzColl and the master list.</summary>
    Private Shared Function NeuerUntereinsatz(Stichwort As String) As FrmTEL_Einsatz
        Dim mdi = Ui(Function() Global.MITARO.My.MyProject.Forms.FrmTEL_MDI)
        Dim f As FrmTEL_Einsatz = Ui(Function()
                                         mdi.mnuMasterEinsatzNeu.PerformClick()
                                         Return mdi.MdiChildren.OfType(Of FrmTEL_Einsatz).Last(Function(c) c.btnAnlegen.Visible)
                                     End Function)
        Ui(Sub()
               f.cmbStichwort.Text = Stichwort
               f.btnAnlegen.PerformClick()
           End Sub)
        Return f
    End Function

    <Fact>
    Public Sub UntereinsatzAnlegenEntfernenOeffnen()
        Dim m As FrmTEL_Master = Master()
        Dim f = NeuerUntereinsatz("Baum auf Strasse")
        Dim EID As String = Ui(Function() f.Tag.ToString)
        Assert.True(Ui(Function() EinsatzColl.Contains(EID) AndAlso EDAkt.TELeinsaetze.Contains(EID & ";")))
        Assert.True(ServerSah(EID, 15, "Baum auf Strasse"))
        Assert.True(ServerSah(Ui(Function() EDAkt.EID), 28, EID))
        Assert.True(Warte(Function() m.lvwEListe.Items.Cast(Of ListViewItem).Any(Function(i) i.Tag = EID)))
        ' Double-click on the row opens the window again after it was closed.
        Ui(Sub() f.Close())
        Dim neu As Form = Ui(Function()
                                 Dim li = m.lvwEListe.Items.Cast(Of ListViewItem).First(Function(i) i.Tag = EID)
                                 li.Selected = True
                                 m.btnEinsatzBearb.PerformClick()
                                 Return Global.MITARO.My.MyProject.Forms.FrmTEL_MDI.MdiChildren.FirstOrDefault(Function(c) TypeOf c Is FrmTEL_Einsatz AndAlso c.Tag = EID)
                             End Function)
        Assert.NotNull(neu)
        Ui(Sub() neu.Close())
        ' Removal, below the Yes/No question: the list loses the EID and type 28 goes out.
        Ui(Sub()
               EDAkt.TELeinsaetze = EDAkt.TELeinsaetze.Replace(EID & ";", "")
               GetType(FrmTEL_Master).GetMethod("TelEinsaetzeSenden", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, Nothing)
           End Sub)
        Assert.True(Warte(Function() Not m.lvwEListe.Items.Cast(Of ListViewItem).Any(Function(i) i.Tag = EID)))
    End Sub

    <Fact>
    Public Sub EinheitAufUntereinsatzDisponieren()
        Dim m As FrmTEL_Master = Master()
        Dim EID As String = Ui(Function() NeuerUntereinsatz("Keller voll").Tag.ToString)
        Dim Ruf As String = Ui(Function() Fzg(0).Funkrufname)
        Assert.True(Warte(Function() m.lvwEinheiten.Items.ContainsKey(Ruf)))
        ' Unit menu of the master list: "disponiert" for the new sub-incident.
        Ui(Sub()
               m.lvwEinheiten.SelectedItems.Clear()
               m.lvwEinheiten.Items(Ruf).Selected = True
               m.mnuFzg.Tag = Ruf
               m.mnuFzg.Show(m.lvwEinheiten, New Point(5, 5))
               m.mnuFzgDisponiert.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Tag = EID).PerformClick()
               m.mnuFzg.Close()
           End Sub)
        Assert.Equal(11, Ui(Function() StatusAktuell(EinsatzColl(EID), Ruf)))
        Assert.True(ServerSah(EID, 42, Ruf))
    End Sub

    <Fact>
    Public Sub MasterAdresseStichwortUndMeldung()
        Dim m As FrmTEL_Master = Master()
        Dim EID As String = Ui(Function() EDAkt.EID)
        Ui(Sub()
               ' Unlock the master data (Options menu), then edit as a user tabbing through.
               Dim mdi = Global.MITARO.My.MyProject.Forms.FrmTEL_MDI
               If mdi.mniTELEinsatzdatenSperren.Checked Then mdi.mniTELEinsatzdatenSperren.PerformClick()
               m.Activate()
               m.cmbOrt.Focus()
               m.cmbOrt.Text = "Beispieldorf"
               m.cmbStichwort.Focus()
               m.cmbStichwort.Text = "Sturm"
               m.cmbInfo.Focus()
           End Sub)
        Assert.True(ServerSah(EID, 11, "Beispieldorf"))
        Assert.True(ServerSah(EID, 15, "Sturm"))
        Ui(Sub() m.btnMeldungEdit.PerformClick())
        Assert.True(Ui(Function() Global.MITARO.My.MyProject.Forms.FrmTEL_Meldung.Visible AndAlso Global.MITARO.My.MyProject.Forms.FrmTEL_Meldung.cmbEinsatz.Text = "TEL-Einsatz"))
        Ui(Sub() Global.MITARO.My.MyProject.Forms.FrmTEL_Meldung.Hide())
    End Sub
End Class
