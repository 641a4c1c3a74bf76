' Context-menu and list handlers of the main form that set a unit's status, open a unit for
' editing, center the map window Form1 on a unit, a drawn map object or an incident target, and
' print an incident order sheet. Each click handler takes its unit or incident key from a Tag or
' from the selected row of lvwEListe. Printing happens in two steps. mniEinsAuftrDruck_Click
' stores the selected incident key in pdEID and starts a fresh PrintDocument. Its PrintPage
' handler looks that key up in EinsatzColl again and draws one portrait page in millimeters. The
' page includes a map picture fetched by GetMapImage over HTTP, and the user can retry when the
' download fails.
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Windows.Forms


Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets status 4 in two ways. SetzeEinhStatus gets the clicked item's Tag together with the
    ''' unit key from mnuFzg.Tag, and SetzeEinhStatusEDakt gets the unit key alone. The guard
    ''' requires both Tags to exist and the unit key to be at least two characters long, so a blank
    ''' or one-character key does nothing.
    ''' </summary>
    Private Sub mniFzgStatus4_Click(sender As Object, e As EventArgs)
        Dim mnu As ToolStripMenuItem
        mnu = CType(sender, ToolStripMenuItem)
        If ((mnu.Tag Is Nothing = False) AndAlso (mnuFzg.Tag Is Nothing = False) AndAlso (mnuFzg.Tag.ToString.Length > 1)) Then
            SetzeEinhStatus(mnu.Tag.ToString(), mnuFzg.Tag.ToString(), 4)
            SetzeEinhStatusEDakt(mnuFzg.Tag.ToString(), 4)
        End If
    End Sub

    ''' <summary>
    ''' Opens the edit view for the unit whose key is stored in this item's own Tag; a missing Tag
    ''' or a key of one character or fewer is ignored.
    ''' </summary>
    Private Sub mnuFzgBearbeiten_Click(sender As Object, e As EventArgs) Handles mnuFzgBearbeiten.Click
        If ((mnuFzgBearbeiten.Tag Is Nothing = False) AndAlso (mnuFzgBearbeiten.Tag.ToString.Length > 1)) Then
            EinheitenBearbeitenShow(mnuFzgBearbeiten.Tag.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the status items. Each item carries its status number in Tag, and the
    ''' unit key comes from the parent mnuFzg.Tag, which must be longer than one character.
    ''' </summary>
    Private Sub mniFzgStatus_Click1(sender As Object, e As EventArgs) Handles _
        mniFzgStatus11.Click, mniFzgStatus12.Click, mniFzgStatus1.Click, mniFzgStatus2.Click, _
        mniFzgStatus3.Click, mniFzgStatus4.Click, mniFzgStatus6.Click, mniFzgStatus7.Click, _
        mniFzgStatus8.Click
        Dim mnu As ToolStripMenuItem
        mnu = CType(sender, ToolStripMenuItem)
        If ((mnu.Tag Is Nothing = False) AndAlso (mnuFzg.Tag Is Nothing = False) AndAlso (mnuFzg.Tag.ToString.Length > 1)) Then

            ' Val reads the leading number of the Tag text, so a Tag of "7" gives status 7, while
            ' a non-numeric Tag gives 0 rather than an error.
            SetzeEinhStatusEDakt(mnuFzg.Tag.ToString(), CInt(Val(mnu.Tag.ToString())))
        End If
    End Sub

    ''' <summary>
    ''' Centers the map window on the live position of the unit named in the item's Tag, matching
    ''' either Fzg(UI).Name or Funkrufname.
    ''' </summary>
    Private Sub mniFzgKarteGPS_Click(sender As Object, e As EventArgs) Handles mniFzgKarteGPS.Click
        Dim mnu As ToolStripMenuItem
        mnu = CType(sender, ToolStripMenuItem)
        Dim UI As Integer
        If ((mnu.Tag Is Nothing = False) AndAlso (mnu.Tag Is Nothing = False)) Then

            Dim FzgName As String = mnu.Tag.ToString()
            ' The loop does not stop at the first hit. Every matching entry recenters the map, so
            ' with duplicates the last one in the array decides the view.
            For UI = LBound(Fzg) To UBound(Fzg)
                ' Only entries with X not zero and Y above zero count, so a unit without a
                ' reported position is skipped; Y is passed as the first coordinate and X as the
                ' second.
                If ((Fzg(UI) Is Nothing = False) AndAlso ((Fzg(UI).Name = FzgName) = True Or (Fzg(UI).Funkrufname = FzgName) = True) AndAlso ((Fzg(UI).Position.X <> 0) And (Fzg(UI).Position.Y > 0))) Then
                    ' Before centering, the CenterZiel flag is cleared and its button is drawn
                    ' unpressed, keeping the button's look in step with the flag; then the map
                    ' window is raised and focused.
                    Form1.CenterZiel = False
                    Form1.btnCenterZiel.FlatStyle = FlatStyle.Standard
                    Form1.btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Form1.CenterMapLatLon(Fzg(UI).Position.Y, Fzg(UI).Position.X, True)
                    Form1.BringToFront()
                    Form1.Focus()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Centers the map on drawn objects tied to the unit in Tag. An object matches if NameKurz
    ''' equals the name or its Bemerkung contains it, so a name like "RTW 1" also matches a
    ''' Bemerkung mentioning "RTW 10".
    ''' </summary>
    Private Sub mniFzgKarteLage_Click(sender As Object, e As EventArgs) Handles mniFzgKarteLage.Click
        Dim mnu As ToolStripMenuItem
        mnu = CType(sender, ToolStripMenuItem)
        If ((mnu.Tag Is Nothing = False) AndAlso (mnu.Tag Is Nothing = False)) Then

            Dim FzgName As String = mnu.Tag.ToString()
            ' As in the GPS handler, all matches are visited and the last one wins; CoordN is
            ' passed first and CoordE second.
            For Each OB As edObjektClass In edToDrawColl
                If ((OB.NameKurz = FzgName) = True Or OB.Bemerkung.Contains(FzgName)) Then
                    Form1.CenterZiel = False
                    Form1.btnCenterZiel.FlatStyle = FlatStyle.Standard
                    Form1.btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Form1.CenterMapLatLon(OB.CoordN, OB.CoordE, True)
                    Form1.BringToFront()
                    Form1.Focus()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Centers the map on the target of the incident selected in lvwEListe. Nothing happens unless
    ''' exactly one row is selected, its Tag is a key present in EinsatzColl, and both ZielN and
    ''' ZielE are nonzero.
    ''' </summary>
    Private Sub mniEinsKarte_Click(sender As Object, ev As EventArgs) Handles mniEinsKarte.Click
        If (lvwEListe.SelectedItems.Count = 1) Then
            Dim EKey As String
            EKey = lvwEListe.SelectedItems(0).Tag.ToString()
            If (EinsatzColl.Contains(EKey)) Then
                Dim E As EDokuClass
                E = CType(EinsatzColl(EKey), EDokuClass)
                If (E.ZielN <> 0) And (E.ZielE <> 0) Then
                    Form1.CenterZiel = False
                    Form1.btnCenterZiel.FlatStyle = FlatStyle.Standard
                    Form1.btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
                    Form1.CenterMapLatLon(E.ZielN, E.ZielE, True)
                    Form1.BringToFront()
                    Form1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts printing the order sheet for the single selected incident; an exception from the
    ''' dialog or from Print ends in the one generic message in the Catch.
    ''' </summary>
    Private Sub mniEinsAuftrDruck_Click(sender As Object, ev As EventArgs) Handles mniEinsAuftrDruck.Click
        Try
            If (lvwEListe.SelectedItems.Count = 1) Then
                Dim EKey As String
                EKey = lvwEListe.SelectedItems(0).Tag.ToString()
                If (EinsatzColl.Contains(EKey)) Then
                    Dim E As EDokuClass
                    E = CType(EinsatzColl(EKey), EDokuClass)
                    ' Missing coordinates are detected here as ZielN at or below zero or ZielE
                    ' equal to zero; Cancel aborts, OK goes on and prints without the map.
                    If (E.ZielN <= 0 Or E.ZielE = 0) Then
                        If (MessageBox.Show("Für diesen Einsatz sind keine Koordinaten hinterlegt. Der Ausdruck erfolgt daher ohne Karte.",
                                            "Einsatzauftrag Drucken", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation,
                                            MessageBoxDefaultButton.Button1) = DialogResult.Cancel) Then Exit Sub
                    End If

                    ' pdEID is the only link between this handler and pdEinsatz_PrintPage, so it
                    ' must be set before Print is called.
                    pdEID = EKey
                    Dim pd As New PrintDialog
                    ' A new PrintDocument is created per print. Because pdEinsatz is the field
                    ' named in the Handles clause, assigning it attaches pdEinsatz_PrintPage to
                    ' the new instance.
                    pdEinsatz = New PrintDocument()
                    pdEinsatz.DefaultPageSettings.Landscape = False
                    pd.Document = pdEinsatz
                    ' The dialog starts from the document's default settings, and on OK the chosen
                    ' printer settings are copied back before printing.
                    pd.PrinterSettings = pdEinsatz.PrinterSettings
                    pd.UseEXDialog = True

                    If (pd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                        pdEinsatz.PrinterSettings = pd.PrinterSettings
                        ' The job name is "Einsatz" followed by the current time formatted as
                        ' yyyyMMdd-HHmm.
                        pdEinsatz.DocumentName = "Einsatz" & Now().ToString("yyyyMMdd-HHmm")
                        pdEinsatz.Print()
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Dokument konnte nicht gedruckt werden.", "Einsatzauftrag Drucken", MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the whole order sheet on a single page, since HasMorePages is never set. All positions
    ''' are millimeters: x starts at MargO, y at MargLI, and the usable width pWBrea is 187. The
    ''' header uses the left 60 percent (112.2 mm) and the map the right 40 percent.
    ''' </summary>
    Private Sub pdEinsatz_PrintPage(sender As Object, ev As PrintPageEventArgs) Handles pdEinsatz.PrintPage
        Try
            Dim EKey As String = pdEID
            Dim E As EDokuClass
            Dim MapImage As Image = Nothing
            If (EinsatzColl.Contains(EKey)) Then
                E = CType(EinsatzColl(EKey), EDokuClass)
                Dim g As Graphics = ev.Graphics
                g.PageUnit = GraphicsUnit.Millimeter
                Dim MargLI As Single = 10
                Dim MargO As Single = 10
                Dim pWBrea As Single = 187
                Dim RI As Single = 1
                Dim Temp1 As String = ""

                ' Font sizes are in points and do not follow the millimeter page unit.
                Dim f1A As New Font(FontFamily.GenericSansSerif, 140, FontStyle.Bold)
                Dim f1 As New Font(FontFamily.GenericSansSerif, 26, FontStyle.Bold)
                Dim f1_5 As New Font(FontFamily.GenericSansSerif, 20, FontStyle.Bold)
                Dim f2 As New Font(FontFamily.GenericSansSerif, 18, FontStyle.Bold)
                Dim f3 As New Font(FontFamily.GenericSansSerif, 20, FontStyle.Regular)
                Dim f4 As New Font(FontFamily.GenericSansSerif, 16, FontStyle.Regular)
                Dim f4_5 As New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold)
                Dim f5 As New Font(FontFamily.GenericSansSerif, 12, FontStyle.Regular)
                Dim f6 As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular)
                Dim f6_5 As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Underline)
                Dim f7 As New Font(FontFamily.GenericSansSerif, 7, FontStyle.Regular)
                Dim f8 As New Font(FontFamily.GenericSansSerif, 7, FontStyle.Underline)

                Dim p1 As New Pen(Color.Black, 0.25)

                ' Each StringFormat is a separate clone, so setting its alignment does not change
                ' the shared GenericTypographic instance.
                Dim sf1 As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
                Dim sf2 As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
                Dim sf3 As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
                Dim sf4 As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
                Dim sf5 As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)

                sf1.LineAlignment = StringAlignment.Near
                sf1.Alignment = StringAlignment.Center

                sf4.LineAlignment = StringAlignment.Center
                sf4.Alignment = StringAlignment.Center

                sf2.LineAlignment = StringAlignment.Near
                sf2.Alignment = StringAlignment.Near

                sf3.LineAlignment = StringAlignment.Near
                sf3.Alignment = StringAlignment.Far

                sf5.LineAlignment = StringAlignment.Near
                sf5.Alignment = StringAlignment.Near
                sf5.FormatFlags = StringFormatFlags.DirectionVertical

                ' A map is requested only when both target coordinates are nonzero; the width of
                ' 800 and height of 620 fix the image ratio that the frame below assumes.
                If ((MapImage Is Nothing) And (E.ZielN <> 0) And (E.ZielE <> 0)) Then
                    MapImage = GetMapImage(800, 620, E.ZielE, E.ZielN)
                    ' On a failed download the user is asked while the print job runs. Yes retries
                    ' until an image arrives or the user answers No, and No prints the page
                    ' without a map.
                    If (MapImage Is Nothing) Then
                        Dim TempDR As DialogResult = DialogResult.No
                        Do
                            TempDR = MessageBox.Show("Die Karte konnte nicht aus dem Internet geladen werden. Soll die Internet-Abfrage erneut versucht werden?",
                                "Einsatzauftrag Drucken", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation,
                                MessageBoxDefaultButton.Button1)
                            If (TempDR = DialogResult.Cancel) Then
                                ev.Cancel = True
                                Exit Sub
                            ElseIf (TempDR = DialogResult.Yes) Then
                                MapImage = GetMapImage(800, 620, E.ZielE, E.ZielN)
                            End If
                        Loop While ((MapImage Is Nothing = True) And TempDR = DialogResult.Yes)
                    End If
                End If
                If (MapImage Is Nothing = False) Then
                    Dim t As Image = MapImage
                    ' Worked numbers: x = 10 + 1 + 187 * 0.6 = 123.2 mm, and width = 187 * 0.4 - 1
                    ' = 73.8 mm, so the right edge meets 10 + 187 = 197 mm. Height follows the
                    ' image ratio; for 800 x 620 it is 73.8 * 620 / 800 - 2 = 55.2 mm.
                    g.DrawImage(MapImage, New RectangleF(MargO + RI + pWBrea * 0.6, MargLI, pWBrea * 0.4 - 1 * RI, (pWBrea * 0.4 - 1 * RI) * t.Height / t.Width - 2), New RectangleF(0, 0, t.Width, t.Height), GraphicsUnit.Pixel)
                    t = Nothing
                End If
                ' The frame always uses the fixed 800 x 620 ratio, so it marks the map area even
                ' when no image could be loaded.
                g.DrawRectangle(p1, MargO + RI + pWBrea * 0.6F, MargLI, pWBrea * 0.4F - 1 * RI, (pWBrea * 0.4F - 1 * RI) * 620 / 800 - 2)

                ' A license name containing DEMO, Demo or TEST gets a light gray diagonal
                ' watermark. The transform is reset right after, so later drawing is not rotated.
                ' Only "DEMO" is removed from the name printed beneath it.
                If (((Lic.Name.Contains("DEMO") = True) Or (Lic.Name.Contains("Demo") = True) Or (Lic.Name.Contains("TEST") = True))) Then
                    g.RotateTransform(-45)
                    g.DrawString("DEMO", f1A, Brushes.LightGray, New RectangleF(-75, 85, 190, 80), sf1)
                    g.DrawString(Trim(Lic.Name.Replace("DEMO", "")), f1, Brushes.LightGray, New RectangleF(-65, 134, 210, 100), sf1)
                    g.ResetTransform()
                End If

                ' The header lines go centered into the left 112.2 mm: keyword at the top, then
                ' place and street, then the incident text. FontFit receives the text, a 112.2 x
                ' 12 mm box and a start size of 20 or 18.
                g.DrawString(E.StichwortText, FontFit(g, E.StichwortText, New SizeF(pWBrea * 0.6, 12), 20, FontStyle.Bold), Brushes.Black, New RectangleF(MargO, MargLI, pWBrea * 0.6, 32), sf1)
                ' Trim removes the trailing blank left when Hausnummer is empty, giving just "Ort,
                ' Strasse".
                Temp1 = E.Ort & ", " & Trim(E.Strasse & " " & E.Hausnummer)
                g.DrawString(Temp1, FontFit(g, Temp1, New SizeF(pWBrea * 0.6, 12), 20, FontStyle.Bold), Brushes.Black, New RectangleF(MargO, MargLI + 12, pWBrea * 0.6, 32), sf1)
                ' With a reporter name or phone, the incident text moves up to +22 mm to leave
                ' room for the reporter line at +30 mm; otherwise it sits at +24 mm. Both stay
                ' above the rule at +35.5 mm.
                If ((E.MeldenderName.Trim() <> "") Or (E.MeldenderTelefon <> "")) Then
                    g.DrawString(E.Text, FontFit(g, E.Text, New SizeF(pWBrea * 0.6, 12), 18, FontStyle.Regular), Brushes.Black, New RectangleF(MargO, MargLI + 22, pWBrea * 0.6, 32), sf1)
                    Temp1 = ("Meldender: " & E.MeldenderName.Trim() & "  " & E.MeldenderTelefon.Trim())

                    g.DrawString(Temp1, f6, Brushes.Black, New RectangleF(MargO, MargLI + 30, pWBrea * 0.6, 32), sf1)
                Else
                    g.DrawString(E.Text, FontFit(g, E.Text, New SizeF(pWBrea * 0.6, 12), 18, FontStyle.Regular), Brushes.Black, New RectangleF(MargO, MargLI + 24, pWBrea * 0.6, 32), sf1)
                End If
                g.DrawLine(p1, MargO, MargLI + 35.5F, MargO + pWBrea * 0.58F, MargLI + 35.5F)

                ' Fields to fill in by hand. Cost and kilometers go in the left half of the header
                ' column, and begin time (from ZeitBeginn) and end in its right half, 9 mm apart.
                Temp1 = ("Kostenpfl.: JA / NEIN")
                g.DrawString(Temp1, f4_5, Brushes.Black, New RectangleF(MargO, MargLI + 38, pWBrea * 0.6, 32), sf2)
                Temp1 = ("Kilometer: ________")
                g.DrawString(Temp1, f4_5, Brushes.Black, New RectangleF(MargO, MargLI + 47, pWBrea * 0.6, 32), sf2)

                Temp1 = ("Beginn: " & E.ZeitBeginn.ToString("dd.MM.yy HH:mm"))
                g.DrawString(Temp1, f4_5, Brushes.Black, New RectangleF(MargO + pWBrea * 0.3, MargLI + 38, pWBrea * 0.3, 32), sf2)
                Temp1 = ("Ende: ____________")
                g.DrawString(Temp1, f4_5, Brushes.Black, New RectangleF(MargO + pWBrea * 0.3, MargLI + 47, pWBrea * 0.3, 32), sf2)

                Temp1 = ("Lage:")
                g.DrawString(Temp1, f4_5, Brushes.Black, New RectangleF((MargO + 1.5), MargLI + 60, pWBrea * 0.5, 32), sf2)
                ' The Lage and Maßnahmen boxes are 14 mm high and 74 percent of the width (138.4
                ' mm), leaving the right part of the page for the units box.
                g.DrawRectangle(p1, MargO, MargLI + 58, pWBrea * 0.74F, 14)
                Temp1 = ("Maßnahmen:")
                g.DrawString(Temp1, f4_5, Brushes.Black, New RectangleF((MargO + 1.5), MargLI + 75, pWBrea * 0.5, 32), sf2)
                g.DrawRectangle(p1, MargO, MargLI + 74, pWBrea * 0.74F, 14)

                Temp1 = "Einheiten"
                ' After a -90 degree rotation, a point (x, y) lands on the page at (y, -x), so
                ' negative x places text downward and the text reads bottom to top. Example:
                ' "Einheiten" starts at x = -97, y = 190, which is 190 mm across and 97 mm down
                ' the page, near the lower right of the units box (68 to 98 mm).
                g.RotateTransform(-90)
                g.DrawString(Temp1, f2, Brushes.LightGray, New RectangleF(-MargLI - 87, MargO + pWBrea - 7, pWBrea * 0.535, 59), sf2)
                Temp1 = "Personal"
                g.DrawString(Temp1, f2, Brushes.LightGray, New RectangleF(-MargLI - 167, MargO + pWBrea * 0.56 - 7, pWBrea * 0.535, 59), sf2)
                Temp1 = "Material"
                g.DrawString(Temp1, f2, Brushes.LightGray, New RectangleF(-MargLI - 167, MargO + pWBrea - 7, pWBrea * 0.535, 59), sf2)
                Temp1 = "Meldungen"
                g.DrawString(Temp1, f2, Brushes.LightGray, New RectangleF(-MargLI - 269, MargO + pWBrea - 8, pWBrea * 0.535, 59), sf2)
                g.ResetTransform()
                Temp1 = ""
                ' Only entries with more than five Delimiter2 fields count, and each contributes
                ' its first field, cut to 18 characters, as one line. Every line is prefixed with
                ' CRLF and the leading one is then removed, so three units give three lines with
                ' no blank first line.
                For i As Integer = LBound(E.Einheiten) To UBound(E.Einheiten)
                    If (E.Einheiten(i) Is Nothing = False) Then
                        Dim v2() As String = E.Einheiten(i).Split(Delimiter2)
                        If (UBound(v2) > 4) Then Temp1 &= vbCrLf & Strings.Left(v2(0), 18)
                    End If
                Next
                If (Temp1.StartsWith(vbCrLf)) Then Temp1 = Temp1.Substring(2).Trim
                ' The unit list is fitted into a 41.1 x 28 mm area inside the 30 mm high box to
                ' the right of Lage and Maßnahmen.
                g.DrawString(Temp1, FontFit(g, Temp1, New SizeF(pWBrea * 0.22, 28), 22, FontStyle.Regular), Brushes.Black, New RectangleF(MargO + pWBrea * 0.76 + RI, MargLI + 59, pWBrea * 0.235, 29), sf2)
                g.DrawRectangle(p1, MargO + pWBrea * 0.76F, MargLI + 58, pWBrea * 0.24F, 30)

                ' The party block is a 10 mm strip across the full width. Its three 3 mm tick
                ' boxes sit 0, 22.2 and 41.5 mm from the label start, matching the gaps left by
                ' the spaces in the label string.
                Temp1 = "Name und Anschrift von"
                g.DrawString(Temp1, f6, Brushes.Black, New RectangleF((MargO + 1.5), MargLI + 91.2, pWBrea * 0.5, 32), sf2)
                Temp1 = "     Geschädigter       Eigentümer       Kostenträger"
                g.DrawString(Temp1, f7, Brushes.Black, New RectangleF((MargO + 1.5), MargLI + 96, pWBrea * 0.5, 32), sf2)
                g.DrawRectangle(p1, MargO + 1.5F, MargLI + 96, 3, 3)
                g.DrawRectangle(p1, MargO + 1.5F + 22.2F, MargLI + 96, 3, 3)
                g.DrawRectangle(p1, MargO + 1.5F + 41.5F, MargLI + 96, 3, 3)

                g.DrawRectangle(p1, MargO, MargLI + 90, pWBrea, 10)

                Temp1 = "Name, Vorname"
                g.DrawString(Temp1, f6_5, Brushes.Black, New RectangleF((MargO + 1.5), MargLI + 103.5, pWBrea * 0.8, 32), sf2)
                Temp1 = "Einheit"
                g.DrawString(Temp1, f6_5, Brushes.Black, New RectangleF((MargO + 1.5) + pWBrea * 0.32, MargLI + 103.5, pWBrea * 0.8, 32), sf2)
                Temp1 = "Funktion"
                g.DrawString(Temp1, f6_5, Brushes.Black, New RectangleF((MargO + 1.5) + pWBrea * 0.44, MargLI + 103.5, pWBrea * 0.8, 32), sf2)

                ' Blank rows are drawn as light gray underscores. The CRLF-led pattern is repeated
                ' nine times, so the first row starts one line below the column headings.
                Temp1 = vbCrLf + "________________      _____     ____"
                Temp1 = Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1
                g.DrawString(Temp1, f4, Brushes.LightGray, New RectangleF((MargO + 1.5), MargLI + 103.5, pWBrea * 0.6, 70), sf2)
                ' Personal covers 56 percent of the width (104.7 mm) and Material starts at 58
                ' percent, leaving a 3.7 mm gap; both boxes are 66 mm high.
                g.DrawRectangle(p1, MargO, MargLI + 102, pWBrea * 0.56F, 66)

                Temp1 = "Material/Gerät"
                g.DrawString(Temp1, f6_5, Brushes.Black, New RectangleF((MargO) + pWBrea * 0.6, MargLI + 103.5, pWBrea * 0.4, 32), sf2)
                Temp1 = "Menge"
                g.DrawString(Temp1, f6_5, Brushes.Black, New RectangleF((MargO) + pWBrea * 0.88, MargLI + 103.5, pWBrea * 0.42, 32), sf2)
                Temp1 = vbCrLf + "______________     _____"
                Temp1 = Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1
                g.DrawString(Temp1, f4, Brushes.LightGray, New RectangleF((MargO) + pWBrea * 0.6, MargLI + 103.5, pWBrea * 0.4, 70), sf2)
                g.DrawRectangle(p1, MargO + pWBrea * 0.58F, MargLI + 102, pWBrea * 0.42F, 66)

                Temp1 = "Zeit"
                g.DrawString(Temp1, f6_5, Brushes.Black, New RectangleF((MargO + 1.5) + 6, MargLI + 171.5, pWBrea * 0.8, 32), sf2)
                Temp1 = "Meldung"
                g.DrawString(Temp1, f6_5, Brushes.Black, New RectangleF((MargO) + pWBrea * 0.4, MargLI + 171.5, pWBrea * 0.8, 32), sf2)

                Temp1 = vbCrLf + "_____    _____________________________________"
                ' Eleven 20 pt message rows fill the box that starts 100 * 1.7 = 170 mm below
                ' MargLI and is 100 mm high, the last block on the page.
                Temp1 = Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1 & Temp1
                g.DrawString(Temp1, f3, Brushes.LightGray, New RectangleF((MargO + 1.5), MargLI + 171.5, pWBrea * 0.96, 100), sf2)
                g.DrawRectangle(p1, MargO, MargLI + 100 * 1.7F, pWBrea * 1, 100)

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Downloads a static map image of WbWidth x WbHeight pixels, centered on and marking the given
    ''' point, or returns Nothing when it cannot.
    ''' </summary>
    Private Function GetMapImage(ByVal WbWidth As Integer, ByVal WbHeight As Integer, ByVal ZielE As Double, ByVal ZielN As Double) As Image
        Dim Url As String = "http://mapdev.example/?module=map&center=" & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," & ZielN.ToString("0.00000", New CultureInfo("en-US")) _
            & "&zoom=17&width=" & WbWidth.ToString & "&height=" & WbHeight.ToString & "&points=" & ZielE.ToString("0.00000", New CultureInfo("en-US")) & "," & ZielN.ToString("0.00000", New CultureInfo("en-US")) & ",pointImagePattern:sight"
        ' The request puts ZielN before ZielE. Both are formatted with en-US culture and five
        ' decimals, so the separator is always a dot; for example, 8.123456 becomes 8.12346.
        Url = "http://staticmap.openstreetmap.de/staticmap.php?center=" & ZielN.ToString("0.00000", New CultureInfo("en-US")) & "," & ZielE.ToString("0.00000", New CultureInfo("en-US")) _
            & "&zoom=17&size=" & WbWidth.ToString & "x" & WbHeight.ToString & "&maptype=mapnik&markers=" & ZielN.ToString("0.00000", New CultureInfo("en-US")) & "," & ZielE.ToString("0.00000", New CultureInfo("en-US")) & ",ol-marker"
        Try
            ' DoEvents lets the form process pending messages before the blocking download.
            My.Application.DoEvents()
            Dim cgwC As CGWebClient = New CGWebClient()
            ' The first attempt uses a Timeout of 5000, a referer header and the shared HTTPProxy.
            ' The bytes are decoded as a Bitmap, so a reply that is not an image also throws and
            ' falls through to the second attempt.
            cgwC.Timeout = 5000
            cgwC.Headers.Add("referer: https://www.openstreetmap.org/")
            cgwC.Proxy = HTTPProxy
            Dim Response As Byte() = cgwC.DownloadData(Url)
            Return New Bitmap(New IO.MemoryStream(Response))
        Catch ex As Exception
            ' The second attempt repeats the request with a longer Timeout of 8000. If it fails
            ' too, the error is dropped and Nothing is returned, which the print page treats as no
            ' map.
            Try
                My.Application.DoEvents()
                Dim cgwC As CGWebClient = New CGWebClient()
                cgwC.Timeout = 8000
                cgwC.Proxy = HTTPProxy

                cgwC.Headers.Add("referer: https://www.openstreetmap.org/")
                Dim Response2 As Byte() = cgwC.DownloadData(Url)
                Return New Bitmap(New IO.MemoryStream(Response2))
            Catch exx As Exception
            End Try
        End Try
        Return Nothing
    End Function

End Class
