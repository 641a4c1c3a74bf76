Imports System.IO

''' <summary>Printing the incident report on a printer of this machine (CUPS with cups-pdf, set up by .ci/run).</summary>
Public Class DruckTests
    Private Shared Function Offen(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault
    End Function

    <Fact>
    Public Sub EinsatzberichtAufPdfDrucker()
        TELTests.EinsatzOeffnen()
        Dim ordner As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim start As Date = Now.AddSeconds(-1)
        ' The report window and the print dialog are modal: the test works inside their loops.
        UiOhneWarten(Sub() Global.MITARO.My.MyProject.Forms.FrmEDoku.btnDrucken.PerformClick())
        Assert.True(Warte(Function() Offen(Of FrmEDokuDrucken)() IsNot Nothing AndAlso Offen(Of FrmEDokuDrucken).Visible))
        UiOhneWarten(Sub() Offen(Of FrmEDokuDrucken).btnDruck.PerformClick())
        Dim dialog As Func(Of Form) = Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal And Not TypeOf f Is FrmEDokuDrucken)
        Assert.True(Warte(Function() dialog() IsNot Nothing))
        Ui(Sub() dialog().AcceptButton.PerformClick())
        Assert.True(Warte(Function() Offen(Of FrmEDokuDrucken)() Is Nothing))
        Assert.True(Warte(Function() Directory.Exists(ordner) AndAlso Directory.GetFiles(ordner, "*.pdf").Any(Function(p) File.GetLastWriteTime(p) > start), 30))
        EinsatzSchliessen()
    End Sub
End Class
