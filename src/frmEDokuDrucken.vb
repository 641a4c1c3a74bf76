' Lays out and prints a multi-page incident report from the shared EDAkt record, both into the
' form's print preview and to a printer the user picks. DialogDarstellen sets the option controls
' from settings and the current report, then attaches a fresh PrintDocument to the preview;
' btnDruck_Click builds a second document for the real printer. Each call of the PrintPage handler
' draws one page: the full header appears on page 1 only, then the sections follow in fixed order
' (units, material, personnel, messages, map). Class fields carry the section switches, the array
' cursors and the cached map image from one page to the next. For that reason CurrentPage must be
' set back to 0 before any new rendering pass, which the option handlers do before they invalidate
' the preview.
Imports System.Drawing.Printing

Public Class FrmEDokuDrucken

    ''' <summary>
    ''' WithEvents keeps the PrintPage handler attached whenever DialogDarstellen or btnDruck_Click
    ''' assigns a new PrintDocument, because Visual Basic moves the Handles wiring to the new object
    ''' on assignment.
    ''' </summary>
    Dim WithEvents myPrintDocument As New PrintDocument()
    ''' <summary>
    ''' CurrentPage counts PrintPage calls in the running pass, and the value 1 triggers the page-1
    ''' setup. PreviewPage is the 1-based page shown in the preview. TotalPages is the page count
    ''' built up while pages render. MessagePos is only ever reset on page 1.
    ''' </summary>
    Dim CurrentPage As Integer = 0, PreviewPage As Integer = 1, TotalPages As Integer = 0, MessagePos As Integer = 0
    ''' <summary>
    ''' MapImage holds the last map that was loaded or downloaded. It is reused across pages and
    ''' preview refreshes while MapImageHeight still equals the requested pixel height.
    ''' StaerkeBerechnung fills the three strength and count strings.
    ''' </summary>
    Dim MapImage As Image, MapImageHeight As Integer = 0, StaerkePersonal As String = "", StaerkeEinheiten As String = "", AnzahlEinheiten As String = ""
    ''' <summary>
    ''' Resume cursors into EDAkt.Meldungen, Personal, Einheiten and Material. A section that runs
    ''' out of room stores the index where the next page continues.
    ''' </summary>
    Dim PosMeldungen As Integer = 0, PosPersonal As Integer = 0, PosFahrzeuge As Integer = 0, PosMaterial As Integer = 0
    ''' <summary>
    ''' Section switches copied from the checkboxes on page 1. A section sets its switch to False
    ''' once its last entry is drawn, and the later sections run only after all earlier switches are
    ''' False. DrMeldungenEigeneSeite is cleared after it has pushed the messages onto a fresh page.
    ''' </summary>
    Dim DrEinheiten As Boolean = False, DrPersonal As Boolean = False, DrMeldungen As Boolean = False, DrMeldungenEigeneSeite As Boolean = True, DrMaterial As Boolean = False, DrKarte As Boolean = False

    ''' <summary>
    ''' Prepares the options from the settings and the current report, then shows the form modally.
    ''' The preview renders through the PrintPage handler as soon as the document is attached to the
    ''' control.
    ''' </summary>
    Public Function DialogDarstellen() As DialogResult

        ' The group of section checkboxes becomes visible only when DruckErweitert is 1; otherwise
        ' those checkboxes keep the states they already have.
        If DruckErweitert = 1 Then grpDruckBereiche.Visible = True

        ' Counts the occupied unit slots, because that number picks the default unit layout below.
        Dim iAnzahlEinheiten As Integer = 0
        For j = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(j) IsNot Nothing Then
                iAnzahlEinheiten += 1
            End If
        Next

        StaerkeBerechnung()

        ' The single-column unit table, which carries time columns, is preselected only when unit
        ' times are enabled in the settings and there are fewer than 29 units. For example, 30
        ' units always start in the two-column layout here.
        If My.Settings.ZeitenBeiEinheiten And iAnzahlEinheiten < 29 Then
            rbnFzg1spaltig.Checked = True
        Else
            rbnFzg2spaltig.Checked = True
        End If

        If My.Settings.FrmEDokuDruckenKarte = True Then
            chkKarte.Checked = True
        Else
            chkKarte.Checked = False
        End If

        If My.Settings.FrmEDokuDruckenMeldSeite2 = True Then
            chkDrMeldungenSeite2.Checked = True
        Else
            chkDrMeldungenSeite2.Checked = False
        End If

        ' A zero easting or northing means there is no target position, so the map option is
        ' switched off and locked.
        If EDAkt.ZielE = 0 Or EDAkt.ZielN = 0 Then
            chkKarte.Checked = False
            chkKarte.Enabled = False
        End If

        ' Enabled is turned off while Checked is set, so chkKarteSaved_CheckedChanged only drops
        ' the cached map and does not re-render; that handler re-renders only while the box is
        ' enabled. Without a saved map file, the map option itself is unchecked as well.
        If My.Computer.FileSystem.FileExists(MapLastSaveFile) Then
            chkKarteSaved.Enabled = False
            chkKarteSaved.Checked = True
            chkKarteSaved.Enabled = True
        Else
            chkKarteSaved.Enabled = False
            chkKarte.Checked = False
        End If

        ' CurrentPage is reset and a new document is attached, so the preview starts a fresh pass
        ' at page 1 with the options just set.
        CurrentPage = 0
        myPrintDocument = New PrintDocument
        myPrintDocument.DefaultPageSettings.Landscape = False
        PrintPreviewControl1.Document = myPrintDocument

        ' Blocks until the form closes. btnDruck_Click and btnOK_Click close it by setting
        ' DialogResult.
        ShowDialog()

    End Function

    ''' <summary>
    ''' Prints on the printer chosen in the system print dialog. If the user cancels, the form stays
    ''' open.
    ''' </summary>
    Private Sub btnDruck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDruck.Click
        Dim mPrintdialog As New PrintDialog()
        mPrintdialog.UseEXDialog = True

        If mPrintdialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then

            ' Slashes, backslashes, question marks and asterisks are stripped from the report
            ' number before it becomes part of the document name. For example, "12/34" gives the
            ' name "Einsatzbericht1234".
            Dim FileName As String = EDAkt.EinsatzNr.Replace("/", "")
            FileName = FileName.Replace("\", "")
            FileName = FileName.Replace("?", "")
            FileName = FileName.Replace("*", "")

            ' A separate PrintDocument carries the chosen printer settings. Resetting CurrentPage
            ' makes the PrintPage handler repeat the page-1 setup and reset the cursors, so the
            ' printout starts from the beginning instead of continuing where the preview stopped.
            myPrintDocument = New PrintDocument

            ' Set the PrinterSettings of the PrintDocument object 
            ' to the PrinterSettings of the PrintDialog object.
            myPrintDocument.PrinterSettings = mPrintdialog.PrinterSettings
            myPrintDocument.DefaultPageSettings.Landscape = False
            myPrintDocument.DocumentName = "Einsatzbericht" & FileName
            CurrentPage = 0
            myPrintDocument.Print()
            ' Setting DialogResult closes the modal form once Print has returned.
            DialogResult = DialogResult.OK

        End If
    End Sub

    ''' <summary>
    ''' Draws one page per call. Page 1 gets the full report header and the signature strip; later
    ''' pages get a one-line title. Then each unfinished section resumes from its stored cursor. A
    ''' section that runs out of room sets e.HasMorePages, and its switch keeps all later sections
    ''' from drawing until it is done, so the print system calls this handler again for the next
    ''' page.
    ''' </summary>
    Private Sub myPrintDocument_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles myPrintDocument.PrintPage

        Dim sTitle As String, sFirma As String, sFirmaAddr As String
        Dim sTextKopf As String, sTextFuss As String, sLeiter As String = "", Y As Single


        CurrentPage += 1

        sTitle = EDDruckTitel
        sFirma = EDDruckName
        sFirmaAddr = EDDruckAdresse

        ' Title line for continuation pages. Page 1 reuses sTextKopf for its own label and value
        ' blocks. Without a report number, the line starts with a generic heading instead of the
        ' number.
        sTextKopf = "Bericht Nr. " & EDAkt.EinsatzNr & ", " & EDAkt.ZeitBeginn.ToString("dd.MM.yyyy HH:mm") & ", " & EDAkt.StichwortText & ", " & EDAkt.Ort & ", " & EDAkt.Strasse & " " & EDAkt.Hausnummer
        If EDAkt.EinsatzNr.Trim = "" Then sTextKopf = "Einsatzbericht " & EDAkt.ZeitBeginn.ToString("dd.MM.yyyy HH:mm") & ", " & EDAkt.StichwortText & ", " & EDAkt.Ort & ", " & EDAkt.Strasse & " " & EDAkt.Hausnummer

        sTextFuss = ""

        ' Footer printed small at the bottom right of every page: print time, the program version
        ' taken from the assembly, and the license holder. Demo mode replaces both this text and
        ' the page title.
        Dim sText As String = "Gedruckt am " & Now.ToString("dd.MM.yyyy") & " um " & Now.ToString("HH:mm") & " Uhr mit " & AppName & " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & vbNewLine & "Registriert auf " & Lic.Name
        If DemoMode > 0 Then
            sTitle = "Beispiel-Bericht"
            sText = "Gedruckt mit " & AppName & " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & vbNewLine & "DEMO-VERSION"
        End If
        Dim sTempText As String = ""
        Dim textsizeLage As SizeF, textsizeMaßnahmen As SizeF

        Dim g As Graphics
        g = e.Graphics
        ' From here on, all coordinates are millimetres, so positions, measured text heights and
        ' the page constants below can be mixed directly.
        g.PageUnit = GraphicsUnit.Millimeter

        ' The draw-more flags are local and start True on every page. Each section sets its own
        ' flag to False when it reaches its end.
        Dim curX As Integer = 0, curY As Integer = 0, DrawMoreProtokoll = True
        Dim DrawMoreMaterial = True, DrawMorePersonal = True, DrawMoreMeldungen = True

        ' Fonts are created again for each page and sized in points. The printFont8 variants are
        ' later pointed at either the 7 pt or the 9 pt set, depending on the personnel list.
        Dim printFontX As New Font(FontFamily.GenericSansSerif, 140, FontStyle.Bold)
        Dim printFont1 As New Font(FontFamily.GenericSansSerif, 26, FontStyle.Bold)
        Dim printFont2 As New Font(FontFamily.GenericSansSerif, 20, FontStyle.Bold)
        Dim printFont3 As New Font(FontFamily.GenericSansSerif, 13, FontStyle.Bold)
        Dim printFont4 As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular)
        Dim printFont4U As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Underline)
        Dim printFont4B As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Bold)
        Dim printFont5 As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Regular)
        Dim printFont5U As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Underline)
        Dim printFont5B As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Bold)
        Dim printFont6 As New Font(FontFamily.GenericSansSerif, 7, FontStyle.Regular)
        Dim printFont6U As New Font(FontFamily.GenericSansSerif, 7, FontStyle.Underline)
        Dim printFont6B As New Font(FontFamily.GenericSansSerif, 7, FontStyle.Bold)
        Dim printFont7 As New Font(FontFamily.GenericSansSerif, 5, FontStyle.Regular)
        Dim printFont8 As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Regular)
        Dim printFont8U As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Underline)
        Dim printFont8B As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Bold)
        Dim size As SizeF
        size = New SizeF(130, 0.0F)
        Dim myFontHeight As Single
        Dim myFontHeight2 As Single
        Dim myFontHeight21 As Single
        Dim myFontHeight3 As Single
        Dim myFontHeight4 As Single
        Dim myFontHeight4U As Single
        Dim myFontHeight5 As Single
        Dim myFontHeight5U As Single
        Dim myFontHeight5B As Single
        Dim myFontHeight6 As Single
        Dim myFontHeight6U As Single
        Dim myFontHeight8 As Single
        Dim tabWidth(0 To 10) As Single
        Dim tabPos1 As Single
        Dim tabPos2 As Single

        tabPos1 = 1.5F

        tabPos2 = 1.0F
        ' Each font's line height is measured from a sample with ascenders and descenders inside a
        ' 130 mm wide box. These heights serve as row steps and as margins in the page-break
        ' limits.
        size = g.MeasureString("ABCygWj", printFont1, size)
        myFontHeight = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont2, size)
        myFontHeight2 = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont3, size)
        myFontHeight3 = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABgyWaaaa", printFont4, size)
        myFontHeight4 = size.Height
        ' myFontHeight21 is 89% of a 10 pt line. It is used as the footer row height in the HLine
        ' limits and in the page-number box.
        myFontHeight21 = size.Height * 0.89F
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont4U, size)
        myFontHeight4U = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont6, size)
        myFontHeight6 = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont6U, size)
        myFontHeight6U = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont5, size)
        myFontHeight5 = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont5U, size)
        myFontHeight5U = size.Height
        size = New SizeF(130, 0.0F)
        size = g.MeasureString("ABCygWj", printFont5B, size)
        myFontHeight5B = size.Height

        size = g.MeasureString("ABCygWj", printFont8, size)
        myFontHeight8 = size.Height


        ' Frame geometry for a portrait sheet: 10 mm margins, a 187 x 267 mm frame, and a 297 mm
        ' page height.
        Dim MarginX As Single = 10
        Dim MarginY As Single = 10
        Dim GWidth As Single = 187
        Dim GHeight As Single = 267
        Dim PHeight As Single = 297
        Dim LineSize As Single = 1.0F
        Y = MarginX + 2
        ' HLine2 is the break limit for units, material and personnel. HLine3 is the looser limit
        ' for the single-column unit table and the map. HLine4 is the limit for messages. With a
        ' footer line height f, on continuation pages they sit at 276 - 3f, 276 - f and 276 mm.
        Dim HLine2 As Single = 276 - 2 * myFontHeight21 - myFontHeight21
        Dim HLine3 As Single = 276 - myFontHeight21
        Dim HLine4 As Single = GHeight + MarginY - 1
        Dim HTitle As Single = 33 + MarginY
        Dim HLage As Single = 55 + MarginY
        Dim HEinh As Single = 75 + MarginY
        ' HDisp is the top of the page-1 signature strip, at 255 + 10 = 265 mm.
        Dim HDisp As Single = GHeight - 12 + MarginY
        Dim curline As Integer = 0

        ' The generic typographic format is cloned, so the alignments can be set without changing
        ' the shared instance. drawFormatYB right-aligns, centerFormatY centres both ways, and
        ' centerFormatUY centres horizontally only.
        Dim drawFormatY As StringFormat = DirectCast(StringFormat.GenericTypographic.Clone, StringFormat)
        Dim drawFormatYU As StringFormat = DirectCast(StringFormat.GenericTypographic.Clone, StringFormat)
        Dim drawFormatYB As StringFormat = DirectCast(StringFormat.GenericTypographic.Clone, StringFormat)
        Dim centerFormatY As StringFormat = DirectCast(StringFormat.GenericTypographic.Clone, StringFormat)
        Dim centerFormatUY As StringFormat = DirectCast(StringFormat.GenericTypographic.Clone, StringFormat)

        drawFormatY.LineAlignment = StringAlignment.Near
        drawFormatY.Alignment = StringAlignment.Near
        drawFormatYU.LineAlignment = StringAlignment.Near
        drawFormatYU.Alignment = StringAlignment.Near
        drawFormatYB.LineAlignment = StringAlignment.Near
        drawFormatYB.Alignment = StringAlignment.Far
        centerFormatY.LineAlignment = StringAlignment.Center
        centerFormatY.Alignment = StringAlignment.Center
        centerFormatUY.LineAlignment = StringAlignment.Near
        centerFormatUY.Alignment = StringAlignment.Center

        ' A 0.25 mm pen is used for the frame and the dividing rules, since the page unit is
        ' millimetres.
        Dim myPen As New Pen(Color.Black, 0.25F)

        ' TextS holds column texts built as newline-separated lists, and TextZ holds the matching
        ' headings. Each section reuses the indices with its own column meaning; two-column tables
        ' put the right half at the higher indices.
        Dim TextS(0 To 11) As String, TextZ(0 To 11) As String

        ' Rahmen

        g.DrawRectangle(myPen, MarginX, MarginY, GWidth, GHeight)

        ' For license names containing DEMO, Demo or TEST, a large grey word and the license name
        ' are drawn under a -45 degree rotation; their rectangles are given in the rotated
        ' coordinates. ResetTransform returns to the unrotated system before anything else is
        ' drawn.
        If Lic.Name.Contains("DEMO") Or Lic.Name.Contains("Demo") Or Lic.Name.Contains("TEST") Then
            g.RotateTransform(-45)
            g.DrawString("DEMO", printFontX, Brushes.LightGray, New RectangleF(-75, 85, 190, 80), centerFormatUY)
            g.DrawString(Trim(Lic.Name.Replace("DEMO", "")), printFont1, Brushes.LightGray, New RectangleF(-65, 134, 210, 100), centerFormatUY)
            g.ResetTransform()
        End If

        ' Page 1: reset the counters and cursors, capture the checkbox states for the whole pass,
        ' then draw the report header, the damage and cost block, and the signature strip.
        If CurrentPage = 1 Then

            TotalPages = 1
            MessagePos = 0
            PosMeldungen = 0
            PosPersonal = 0
            PosFahrzeuge = 0

            DrEinheiten = chkDrEinheiten.Checked
            DrMaterial = chkDrMaterial.Checked
            DrPersonal = chkDrPersonal.Checked
            DrMeldungen = chkDrMeldungen.Checked
            DrKarte = chkKarte.Checked
            DrMeldungenEigeneSeite = chkDrMeldungenSeite2.Checked

            ' On page 1 the break limits move up relative to HDisp, so every section stops above
            ' the signature strip. HLine4 becomes 264 mm, HLine3 264 - f and HLine2 265 - 3f.
            HLine2 = HDisp - 2 * myFontHeight21 - myFontHeight21
            HLine3 = HDisp - 1 - myFontHeight21
            HLine4 = HDisp - 1

            Dim iAnzahlPersonen As Integer = 0

            Dim iAnzahlAGT As Integer = 0, iKopfstaerke(2) As Integer
            iKopfstaerke(0) = 0 : iKopfstaerke(1) = 0 : iKopfstaerke(2) = 0
            Dim sKopfstaerke As String = ""

            ' Totals the crew strength over all units that have at least six fields. Field 1 holds
            ' the strength, split on slash, hyphen or colon. Three parts are added to the three
            ' totals; two parts are added to the second and third. For example, "1-8" becomes
            ' "1/8" and adds 1 and 8. A value with no slash or hyphen adds nothing here.
            For j = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(j) IsNot Nothing AndAlso EDAkt.Einheiten(j).Trim <> "" Then
                    Dim strTemp() As String = EDAkt.Einheiten(j).Split(Delimiter2)
                    If UBound(strTemp) > 4 Then
                        iAnzahlPersonen += 1

                        If strTemp(1).Contains("/") Or strTemp(1).Contains("-") Then
                            Dim strTemp2 = Split(strTemp(1).Replace("-", "/").Replace(":", "/"), "/")

                            If UBound(strTemp2) > 1 Then
                                iKopfstaerke(0) = iKopfstaerke(0) + CInt(Val(strTemp2(0)))
                                iKopfstaerke(1) = iKopfstaerke(1) + CInt(Val(strTemp2(1)))
                                iKopfstaerke(2) = iKopfstaerke(2) + CInt(Val(strTemp2(2)))
                            Else
                                iKopfstaerke(1) = iKopfstaerke(1) + CInt(Val(strTemp2(0)))
                                iKopfstaerke(2) = iKopfstaerke(2) + CInt(Val(strTemp2(1)))
                            End If

                        End If

                        ' Field 14, when present, is added up as the count of breathing-apparatus
                        ' wearers.
                        If UBound(strTemp) > 13 Then
                            iAnzahlAGT += CInt(Val(strTemp(14)))
                        End If
                    End If
                End If
            Next

            ' The two-part form is used unless the first total is non-zero. For example, totals 1,
            ' 2 and 9 give " mit Besatzung 1/2/9 = 12", and two wearers append " (davon 2
            ' Atemschutzgeräteträger)".
            If iKopfstaerke(1) > 0 Or iKopfstaerke(2) > 0 Then sKopfstaerke = iKopfstaerke(1).ToString & "/" & iKopfstaerke(2).ToString
            If iKopfstaerke(0) > 0 Then sKopfstaerke = iKopfstaerke(0).ToString & "/" & iKopfstaerke(1).ToString & "/" & iKopfstaerke(2).ToString

            If sKopfstaerke <> "" Then sKopfstaerke = " mit Besatzung " & sKopfstaerke & " = " & Format(iKopfstaerke(0) + iKopfstaerke(1) + iKopfstaerke(2), "")

            If iAnzahlAGT > 0 Then sKopfstaerke += " (davon " & iAnzahlAGT.ToString & " Atemschutzgeräteträger)"

            ' A 30 mm title box across the top of the frame, with a rule 1.5 mm below it.
            g.DrawRectangle(myPen, MarginX, MarginY, GWidth, 30)

            ' Grid lines
            g.DrawLine(myPen, MarginX, MarginY + 31.5F, MarginX + GWidth, MarginY + 31.5F)

            ' Title, name and address are centred in stacked bands within the left 72% of the
            ' width, which leaves the right side for the logo.
            g.DrawString(sTitle, printFont1, Brushes.Black, New RectangleF(MarginX + LineSize, MarginY, GWidth * 0.72F, 10.666667F), centerFormatY)

            g.DrawString(sFirma, printFont2, Brushes.Black, New RectangleF(MarginX + LineSize, MarginY + 9.333333F, GWidth * 0.72F, 10), centerFormatY)
            g.DrawString(sFirmaAddr, printFont3, Brushes.Black, New RectangleF(MarginX + LineSize, MarginY + 18.666666F, GWidth * 0.72F, 13), centerFormatY)

            ' The logo is scaled to 29 mm height with its aspect ratio kept, and right-aligned 5
            ' mm inside the frame. For example, a 300 x 150 px image becomes 58 mm wide at x = 10
            ' + 187 - 58 - 5 = 134 mm. The image is disposed right after drawing, so the file is
            ' read again on every page-1 render.
            If ImageLogoFile <> "" AndAlso My.Computer.FileSystem.FileExists(ImageLogoFile) Then
                Dim newImage As Image = Image.FromFile(ImageLogoFile)
                If newImage IsNot Nothing Then
                    With newImage
                        g.DrawImage(newImage, New RectangleF(MarginX + GWidth - .Width * 29.0F / .Height - 5, MarginY + 0.5F, .Width * 29.0F / .Height, 29), New RectangleF(0, 0, .Width, .Height), GraphicsUnit.Pixel)
                    End With
                    newImage.Dispose()
                End If
            End If

            textsizeLage = New SizeF(GWidth * 0.8F, 0)
            textsizeMaßnahmen = New SizeF(GWidth * 0.8F, 0)

            ' Lage and Maßnahmen are measured at 80% width to find how many lines each wraps to,
            ' so the label column can be padded to stay level with the value column.
            textsizeLage = g.MeasureString(EDAkt.Lage, printFont4, textsizeLage)
            textsizeMaßnahmen = g.MeasureString(EDAkt.Massnahmen, printFont4, textsizeMaßnahmen)

            sTextKopf = "Einsatz-Nr.: " & vbNewLine & "Stichwort:" & vbNewLine & "Einsatzort:"
            If EDAkt.Text.Trim <> "" Then sTextKopf = sTextKopf & vbNewLine & "Zusatzinfo:"
            sTextKopf = sTextKopf & vbNewLine & "Lage:" & vbNewLine
            ' A value taller than one line gets one blank label line, and taller than two lines a
            ' second one. For example, a Lage that wraps to three lines inserts two blank lines
            ' before "Maßnahmen:". Values longer than three lines get no further padding.
            If textsizeLage.Height > myFontHeight4U Then sTextKopf = sTextKopf & vbNewLine
            If textsizeLage.Height > 2 * myFontHeight4U Then sTextKopf = sTextKopf & vbNewLine

            sTextKopf = sTextKopf & "Maßnahmen:"

            If textsizeMaßnahmen.Height > myFontHeight4U Then sTextKopf = sTextKopf & vbNewLine
            If textsizeMaßnahmen.Height > 2 * myFontHeight4U Then sTextKopf = sTextKopf & vbNewLine

            If iAnzahlPersonen > 0 Then sTextKopf = sTextKopf & vbNewLine & "Kräfte:"

            ' A non-empty alarm list adds its label as the last row of the block.
            If EDAkt.Alarmschleifen.Trim <> "" Then
                HEinh += myFontHeight21 * 0.5F
                sTextKopf = sTextKopf & vbNewLine & "Alarmiert:"
            End If

            ' The finished label block is measured inside an 80 mm high box. Together with the
            ' value block, this height decides where the next part starts.
            textsizeLage = New SizeF(GWidth * 0.8F, 80)
            textsizeLage = g.MeasureString(sTextKopf, printFont4, textsizeLage)
            g.DrawString(sTextKopf, printFont4, Brushes.Black, New RectangleF(MarginX + LineSize, HTitle, GWidth, 80), drawFormatY)

            sTextKopf = "Einsatzbeginn: "
            sTextKopf = sTextKopf & vbNewLine & "Einsatzende: "
            If EDAkt.Entfernung.Trim <> "" Then
                sTextKopf = sTextKopf & vbNewLine & "Entfernung: "
            Else
                sTextKopf = sTextKopf & vbNewLine
            End If

            ' Right-hand time block: labels at 69.5% of the width, values at 83%. Empty lines keep
            ' both lists three rows tall when the end time or the distance is missing.
            g.DrawString(sTextKopf, printFont4, Brushes.Black, New RectangleF(MarginX + GWidth * 0.695F, HTitle, GWidth * 0.3F, 60), drawFormatY)

            sTextKopf = EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm") & " Uhr"
            ' The end time is shown only when it lies after the start.
            If EDAkt.ZeitEnde > EDAkt.ZeitBeginn Then
                sTextKopf = sTextKopf & vbNewLine & EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm") & " Uhr"
            Else
                sTextKopf = sTextKopf & vbNewLine
            End If
            If EDAkt.Entfernung.Trim <> "" Then
                sTextKopf = sTextKopf & vbNewLine & EDAkt.Entfernung & " km" & vbNewLine
            Else
                sTextKopf = sTextKopf & vbNewLine
            End If

            g.DrawString(sTextKopf, printFont4, Brushes.Black, New RectangleF(MarginX + GWidth * 0.83F, HTitle, GWidth * 0.3F, 60), drawFormatY)

            sTextKopf = EDAkt.EinsatzNr & vbNewLine
            ' Values in label order: number, keyword cut to 55 characters, location (bracketed in
            ' demo mode), optional extra text, Lage, Maßnahmen, unit count with strength, and the
            ' alarm list cut to 350 characters with "..." appended when it is longer.
            sTextKopf = sTextKopf & Microsoft.VisualBasic.Left(EDAkt.StichwortText, 55).Trim & vbNewLine
            If DemoMode > 0 Then
                sTextKopf = sTextKopf & "[DEMO] " & EDAkt.Ort & ", " & EDAkt.Strasse & " " & EDAkt.Hausnummer & " [DEMO]" & vbNewLine
            Else
                sTextKopf = sTextKopf & EDAkt.Ort & ", " & EDAkt.Strasse & " " & EDAkt.Hausnummer & vbNewLine
            End If
            If EDAkt.Text.Trim <> "" Then sTextKopf = sTextKopf & EDAkt.Text & vbNewLine
            sTextKopf = sTextKopf & EDAkt.Lage & vbNewLine & EDAkt.Massnahmen
            If iAnzahlPersonen > 0 Then sTextKopf = sTextKopf & vbNewLine & iAnzahlPersonen.ToString & " Einheiten" & sKopfstaerke
            If EDAkt.Alarmschleifen.Trim <> "" Then

                sTextKopf = sTextKopf & vbNewLine & Microsoft.VisualBasic.Left(EDAkt.Alarmschleifen, 350)
                If EDAkt.Alarmschleifen.Length > 350 Then sTextKopf = sTextKopf & "..."
            End If

            g.DrawString(sTextKopf, printFont4, Brushes.Black, New RectangleF(MarginX + GWidth * 0.14F, HTitle, GWidth * 0.8F, 80), drawFormatY)

            textsizeMaßnahmen = New SizeF(GWidth * 0.8F, 80)
            textsizeMaßnahmen = g.MeasureString(sTextKopf, printFont4, textsizeMaßnahmen)
            ' HLage is set 4 mm below the taller of the label and value blocks. The rule is drawn
            ' 2 mm above HLage, in the middle of that gap.
            If textsizeLage.Height > textsizeMaßnahmen.Height Then
                HLage = HTitle + textsizeLage.Height + 4
            Else
                HLage = HTitle + textsizeMaßnahmen.Height + 4
            End If

            g.DrawLine(myPen, MarginX, HLage - 2, MarginX + GWidth, HLage - 2)

            ' Damage and cost block. After each label, the values gathered so far are measured.
            ' When they are more than 1 mm taller than the labels, the label gets one blank line,
            ' so the next label lines up with a value that wrapped. At most one blank line is
            ' added per value.
            sTextKopf = "Geschädigter:"
            sTempText = EDAkt.AdrGeschaedigter
            textsizeLage = New SizeF(GWidth * 0.82F, 0.0F)
            textsizeMaßnahmen = New SizeF(GWidth * 0.82F, 0.0F)
            textsizeLage = g.MeasureString(sTextKopf, printFont4, textsizeLage)
            textsizeMaßnahmen = g.MeasureString(sTempText, printFont4, textsizeMaßnahmen)
            If textsizeMaßnahmen.Height > textsizeLage.Height + 1 Then
                sTextKopf = sTextKopf & vbNewLine
            End If
            sTextKopf = sTextKopf & vbNewLine & "Eigentümer:"
            sTempText = sTempText & vbNewLine & EDAkt.AdrEigentuemer
            textsizeLage = New SizeF(GWidth * 0.82F, 0.0F)
            textsizeMaßnahmen = New SizeF(GWidth * 0.82F, 0.0F)
            textsizeLage = g.MeasureString(sTextKopf, printFont4, textsizeLage)
            textsizeMaßnahmen = g.MeasureString(sTempText, printFont4, textsizeMaßnahmen)
            If textsizeMaßnahmen.Height > textsizeLage.Height + 1 Then
                sTextKopf = sTextKopf & vbNewLine
            End If
            sTextKopf = sTextKopf & vbNewLine & "Kostenpflichtig:"
            ' Kostenpflichtig 0 prints NEIN. Any other value prints JA followed by the cost
            ' bearer's address.
            If EDAkt.Kostenpflichtig = 0 Then
                sTempText = sTempText & vbNewLine & "NEIN "
            Else
                sTempText = sTempText & vbNewLine & "JA" & " => " & EDAkt.AdrKostentraeger
            End If
            textsizeLage = New SizeF(GWidth * 0.82F, 0.0F)
            textsizeMaßnahmen = New SizeF(GWidth * 0.82F, 0.0F)
            textsizeLage = g.MeasureString(sTextKopf, printFont4, textsizeLage)
            textsizeMaßnahmen = g.MeasureString(sTempText, printFont4, textsizeMaßnahmen)
            If textsizeMaßnahmen.Height > textsizeLage.Height + 1 Then
                sTextKopf = sTextKopf & vbNewLine
            End If

            ' The vehicle plate row appears only when that field is filled.
            If EDAkt.KfzKostentraeger.Trim <> "" Then sTextKopf = sTextKopf & vbNewLine & "Kfz-Kennz.:"

            If EDAkt.KfzKostentraeger.Trim <> "" Then sTempText = sTempText & vbNewLine & EDAkt.KfzKostentraeger

            g.DrawString(sTextKopf, printFont4, Brushes.Black, New RectangleF(MarginX + LineSize, HLage, GWidth, 80), drawFormatYU)

            g.DrawString(sTempText, printFont4, Brushes.Black, New RectangleF(MarginX + GWidth * 0.14F, HLage, GWidth * 0.82F, 80), drawFormatYU)

            textsizeLage = New SizeF(GWidth * 0.82F, 80)
            textsizeLage = g.MeasureString(sTextKopf, printFont4, textsizeLage)
            textsizeMaßnahmen = New SizeF(GWidth * 0.82F, 80)
            textsizeMaßnahmen = g.MeasureString(sTempText, printFont4, textsizeMaßnahmen)

            ' HEinh, where the section content starts, again sits 4 mm below the taller block,
            ' with a rule at its midpoint.
            If textsizeLage.Height > textsizeMaßnahmen.Height Then
                HEinh = HLage + textsizeLage.Height + 4
            Else
                HEinh = HLage + textsizeMaßnahmen.Height + 4
            End If
            g.DrawLine(myPen, MarginX, HEinh - 2, MarginX + GWidth, HEinh - 2)

            Y = HEinh

            ' The operation leader shown in the signature strip is the name field of the last
            ' personnel entry whose function field is exactly EL.
            For j = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                If EDAkt.Personal(j) IsNot Nothing AndAlso EDAkt.Personal(j).Contains(Delimiter2) Then
                    If GetElem(EDAkt.Personal(j), 2, Delimiter2) = "EL" Then
                        sLeiter = GetElem(EDAkt.Personal(j), 0, Delimiter2).Trim
                    End If
                End If
            Next
            ' Signature strip at HDisp: the leader's name on the left and the signature label from
            ' the middle of the frame.
            g.DrawLine(myPen, MarginX, HDisp, MarginX + GWidth, HDisp)

            sTextFuss = "Einsatzleiter:   " & sLeiter
            g.DrawString(sTextFuss, printFont4, Brushes.Black, New RectangleF(MarginX + LineSize, HDisp + 2, GWidth, PHeight - HDisp), drawFormatY)

            sTextFuss = "Unterschrift:"
            g.DrawString(sTextFuss, printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth, HDisp + 2, GWidth / 2, PHeight - HDisp), drawFormatY)

        Else

            ' Continuation pages: the centred bold title line, then content starts 3 mm below the
            ' measured title, with a rule 1 mm under the title.
            Y = MarginY + 1.5F

            g.DrawString(sTextKopf, printFont4B, Brushes.Black, New RectangleF(MarginX + LineSize + 1.5F, Y, GWidth - 2.5F, 80), centerFormatUY)
            textsizeLage = New SizeF(GWidth + 4, 80)
            textsizeLage = g.MeasureString(sTextKopf.Trim, printFont4B, textsizeLage)

            Y = Y + textsizeLage.Height + 3

            g.DrawLine(myPen, MarginX, Y - 2, MarginX + GWidth, Y - 2)

        End If

        curline = 0

        ' Occupied unit slots are counted again on every page; this count feeds the early-break
        ' rule of the single-column table.
        Dim iAnzahlEinheiten2 As Integer = 0

        For j = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(j) IsNot Nothing Then
                iAnzahlEinheiten2 += 1
            End If
        Next


        ' Units section. It runs on every page while DrEinheiten stays True.
        If DrEinheiten = True And iAnzahlEinheiten2 > 0 Then


            '####### EINHEITEN #########

            Dim bZeiten As Boolean = False, dNachSpalte7 As Single = 0

            ' The unit array is sorted in place with CompareSpecial on every page, before the
            ' cursor PosFahrzeuge indexes into it.
            Array.Sort(EDAkt.Einheiten, AddressOf CompareSpecial)


            ' Two-column layout. Units alternate between the left columns (TextS 0-3) and the
            ' right columns (TextS 4-7): the first unit goes left, the second right, and so on.
            ' Each row holds the name cut to 11 characters, the strength cut to 7, km field 5
            ' unchanged, and note field 4 cut to 26.
            If rbnFzg2spaltig.Checked Then
                '****** 2spaltige Darstellung *********
                e.HasMorePages = False

                TextZ(0) = "Einheit"
                TextZ(1) = "Stärke"
                TextZ(2) = "Km"
                TextZ(3) = "Bemerkung"
                TextZ(4) = "Einheit"
                TextZ(5) = "Stärke"
                TextZ(6) = "Km"
                TextZ(7) = "Bemerkung"

                For j = PosFahrzeuge To UBound(EDAkt.Einheiten)
                    If EDAkt.Einheiten(j) IsNot Nothing Then
                        curX = curX + 1
                        If curX Mod 2 = 0 Then
                            curY = 4
                        Else
                            curY = 0
                        End If

                        Dim strTemp() As String = EDAkt.Einheiten(j).Split(Delimiter2)

                        If UBound(strTemp) > 4 Then

                            TextS(0 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(0), 11)
                            TextS(1 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(1), 7)
                            TextS(2 + curY) += vbNewLine & strTemp(5)

                            TextS(3 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(4), 26)

                            textsizeLage = New SizeF(GWidth * 0.82F, GHeight)

                            textsizeLage = g.MeasureString(TextS(4), printFont4, textsizeLage)
                            ' The page limit is checked against the height of the right-hand name
                            ' column after the entry has been appended. On overflow, that entry
                            ' still prints on this page and PosFahrzeuge points at the next slot.
                            If Y + textsizeLage.Height > HLine2 Then

                                e.HasMorePages = True
                                TotalPages += 1
                                PosFahrzeuge = j + 1
                                DrawMoreProtokoll = True
                                Exit For

                            End If

                        End If

                    End If

                    ' The section ends once j reaches the second-to-last index, after that entry
                    ' has been handled. TotalPages is raised here and lowered again below when the
                    ' section finished, so a page adds to the count only when the section
                    ' continues.
                    If j > UBound(EDAkt.Einheiten) - 2 Then
                        DrawMoreProtokoll = False
                        TotalPages += 1
                        Exit For
                    End If
                Next

                If DrawMoreProtokoll = False Then
                    DrEinheiten = False
                    e.HasMorePages = False
                    TotalPages -= 1
                End If

                ' Column positions are fixed fractions of GWidth / 6 (about 31.2 mm): 0, 0.7, 1.1
                ' and 1.4 for the left half, and 3.0, 3.7, 4.1 and 4.4 for the right half.
                g.DrawString(TextZ(0), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(1), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.7F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(2), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 1.1F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(3), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 1.4F * GWidth / 6, Y, 1.6F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(4), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 3.0F * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(5), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 3.7F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(6), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 4.1F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(7), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 4.4F * GWidth / 6, Y, 1.6F * GWidth / 6, GHeight), drawFormatY)

                ' Every column text begins with a newline, so the data block starts only slightly
                ' below the headings. Its first blank line overlaps the heading row, and the first
                ' unit appears one line lower.
                Y = Y + myFontHeight4U - myFontHeight21

                g.DrawString(TextS(0), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(1), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 0.7F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(2), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 1.1F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(3), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 1.4F * GWidth / 6, Y, 1.6F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(4), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 3.0F * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(5), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 3.7F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(6), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 4.1F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(7), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 4.4F * GWidth / 6, Y, 1.6F * GWidth / 6, GHeight), drawFormatY)

                textsizeLage = New SizeF(GWidth * 0.82F, GHeight)
                textsizeLage = g.MeasureString(TextS(0), printFont4, textsizeLage)

                ' Y advances by the height of the left name column plus a 4 mm gap. The closing
                ' rule is drawn only when the section ended on this page.
                Y = Y + textsizeLage.Height + 4


                If DrEinheiten = False Then g.DrawLine(myPen, MarginX, Y - 2, MarginX + GWidth, Y - 2)

            Else
                '****** 1spaltige Darstellung *********

                TextZ(0) = "Fahrzeug"
                TextZ(1) = "Stärke"
                TextZ(2) = "AGT"
                TextZ(3) = "Km"
                TextZ(4) = "W-aus"
                TextZ(5) = "E-an"
                TextZ(6) = "E-ab"
                TextZ(7) = "W-ein"
                TextZ(8) = "Bemerkung"
                TextZ(9) = "S7"
                TextZ(10) = "S8"

                ' Single-column layout with time columns. Each row holds the vehicle name cut to
                ' 16 characters, the strength cut to 7, the breathing-apparatus count from field
                ' 14 cut to 3, km field 5, four times from fields 6-9, optional times S7 and S8
                ' from fields 10 and 11, and the note cut to 47. Units with fewer than 12 fields
                ' get blank time cells, so all columns stay on the same rows.
                For j = PosFahrzeuge To UBound(EDAkt.Einheiten)
                    If EDAkt.Einheiten(j) IsNot Nothing Then

                        Dim strTemp() As String = EDAkt.Einheiten(j).Split(Delimiter2)

                        If UBound(strTemp) > 4 Then

                            TextS(0) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(0), 16)
                            TextS(1) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(1), 7)
                            TextS(3) += vbNewLine & strTemp(5)
                            TextS(8) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(4), 47)

                            If UBound(strTemp) > 10 Then

                                TextS(4) += vbNewLine & XDateStr(strTemp(6), "HH:mm")
                                TextS(5) += vbNewLine & XDateStr(strTemp(7), "HH:mm")
                                TextS(6) += vbNewLine & XDateStr(strTemp(8), "HH:mm")
                                TextS(7) += vbNewLine & XDateStr(strTemp(9), "HH:mm")
                                TextS(9) += vbNewLine & XDateStr(strTemp(10), "HH:mm")
                                TextS(10) += vbNewLine & XDateStr(strTemp(11), "HH:mm")

                                ' As soon as any unit has an S7 time, the S7 and S8 columns are
                                ' drawn and the note column moves right by 0.7 / 6 of the width,
                                ' about 21.8 mm.
                                If XDateStr(strTemp(10), "HH:mm") <> "" Then
                                    bZeiten = True
                                    dNachSpalte7 = 0.7F
                                End If

                            Else

                                TextS(4) += vbNewLine
                                TextS(5) += vbNewLine
                                TextS(6) += vbNewLine
                                TextS(7) += vbNewLine
                                TextS(9) += vbNewLine
                                TextS(10) += vbNewLine
                            End If

                            If UBound(strTemp) > 13 Then
                                TextS(2) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(14), 3)
                            Else
                                TextS(2) += vbNewLine
                            End If

                        End If


                        textsizeLage = New SizeF(GWidth * 0.82F, GHeight)

                        textsizeLage = g.MeasureString(TextS(0), printFont4, textsizeLage)
                        ' The main break test uses HLine3, which lies two footer lines below
                        ' HLine2. It measures the name column after appending, so the current
                        ' entry stays on this page and PosFahrzeuge resumes after it.
                        If Y + textsizeLage.Height > HLine3 Then

                            e.HasMorePages = True
                            TotalPages += 1
                            PosFahrzeuge = j + 1
                            DrawMoreProtokoll = True

                            Dim bCont As Boolean = False

                            For i = j To UBound(EDAkt.Einheiten)
                                If EDAkt.Einheiten(j) IsNot Nothing Then bCont = True
                            Next

                            DrawMoreProtokoll = bCont

                            Exit For

                        ElseIf Y + textsizeLage.Height > HLine2 And Y + textsizeLage.Height < HLine2 + myFontHeight21 + 1 _
                            AndAlso (iAnzahlEinheiten2 - j < 5 And iAnzahlEinheiten2 - j > 3) Then

                            ' Early break: when the column has passed HLine2 by less than one
                            ' footer line plus 1 mm and iAnzahlEinheiten2 - j is exactly 4, the
                            ' remaining units go to the next page instead of filling down to
                            ' HLine3.
                            e.HasMorePages = True
                            TotalPages += 1
                            PosFahrzeuge = j + 1
                            DrawMoreProtokoll = True
                            Exit For

                        End If

                    End If

                    If j > UBound(EDAkt.Einheiten) - 2 Then
                        DrawMoreProtokoll = False
                        TotalPages += 1
                        Exit For
                    End If
                Next

                ' Once the section has finished, its switch is cleared, so material, personnel,
                ' messages and the map can follow on this same page.
                If DrawMoreProtokoll = False Then
                    DrEinheiten = False
                    e.HasMorePages = False
                    TotalPages -= 1
                End If

                g.DrawString(TextZ(0), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(1), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 1 * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(2), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 1.4F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(3), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 1.7F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(4), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 2 * GWidth / 6, Y, 1.4F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(5), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 2.4F * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(6), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 2.8F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(7), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 3.2F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                ' The note column starts at 3.7 / 6 of the width, or at 4.4 / 6 when the S7 and S8
                ' columns take the slots at 3.6 and 4.0.
                g.DrawString(TextZ(8), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + (3.7F + dNachSpalte7) * GWidth / 6, Y, 2.6F * GWidth / 6, GHeight), drawFormatY)

                If bZeiten Then
                    g.DrawString(TextZ(9), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 3.6F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                    g.DrawString(TextZ(10), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 4.0F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                End If

                Y = Y + myFontHeight4U - myFontHeight21 + 0.6F

                g.DrawString(TextS(0), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(1), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 1 * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(2), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 1.4F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(3), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 1.7F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(4), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 2 * GWidth / 6, Y, 1.4F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(5), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 2.4F * GWidth / 6, Y, GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(6), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 2.8F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(7), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 3.2F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(8), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + (3.7F + dNachSpalte7) * GWidth / 6, Y, 2.6F * GWidth / 6, GHeight), drawFormatY)

                If bZeiten Then
                    g.DrawString(TextS(9), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 3.6F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                    g.DrawString(TextS(10), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 4.0F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                End If

                textsizeLage = New SizeF(GWidth * 0.82F, GHeight)
                textsizeLage = g.MeasureString(TextS(0), printFont4, textsizeLage)

                textsizeMaßnahmen = New SizeF(GWidth * 0.82F, GHeight)
                textsizeMaßnahmen = g.MeasureString(TextS(8), printFont4, textsizeMaßnahmen)

                ' Y advances by the taller of the name and note columns plus 4 mm, because notes
                ' may wrap onto several lines.
                If textsizeLage.Height > textsizeMaßnahmen.Height Then
                    Y = Y + textsizeLage.Height + 4
                Else
                    Y = Y + textsizeMaßnahmen.Height + 4
                End If


                If DrEinheiten = False Then g.DrawLine(myPen, MarginX, Y - 2, MarginX + GWidth, Y - 2)

            End If
        Else
            ' With units unchecked or none present, the section is skipped for the rest of the
            ' pass.
            DrEinheiten = False
        End If

        ' The material section starts only after the units are done. If less than one footer line
        ' remains above HLine2, the page ends here and material starts on the next page.
        If DrMaterial = True And DrEinheiten = False Then

            If Y > HLine2 - myFontHeight21 Then
                e.HasMorePages = True
                TotalPages += 1
                Exit Sub
            End If

            TextS(0) = "" : TextS(1) = "" : TextS(2) = "" : TextS(3) = ""
            TextS(4) = "" : TextS(5) = "" : TextS(6) = "" : TextS(7) = ""
            TextS(8) = ""
            curline = 0 : curY = 0
            Dim iMaxMat As Integer = 0


            TextZ(0) = "Anzahl"
            TextZ(1) = "Material/Gerät"
            TextZ(2) = "Bemerkung"

            TextZ(3) = ""
            TextZ(4) = ""
            TextZ(5) = ""

            ' Counts the entries that contain the field delimiter. A count of zero clears the
            ' switch, so the later sections can run.
            For j = LBound(EDAkt.Material) To UBound(EDAkt.Material)
                If EDAkt.Material(j) IsNot Nothing AndAlso EDAkt.Material(j).Contains(Delimiter2) Then
                    iMaxMat += 1
                End If
            Next

            If iMaxMat = 0 Then DrMaterial = False

            If iMaxMat > 0 Then

                ' Fields are name 0, count 1 and note 2. The count column is right-aligned in a
                ' strip about 8.6 mm wide at the left. The break follows the same pattern as the
                ' units: check after appending, then resume after the entry.
                For j = PosMaterial To UBound(EDAkt.Material)
                    If EDAkt.Material(j) IsNot Nothing AndAlso EDAkt.Material(j).Contains(Delimiter2) Then

                        Dim strTemp() As String = EDAkt.Material(j).Split(Delimiter2)

                        If UBound(strTemp) > 1 Then
                            TextS(0) += vbNewLine & strTemp(1)
                            TextS(1) += vbNewLine & strTemp(0)
                            TextS(2) += vbNewLine & strTemp(2)
                            textsizeLage = New SizeF(GWidth * 0.82F, GHeight)
                            textsizeLage = g.MeasureString(TextS(1), printFont4, textsizeLage)
                            If Y + textsizeLage.Height > HLine2 Then
                                e.HasMorePages = True
                                TotalPages += 1
                                PosMaterial = j + 1
                                DrawMoreMaterial = True
                                Exit For
                            End If
                        End If
                    End If
                    If j > UBound(EDAkt.Material) - 2 Then
                        DrawMoreMaterial = False
                        TotalPages += 1
                        Exit For
                    End If
                Next

                If DrawMoreMaterial = False Then
                    DrMaterial = False
                    e.HasMorePages = False
                    TotalPages -= 1
                End If

                g.DrawString(TextZ(0), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth / 6, Y, 0.5F * GWidth / 6 - 3, GHeight), drawFormatY)

                g.DrawString(TextZ(1), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextZ(2), printFont4U, Brushes.Black, New RectangleF(MarginX + LineSize + 2 * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)

                Y = Y + myFontHeight4U - myFontHeight21 + 0.6F

                g.DrawString(TextS(0), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth / 6, Y, 0.5F * GWidth / 6 - 7, GHeight), drawFormatYB)


                g.DrawString(TextS(1), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth / 6, Y, 1.5F * GWidth / 6, GHeight), drawFormatY)
                g.DrawString(TextS(2), printFont4, Brushes.Black, New RectangleF(MarginX + LineSize + 2 * GWidth / 6, Y, 2.5F * GWidth / 6, GHeight), drawFormatY)

                textsizeLage = New SizeF(GWidth * 0.82F, GHeight)
                textsizeLage = g.MeasureString(TextS(0), printFont4, textsizeLage)
                Y = Y + textsizeLage.Height + 4
                If DrMaterial = False Then g.DrawLine(myPen, MarginX, Y - 2, MarginX + GWidth, Y - 2)

            End If
        End If


        '####### PERSONAL ###########
        Dim Textx As String

        ' The personnel section runs only once units and material are both finished.
        If Not DrMaterial And Not DrEinheiten Then

            If DrPersonal = True Then

                If Y > HLine2 - myFontHeight21 Then
                    e.HasMorePages = True
                    TotalPages += 1
                    Exit Sub
                End If

                TextS(0) = "" : TextS(1) = "" : TextS(2) = "" : TextS(3) = "" : TextS(4) = "" : TextS(5) = "" : TextS(6) = "" : TextS(7) = "" : TextS(8) = ""
                TextZ(0) = "" : TextZ(1) = "" : TextZ(2) = "" : TextZ(3) = "" : TextZ(4) = "" : TextZ(5) = "" : TextZ(6) = "" : TextZ(7) = "" : TextZ(8) = ""

                curline = 0 : curY = 0
                Dim iMaxMat As Integer = 0
                Dim PersMitAtemschutz As Boolean = False, FahrzeugeVorhanden As Boolean = False, bPersonalMitVA As Boolean = False
                Dim iFuehrungskraefte As Integer = 0, iMannschaft As Integer = 0

                TextZ(0) = "Personal Name"
                TextZ(1) = "Einheit"
                TextZ(2) = "Funkt."
                TextZ(3) = "PA m."
                TextZ(4) = "VA"
                TextZ(5) = "Bemerkung"
                TextZ(6) = "Personal Name"
                TextZ(7) = "Einheit"
                TextZ(8) = "Funkt."
                TextZ(9) = "PA m."
                TextZ(10) = "VA"
                TextZ(11) = "Bemerkung"

                ' One pass over all entries does several things: it records which optional fields
                ' carry data (field 3, field 4 as a number above 0, field 5), counts leader
                ' functions against the rest via PersFktFuehrung for the total, and refreshes the
                ' EL leader name.
                For j = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                    If EDAkt.Personal(j) IsNot Nothing AndAlso EDAkt.Personal(j).Contains(Delimiter2) Then
                        iMaxMat += 1
                        If GetElem(EDAkt.Personal(j), 5, Delimiter2).Trim <> "" Then bPersonalMitVA = True
                        If GetElem(EDAkt.Personal(j), 3, Delimiter2).Trim <> "" Then FahrzeugeVorhanden = True

                        If Val(GetElem(EDAkt.Personal(j), 4, Delimiter2)) > 0 Then PersMitAtemschutz = True

                        If PersFktFuehrung(GetElem(EDAkt.Personal(j), 2, Delimiter2)) > 0 Then
                            iFuehrungskraefte += 1
                        Else
                            iMannschaft += 1
                        End If
                        If GetElem(EDAkt.Personal(j), 2, Delimiter2) = "EL" Then sLeiter = GetElem(EDAkt.Personal(j), 0, Delimiter2).Trim

                    End If
                Next

                If iMaxMat = 0 Then DrPersonal = False

                If iMaxMat > 0 Then

                    ' Each flag that stays False blanks one pair of headings in both halves. Blank
                    ' headings also narrow the measured column widths below.
                    If FahrzeugeVorhanden = False Then
                        TextZ(9) = ""
                        TextZ(3) = ""

                    End If

                    If PersMitAtemschutz = False Then
                        TextZ(10) = ""
                        TextZ(4) = ""

                    End If

                    If bPersonalMitVA = False Then
                        TextZ(11) = ""
                        TextZ(5) = ""
                    End If


                    '### Sortierung des Pesonaltextes ####
                    If rbnSortPersF.Checked Then

                        ' Sort by unit, then function. A bubble sort over the first iMaxMat slots
                        ' compares field 1 joined with the trimmed field 2. An empty function
                        ' becomes ZZZZ, so it sorts after named functions in the same unit. The
                        ' sort rewrites EDAkt.Personal in place on every page where the list is
                        ' drawn.
                        If iMaxMat > 2 Then

                            For i2 = LBound(EDAkt.Personal) To iMaxMat - 1
                                For j = LBound(EDAkt.Personal) To iMaxMat - 2
                                    If EDAkt.Personal(j) IsNot Nothing AndAlso EDAkt.Personal(j + 1) IsNot Nothing Then
                                        Dim strTemp3 = GetElem(EDAkt.Personal(j), 1, Delimiter2)
                                        Dim strTemp3a = GetElem(EDAkt.Personal(j), 2, Delimiter2).Trim
                                        If strTemp3a = "" Then strTemp3a = "ZZZZ"
                                        Dim strU = strTemp3 & strTemp3a
                                        Dim strTemp4 = GetElem(EDAkt.Personal(j + 1), 1, Delimiter2)
                                        Dim strTemp4a = GetElem(EDAkt.Personal(j + 1), 2, Delimiter2).Trim
                                        If strTemp4a = "" Then strTemp4a = "ZZZZ"
                                        Dim strD = strTemp4 & strTemp4a
                                        If strU > strD Then
                                            Dim sTemp As String = EDAkt.Personal(j)
                                            EDAkt.Personal(j) = EDAkt.Personal(j + 1)
                                            EDAkt.Personal(j + 1) = sTemp
                                        End If
                                    End If
                                Next
                            Next

                        End If

                    End If


                    If rbnSortPersA.Checked Then

                        ' Sort by name field 0 with the same in-place bubble sort. As with the
                        ' other order, lists of one or two entries are left unsorted.
                        If iMaxMat > 2 Then

                            For i2 = LBound(EDAkt.Personal) To iMaxMat - 1
                                For j = LBound(EDAkt.Personal) To iMaxMat - 2
                                    If EDAkt.Personal(j) IsNot Nothing AndAlso EDAkt.Personal(j + 1) IsNot Nothing Then
                                        Dim strTemp3 = GetElem(EDAkt.Personal(j), 0, Delimiter2)
                                        Dim strTemp4 = GetElem(EDAkt.Personal(j + 1), 0, Delimiter2)
                                        If strTemp3 > strTemp4 Then
                                            Dim sTemp As String = EDAkt.Personal(j)
                                            EDAkt.Personal(j) = EDAkt.Personal(j + 1)
                                            EDAkt.Personal(j + 1) = sTemp
                                        End If
                                    End If
                                Next
                            Next

                        End If

                    End If

                    '### Darstellung der Personalliste ##


                    curX = 0

                    ' Character limits: unit field 1 is cut to 24, function field 2 to 16, and the
                    ' note field 5 to 120.
                    Dim iTextWidth As Integer = 120
                    Dim iPadLeft As Integer = 24
                    Dim iTextWidthF As Integer = 16

                    ' With notes present, the list uses the 7 pt fonts; otherwise it uses 9 pt.
                    ' The printFont8 variables are pointed at the chosen set.
                    If bPersonalMitVA Then
                        printFont8 = printFont6
                        printFont8U = printFont6U
                        printFont8B = printFont6B
                        myFontHeight8 = myFontHeight6

                    Else
                        printFont8 = printFont5
                        printFont8U = printFont5U
                        printFont8B = printFont5B
                        myFontHeight8 = myFontHeight5
                    End If


                    ' First pass: every remaining entry goes into a single column set, used only
                    ' to measure the column widths.
                    For j = PosPersonal To UBound(EDAkt.Personal)
                        If EDAkt.Personal(j) IsNot Nothing AndAlso EDAkt.Personal(j).Contains(Delimiter2) Then
                            curY = 0
                            Dim strTemp() As String = EDAkt.Personal(j).Split(Delimiter2)
                            If UBound(strTemp) > 4 Then

                                TextS(0 + curY) += vbNewLine & strTemp(0)
                                TextS(1 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(1), iPadLeft)
                                TextS(2 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(2), iTextWidthF)
                                TextS(3 + curY) += vbNewLine & strTemp(3)
                                If Val(strTemp(4)) > 0 Then
                                    TextS(4 + curY) += vbNewLine & "JA"
                                Else
                                    TextS(4 + curY) += vbNewLine
                                End If
                                TextS(5 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(5), iTextWidth)

                            End If

                        End If

                    Next

                    ' A layout width of 0 disables wrapping, so each measurement gives the widest
                    ' line. The tab stops t0 to t4 add up the column widths (heading plus all
                    ' data), each plus 1.5 mm. If the sixth column would end past half the frame
                    ' width, the list uses one column. For example, t4 = 80 mm and a 20 mm note
                    ' column give 101.5 mm, which exceeds 93.5 mm.
                    Dim spaltigKeit As Integer = 2
                    size = New SizeF(0.0F, 999.0F)
                    size = g.MeasureString(TextZ(0) & vbNewLine & TextS(0), printFont8, size)
                    Dim t0 As Single = size.Width + tabPos1
                    size = New SizeF(0.0F, 999.0F)
                    size = g.MeasureString(TextZ(1) & vbNewLine & TextS(1), printFont8, size)
                    Dim t1 As Single = size.Width + t0 + tabPos1
                    size = New SizeF(0.0F, 999.0F)
                    size = g.MeasureString(TextZ(2) & vbNewLine & TextS(2), printFont8, size)
                    Dim t2 As Single = size.Width + t1 + tabPos1
                    size = New SizeF(0.0F, 999.0F)
                    size = g.MeasureString(TextZ(3) & vbNewLine & TextS(3), printFont8, size)
                    Dim t3 As Single = size.Width + t2 + tabPos1
                    size = New SizeF(0.0F, 999.0F)
                    size = g.MeasureString(TextZ(4) & vbNewLine & TextS(4), printFont8, size)
                    Dim t4 As Single = size.Width + t3 + tabPos1
                    size = New SizeF(0.0F, 999.0F)
                    size = g.MeasureString(TextZ(5) & vbNewLine & TextS(5), printFont8, size)

                    If size.Width + t4 + tabPos1 > 0.5F * GWidth Then spaltigKeit = 1

                    TextS(0) = "" : TextS(1) = "" : TextS(2) = "" : TextS(3) = "" : TextS(4) = "" : TextS(5) = "" : TextS(6) = "" : TextS(7) = "" : TextS(8) = ""

                    ' Second pass. In two-column mode, odd-numbered entries go to the left set
                    ' (TextS 0-5) and even ones to the right set (TextS 6-11). The break test uses
                    ' the height of the left name column after appending and resumes after the
                    ' entry.
                    For j = PosPersonal To UBound(EDAkt.Personal)
                        If EDAkt.Personal(j) IsNot Nothing AndAlso EDAkt.Personal(j).Contains(Delimiter2) Then
                            curline += 1
                            If curline Mod 2 = 0 Then
                                curY = 6
                            Else
                                curY = 0
                            End If
                            If spaltigKeit = 1 Then
                                curY = 0
                            End If

                            Dim strTemp() As String = EDAkt.Personal(j).Split(Delimiter2)

                            If UBound(strTemp) > 4 Then

                                TextS(0 + curY) += vbNewLine & strTemp(0)
                                TextS(1 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(1), iPadLeft)
                                TextS(2 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(2), iTextWidthF)
                                TextS(3 + curY) += vbNewLine & strTemp(3)

                                If Val(strTemp(4)) > 0 Then
                                    TextS(4 + curY) += vbNewLine & "JA"
                                Else
                                    TextS(4 + curY) += vbNewLine
                                End If

                                TextS(5 + curY) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(5), iTextWidth)


                                textsizeLage = New SizeF(GWidth * 0.82F, GHeight)

                                textsizeLage = g.MeasureString(TextS(0), printFont8, textsizeLage)
                                If Y + textsizeLage.Height > HLine2 Then
                                    e.HasMorePages = True
                                    TotalPages += 1
                                    PosPersonal = j + 1
                                    DrawMorePersonal = True
                                    Exit For
                                End If

                            End If
                        End If

                        If j > UBound(EDAkt.Personal) - 2 Then
                            DrawMorePersonal = False
                            TotalPages += 1
                            Exit For
                        End If

                    Next


                    If DrawMorePersonal = False Then
                        DrPersonal = False
                        e.HasMorePages = False
                        TotalPages -= 1
                    End If

                    If bPersonalMitVA Or Not bPersonalMitVA Then

                        ' The right half reuses the same tab offsets, shifted by half the frame
                        ' width.
                        g.DrawString(TextZ(0), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextZ(1), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + t0, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextZ(2), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + t1, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextZ(3), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + t2, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextZ(4), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + t3, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextZ(5), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + t4, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        If spaltigKeit = 2 Then
                            g.DrawString(TextZ(6), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextZ(7), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t0, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextZ(8), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t1, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextZ(9), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t2, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextZ(10), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t3, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextZ(11), printFont8U, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t4, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        End If



                        Y = Y + 0.7F

                        g.DrawString(TextS(0), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextS(1), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + t0, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextS(2), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + t1, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextS(3), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + t2, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextS(4), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + t3, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        g.DrawString(TextS(5), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + t4, Y, 0.5F * GWidth, GHeight), drawFormatY)
                        If spaltigKeit = 2 Then
                            g.DrawString(TextS(6), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(7), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t0, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(8), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t1, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(9), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t2, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(10), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t3, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(11), printFont8, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth + t4, Y, 0.5F * GWidth, GHeight), drawFormatY)

                            ' In two-column mode, Y advances by the measured right-hand column (an
                            ' empty one counts as one line) less one line. The total or a
                            ' continuation note is then printed under the right half.
                            textsizeLage = New SizeF(999.0F, 0.0F)
                            Dim mytest As String = TextS(6)
                            If mytest = "" Then mytest = "X"

                            textsizeLage = g.MeasureString(TextZ(6) & vbNewLine & mytest, printFont8, textsizeLage)
                            Y = Y + textsizeLage.Height - myFontHeight8
                            If iFuehrungskraefte + iMannschaft > 0 Then
                                If Not DrawMorePersonal Then
                                    ' Gesamtstärke prints leaders/others. For example, 3 leader
                                    ' functions and 12 others give 3/12. While entries remain, the
                                    ' line announces the continuation instead.
                                    g.DrawString("Gesamtstärke: " & iFuehrungskraefte.ToString & "/" & iMannschaft.ToString, printFont8B, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth, Y, 0.5F * GWidth, GHeight), drawFormatY)
                                    Y = Y + myFontHeight8
                                Else
                                    g.DrawString("Fortsetzung auf der nächsten Seite...", printFont8B, Brushes.Black, New RectangleF(MarginX + LineSize + 0.5F * GWidth, Y, 0.5F * GWidth, GHeight), drawFormatY)
                                    Y = Y + myFontHeight8
                                End If
                            End If
                            Y = Y + 4
                            TextS(6) = ""
                        Else
                            ' In one-column mode the left column is measured instead, and the
                            ' total is printed under it.
                            textsizeLage = New SizeF(999.0F, 0.0F)
                            textsizeLage = g.MeasureString(TextZ(0) & vbNewLine & TextS(0), printFont8, textsizeLage)
                            Y = Y + textsizeLage.Height - myFontHeight8
                            If iFuehrungskraefte + iMannschaft > 0 Then
                                If Not DrawMorePersonal Then
                                    g.DrawString("Gesamtstärke: " & iFuehrungskraefte.ToString & "/" & iMannschaft.ToString, printFont8B, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth, Y, 0.5F * GWidth, GHeight), drawFormatY)
                                    Y = Y + myFontHeight8
                                Else
                                    g.DrawString("Fortsetzung auf der nächsten Seite...", printFont8B, Brushes.Black, New RectangleF(MarginX + LineSize + 0 * GWidth, Y, 0.5F * GWidth, GHeight), drawFormatY)
                                    Y = Y + myFontHeight8
                                End If
                            End If
                            Y = Y + 4
                        End If

                    End If


                    ' The closing rule is drawn only when the list ended on this page.
                    If DrPersonal = False Then g.DrawLine(myPen, MarginX, Y - 2, MarginX + GWidth, Y - 2)

                End If

            End If

        End If


        '####################################################################################################
        ' Meldungen hier
        '####################################################################################################

        If DrMeldungen = True And DrPersonal = False And DrMaterial = False And DrEinheiten = False Then

            ' If messages should start on their own page and this has not happened yet in the
            ' pass, the page is finished here. A pending map is drawn into the free space when at
            ' least 120 mm remain above HLine3. The flag is then cleared, so the next call
            ' continues with the messages.
            If chkDrMeldungenSeite2.Checked = True And DrMeldungenEigeneSeite = True Then

                If DrKarte = True AndAlso Y < HLine3 - 120 Then

                    Dim HTMLCardmapWidth As Integer = 900, HTMLCardmapHeigth As Integer

                    ' The pixel height matches the shape of the free area at a fixed 900 px width:
                    ' 900 x (HLine3 - Y) / 185 mm, capped at 800. For example, Y = 100 and HLine3
                    ' = 260 give 900 x 160 / 185 ≈ 778 px. The image is then drawn 185 mm wide at
                    ' its own aspect ratio, minus 2 mm in height.
                    HTMLCardmapHeigth = 900 * (HLine3 - Y) / (GWidth - 2 * LineSize)

                    If HTMLCardmapHeigth > 800 Then HTMLCardmapHeigth = 800

                    Try
                        ' If GetMapImage throws, MapImage keeps its previous value. A Nothing
                        ' result simply means no map is drawn.
                        If MapImageHeight <> HTMLCardmapHeigth Or MapImage Is Nothing Then
                            MapImage = GetMapImage(HTMLCardmapWidth, HTMLCardmapHeigth)
                        End If
                    Catch ex As Exception

                    End Try

                    If MapImage IsNot Nothing Then
                        With MapImage
                            g.DrawImage(MapImage, New RectangleF(MarginX + LineSize, Y, GWidth - 2 * LineSize, (GWidth - 2 * LineSize) * .Height / .Width - 2), New RectangleF(0, 0, .Width, .Height), GraphicsUnit.Pixel)
                        End With

                    End If
                    ' DrKarte is cleared whether or not an image was obtained, so the map is tried
                    ' only once per pass.
                    DrKarte = False

                End If

                DrMeldungenEigeneSeite = False
                e.HasMorePages = True
                TotalPages += 1
                Exit Sub

            End If

            ' Messages need more than one footer line of room above HLine2 to start on the current
            ' page; otherwise the page ends here.
            If Y > HLine2 - myFontHeight21 Then
                e.HasMorePages = True
                TotalPages += 1
                Exit Sub
            End If

            TextS(0) = "" : TextS(1) = "" : TextS(2) = "" : TextS(3) = ""
            TextS(4) = "" : TextS(5) = "" : TextS(6) = "" : TextS(7) = ""
            TextS(8) = "" : TextS(9) = ""
            TextZ(0) = "" : TextZ(1) = "" : TextZ(2) = "" : TextZ(3) = ""
            TextZ(4) = "" : TextZ(5) = "" : TextZ(6) = "" : TextZ(7) = ""
            TextZ(8) = "" : TextZ(9) = ""

            Dim iMaxMel As Integer = 0


            TextZ(0) = "Datum/Zeit"
            TextZ(1) = "Typ"
            TextZ(2) = "Abschnitt"
            TextZ(3) = "Sender"
            TextZ(4) = "Empfänger"
            TextZ(5) = "Meldung"

            ' Entries that start with a hyphen are left out of both the count and the list.
            For j = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                If EDAkt.Meldungen(j) IsNot Nothing AndAlso EDAkt.Meldungen(j).Contains(Delimiter2) AndAlso Not EDAkt.Meldungen(j).StartsWith("-") Then
                    iMaxMel += 1
                End If
            Next

            If iMaxMel = 0 Then DrMeldungen = False

            If iMaxMel > 0 Then

                ' Width pass: the column texts are filled for every remaining message, so the tab
                ' stops fit the longest values. The time column uses a fixed sample text of the
                ' day-month-time pattern in place of the parsed times.
                For j = PosMeldungen To UBound(EDAkt.Meldungen)
                    If EDAkt.Meldungen(j) IsNot Nothing AndAlso EDAkt.Meldungen(j).Contains(Delimiter2) AndAlso Not EDAkt.Meldungen(j).StartsWith("-") Then

                        Dim strTemp() As String = EDAkt.Meldungen(j).Split(Delimiter2)

                        If UBound(strTemp) > 4 Then

                            TextS(0) += vbNewLine & "26.02. 22:33"
                            TextS(1) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(2), 15)
                            TextS(2) += vbNewLine & Microsoft.VisualBasic.Left(FixAbschnitte(strTemp(3)), 15)
                            TextS(3) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(4), 25)
                            TextS(4) += vbNewLine & Microsoft.VisualBasic.Left(strTemp(5), 25)

                        End If
                    End If
                Next

                ' Tab stops here step by 1 mm instead of 1.5 mm. The message text column gets
                ' whatever width is left, GWidth - t4.
                size = New SizeF(0.0F, 999.0F)
                size = g.MeasureString(TextZ(0) & vbNewLine & TextS(0), printFont5, size)
                Dim t0 As Single = size.Width + tabPos2
                size = New SizeF(0.0F, 999.0F)
                size = g.MeasureString(TextZ(1) & vbNewLine & TextS(1), printFont5, size)
                Dim t1 As Single = size.Width + t0 + tabPos2
                size = New SizeF(0.0F, 999.0F)
                size = g.MeasureString(TextZ(2) & vbNewLine & TextS(2), printFont5, size)
                Dim t2 As Single = size.Width + t1 + tabPos2
                size = New SizeF(0.0F, 999.0F)
                size = g.MeasureString(TextZ(3) & vbNewLine & TextS(3), printFont5, size)
                Dim t3 As Single = size.Width + t2 + tabPos2
                size = New SizeF(0.0F, 999.0F)
                size = g.MeasureString(TextZ(4) & vbNewLine & TextS(4), printFont5, size)
                Dim t4 As Single = size.Width + t3 + tabPos2

                tabWidth(5) = GWidth - t4

                TextS(0) = "" : TextS(1) = "" : TextS(2) = "" : TextS(3) = ""
                TextS(4) = "" : TextS(5) = "" : TextS(6) = "" : TextS(7) = "" : TextS(8) = ""

                g.DrawString(TextZ(0), printFont5U, Brushes.Black, New RectangleF(MarginX + LineSize, Y, 0.5F * GWidth, GHeight), drawFormatY)
                g.DrawString(TextZ(1), printFont5U, Brushes.Black, New RectangleF(MarginX + LineSize + t0, Y, 0.5F * GWidth, GHeight), drawFormatY)
                g.DrawString(TextZ(2), printFont5U, Brushes.Black, New RectangleF(MarginX + LineSize + t1, Y, 0.5F * GWidth, GHeight), drawFormatY)
                g.DrawString(TextZ(3), printFont5U, Brushes.Black, New RectangleF(MarginX + LineSize + t2, Y, 0.5F * GWidth, GHeight), drawFormatY)
                g.DrawString(TextZ(4), printFont5U, Brushes.Black, New RectangleF(MarginX + LineSize + t3, Y, 0.5F * GWidth, GHeight), drawFormatY)
                g.DrawString(TextZ(5), printFont5U, Brushes.Black, New RectangleF(MarginX + LineSize + t4, Y, 0.544F * GWidth, GHeight), drawFormatY)

                Y = Y + myFontHeight5U


                ' Drawing pass, one row per message. Field 0 is parsed as a date and time, and
                ' unparseable values print dashes. Fields 2-5 are cut to 15, 15, 25 and 25
                ' characters, with field 3 passed through FixAbschnitte first. Field 6 wraps
                ' within the last column.
                For j = PosMeldungen To UBound(EDAkt.Meldungen)
                    If EDAkt.Meldungen(j) IsNot Nothing AndAlso EDAkt.Meldungen(j).Contains(Delimiter2) AndAlso Not EDAkt.Meldungen(j).StartsWith("-") Then

                        Dim strTemp() As String = EDAkt.Meldungen(j).Split(Delimiter2)

                        If UBound(strTemp) > 4 Then

                            Try
                                TextS(0) = DateTime.Parse(strTemp(0)).ToString("dd.MM. HH:mm")
                            Catch ex As Exception
                                TextS(0) = "---- ----"
                            End Try
                            TextS(1) = Microsoft.VisualBasic.Left(strTemp(2), 15)
                            TextS(2) = Microsoft.VisualBasic.Left(FixAbschnitte(strTemp(3)), 15)
                            TextS(3) = Microsoft.VisualBasic.Left(strTemp(4), 25)
                            TextS(4) = Microsoft.VisualBasic.Left(strTemp(5), 25)

                            TextS(5) = strTemp(6)

                            ' A blank message becomes three spaces, so the row is still measured
                            ' as one line tall.
                            If TextS(5).Trim = "" Then TextS(5) = "   "

                            textsizeLage = New SizeF(tabWidth(5) + 1.8F, 0.0F)
                            textsizeLage = g.MeasureString(TextS(5), printFont5, textsizeLage)
                            ' Unlike the other sections, the HLine4 limit is checked before
                            ' drawing. The message that does not fit is left for the next page,
                            ' and PosMeldungen points at it.
                            If Y + textsizeLage.Height > HLine4 Then

                                e.HasMorePages = True
                                TotalPages += 1
                                PosMeldungen = j
                                DrawMoreMeldungen = True
                                Exit For

                            End If

                            g.DrawString(TextS(0), printFont5, Brushes.Black, New RectangleF(MarginX + LineSize, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(1), printFont5, Brushes.Black, New RectangleF(MarginX + LineSize + t0, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(2), printFont5, Brushes.Black, New RectangleF(MarginX + LineSize + t1, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(3), printFont5, Brushes.Black, New RectangleF(MarginX + LineSize + t2, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(4), printFont5, Brushes.Black, New RectangleF(MarginX + LineSize + t3, Y, 0.5F * GWidth, GHeight), drawFormatY)
                            g.DrawString(TextS(5), printFont5, Brushes.Black, New RectangleF(MarginX + LineSize + t4, Y, tabWidth(5) - tabPos2 - 0.5F, GHeight), drawFormatY)

                            Y = Y + textsizeLage.Height

                        End If

                    End If

                    ' Same end rule as the other sections: the pass through messages stops after
                    ' the second-to-last index, and the TotalPages increase is undone below when
                    ' nothing remains.
                    If j > UBound(EDAkt.Meldungen) - 2 Then
                        DrawMoreMeldungen = False
                        TotalPages += 1
                        Exit For
                    End If

                Next

                If DrawMoreMeldungen = False Then
                    DrMeldungen = False
                    e.HasMorePages = False
                    TotalPages -= 1
                End If

                ' When the map still follows, a gap of one line and a rule separate it from the
                ' messages.
                If DrMeldungen = False And DrKarte = True Then
                    Y = Y + myFontHeight5
                    g.DrawLine(myPen, MarginX, Y - 2, MarginX + GWidth, Y - 2)
                End If

            End If

        End If

        '####################################################################################################
        '                   KARTE
        '####################################################################################################
        If DrKarte = True And DrMeldungen = False And DrPersonal = False And DrMaterial = False And DrEinheiten = False Then

            ' The map section runs last. It needs at least 120 mm above HLine3; otherwise a new
            ' page is started for it.
            If Y > HLine3 - 120 Then
                e.HasMorePages = True
                TotalPages += 1
                Exit Sub
            End If

            Dim HTMLCardmapWidth2 As Integer = 900, HTMLCardmapHeigth2 As Integer

            ' Same sizing as the map drawn on the message page: 900 px wide, with a height that
            ' follows the free area, capped at 800 px.
            HTMLCardmapHeigth2 = 900 * (HLine3 - Y) / (GWidth - 2 * LineSize)

            If HTMLCardmapHeigth2 > 800 Then HTMLCardmapHeigth2 = 800

            Try
                If MapImageHeight <> HTMLCardmapHeigth2 Or MapImage Is Nothing Then
                    MapImage = GetMapImage(HTMLCardmapWidth2, HTMLCardmapHeigth2)
                End If
            Catch ex As Exception

            End Try

            If MapImage IsNot Nothing Then
                With MapImage
                    g.DrawImage(MapImage, New RectangleF(MarginX + LineSize, Y, GWidth - 2 * LineSize, (GWidth - 2 * LineSize) * .Height / .Width - 2), New RectangleF(0, 0, .Width, .Height), GraphicsUnit.Pixel)
                End With

            End If
            ' Cleared after a single attempt. This ends the pass unless an earlier step on this
            ' page set HasMorePages.
            DrKarte = False

        End If


        ' The page number is centred under the frame, and the footer text is right-aligned in 5 pt
        ' in the right 40% of the same strip.
        Textx = "Seite " & CurrentPage.ToString
        g.DrawString(Textx, printFont4, Brushes.Black, New RectangleF(MarginX + LineSize, GHeight + MarginY + 1, GWidth, myFontHeight21 + 1), centerFormatY)
        g.DrawString(sText, printFont7, Brushes.Black, New RectangleF(MarginX + LineSize + GWidth * 0.6F, GHeight + MarginY + 0.6F, GWidth * 0.4F - 1, 2 * myFontHeight6 + 1), drawFormatYB)

        ' The page counter label is refreshed during rendering, but only while the shown page is
        ' within the count reached so far.
        If PreviewPage <= TotalPages Then lblPgNum.Text = PreviewPage.ToString & "/" & TotalPages.ToString

    End Sub

    ''' <summary>
    ''' Closes the modal form without printing.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Steps the preview back one page, never below 1. StartPage is zero-based, so page 1 maps to
    ''' 0.
    ''' </summary>
    Private Sub btnPgUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPgUp.Click
        PreviewPage -= 1
        If PreviewPage < 1 Then PreviewPage = 1
        lblPgNum.Text = PreviewPage.ToString & "/" & TotalPages.ToString
        PrintPreviewControl1.StartPage = PreviewPage - 1
        PrintPreviewControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Steps forward, clamped to TotalPages as counted by the last rendering pass.
    ''' </summary>
    Private Sub btnPgDn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPgDn.Click
        PreviewPage += 1
        If PreviewPage > TotalPages Then PreviewPage = TotalPages
        lblPgNum.Text = PreviewPage.ToString & "/" & TotalPages.ToString
        PrintPreviewControl1.StartPage = PreviewPage - 1
        PrintPreviewControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Shared handler for the section checkboxes. It resets the pass so page 1 recaptures the
    ''' options, refreshes the saved-map option the same way DialogDarstellen does, and re-renders.
    ''' InvalidatePreview makes the control run the PrintPage handler again from the first page.
    ''' </summary>
    Private Sub chkKarte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKarte.CheckedChanged, chkDrMeldungen.CheckedChanged, chkDrEinheiten.CheckStateChanged, chkDrMaterial.CheckedChanged, chkDrPersonal.CheckedChanged
        CurrentPage = 0
        If My.Computer.FileSystem.FileExists(MapLastSaveFile) Then
            chkKarteSaved.Enabled = False
            chkKarteSaved.Checked = True
            chkKarteSaved.Enabled = True
        Else
            chkKarteSaved.Enabled = False
            chkKarteSaved.Checked = False
        End If

        PrintPreviewControl1.InvalidatePreview()

    End Sub

    ''' <summary>
    ''' Switching between the saved and the downloaded map drops the cache, so GetMapImage loads
    ''' from the new source. The preview is redrawn only for changes made while the box is enabled,
    ''' which excludes the toggles made in code while it is disabled.
    ''' </summary>
    Private Sub chkKarteSaved_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKarteSaved.CheckedChanged

        MapImage = Nothing
        MapImageHeight = 0

        If chkKarteSaved.Enabled = True Then
            CurrentPage = 0
            PrintPreviewControl1.InvalidatePreview()
        End If

    End Sub

    Private Sub rbnSortPersA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnSortPersA.CheckedChanged
        CurrentPage = 0
        PrintPreviewControl1.InvalidatePreview()
    End Sub

    Private Sub rbnFzg2spaltig_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnFzg2spaltig.CheckedChanged
        CurrentPage = 0
        PrintPreviewControl1.InvalidatePreview()

    End Sub

    ''' <summary>
    ''' The cached map is released before the downloaded temp file is deleted, because an Image
    ''' loaded with Image.FromFile keeps its file open. The map and own-page choices are saved only
    ''' from controls the user could actually change.
    ''' </summary>
    Private Sub FrmEDokuDrucken_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If MapImage IsNot Nothing Then
                MapImage.Dispose()
            End If
        Catch ex As Exception

        End Try

        My.Application.DoEvents()
        Try
            If My.Computer.FileSystem.FileExists("TempMapP.png") Then My.Computer.FileSystem.DeleteFile("TempMapP.png")
        Catch ex As Exception

        End Try

        If chkKarte.Enabled Then My.Settings.FrmEDokuDruckenKarte = chkKarte.Checked
        If grpDruckBereiche.Visible Then My.Settings.FrmEDokuDruckenMeldSeite2 = chkDrMeldungenSeite2.Checked

    End Sub

    Private Sub chkDrMeldungenSeite2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDrMeldungenSeite2.CheckedChanged

        CurrentPage = 0
        PrintPreviewControl1.InvalidatePreview()

    End Sub


    ''' <summary>
    ''' Returns a map image for the requested pixel size. When that option is checked, it is a crop
    ''' of the saved map file; otherwise it is a static map downloaded for the target coordinates.
    ''' Any failure returns Nothing.
    ''' </summary>
    Private Function GetMapImage(ByVal WbWidth As Integer, ByVal WbHeight As Integer) As Image

        If chkKarteSaved.Checked = True AndAlso My.Computer.FileSystem.FileExists(MapLastSaveFile) Then
            Try
                Dim myMapImage As Image = Image.FromFile(MapLastSaveFile)

                ' The crop height keeps the requested aspect ratio at the file's full width. For
                ' example, a 900 x 600 request and a 1200 x 1000 file give 800 px, cut from y =
                ' 100, so the middle stays. A file that is already flatter than requested is
                ' returned whole.
                Dim BitmapHeigth As Integer = WbHeight / WbWidth * myMapImage.Width

                If BitmapHeigth < myMapImage.Height Then

                    Dim rect As New Rectangle(0, (myMapImage.Height - BitmapHeigth) / 2, myMapImage.Width, BitmapHeigth)
                    Dim bmp As New Bitmap(rect.Width, rect.Height)

                    ' The crop is copied into a new bitmap so the source file can be disposed. The
                    ' Using block disposes only the Graphics, not the returned bitmap.
                    ' MapImageHeight records the bitmap's own pixel height.
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.DrawImage(myMapImage, New Rectangle(0, 0, rect.Width, rect.Height), rect, GraphicsUnit.Pixel)
                        myMapImage.Dispose()
                        MapImageHeight = bmp.Height
                        Return bmp
                    End Using

                End If
                MapImageHeight = myMapImage.Height
                Return myMapImage

            Catch ex As Exception
                Return Nothing
            End Try

        Else

            Dim MapURL As String = "http://mapuser.dev.example/?module=map&center=" & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
             & "," & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & "&zoom=17&width=" & WbWidth.ToString & "&height=" & WbHeight.ToString & "&points=" & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
             & "," & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & ",pointImagePattern:sight"

            MapURL = "http://staticmap.openstreetmap.de/staticmap.php?center=" & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
            & "," & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & "&zoom=17&size=" & WbWidth.ToString & "x" & WbHeight.ToString & "&maptype=mapnik&markers=" & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
            & "," & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & ",ol-marker"

            MapURL = "https://api.mapbox.com/v4/mapbox.streets/pin-m-square-stroked+FF0000(" & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
            & "," & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & ")/" & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
            & "," & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & ",17/" & WbWidth.ToString & "x" & WbHeight.ToString & ".png?access_token=" & MapBoxKey

            ' The request centres a static street map at zoom 16 on the target, with a red pin at
            ' the same point, sized WbWidth x WbHeight. Coordinates are formatted with en-US
            ' culture, so the decimal separator is a dot whatever the system locale.
            MapURL = "https://api.mapbox.com/styles/v1/mapbox/streets-v11/static/pin-m-square-stroked+FF0000(" & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
                & "," & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & ")/" & EinsatzAkt.ZielE.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) _
                & "," & EinsatzAkt.ZielN.ToString("0.00000", New System.Globalization.CultureInfo("en-US")) & ",16/" & WbWidth.ToString & "x" & WbHeight.ToString & "?access_token=" & MapBoxKey

            ' The cached image is disposed first, because it may still hold TempMapP.png open from
            ' an earlier download, which would block writing the new file.
            Try
                If MapImage IsNot Nothing Then
                    MapImage.Dispose()
                End If
                My.Application.DoEvents()
                Dim Downloader As New CGWebClient
                ' The download uses the configured proxy and an OpenStreetMap referer header. It
                ' is written to TempMapP.png, a relative path, so it lands in the current working
                ' directory.
                Downloader.Timeout = 12000 'Standard-Timeout (12 Sekunden)
                Downloader.Headers.Add("referer: https://www.openstreetmap.org/")
                Downloader.Proxy = HTTPProxy
                Downloader.DownloadFile(MapURL, "TempMapP.png")

                Dim myMapImage As Image = Image.FromFile("TempMapP.png")
                ' MapImageHeight records the requested height, so the caller's cache test matches
                ' on the next page and the image is not downloaded again.
                MapImageHeight = WbHeight
                Return myMapImage
            Catch ex As Exception
                Return Nothing
            End Try

        End If

    End Function

    ''' <summary>
    ''' Builds the strength summaries StaerkePersonal, StaerkeEinheiten and AnzahlEinheiten from the
    ''' personnel and unit arrays.
    ''' </summary>
    Private Sub StaerkeBerechnung()

        Dim i1 = 0, i2 = 0, i3 = 0, i4 = 0, i5 = 0, i6 = 0, i7 = 0

        Dim strX = "", i8 = 0
        For y As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
            If EDAkt.Personal(y) IsNot Nothing Then

                If EDAkt.Personal(y).Trim <> "" Then i4 += 1

                ' Each non-Nothing personnel entry lands in exactly one of three counters, based
                ' on PersFktFuehrung: above 1, equal to 1, or below 1. i4 separately counts the
                ' entries that are not blank.
                Dim iFkt As Integer = PersFktFuehrung(GetElem(EDAkt.Personal(y), 2, Delimiter2))
                If iFkt > 1 Then i1 += 1
                If iFkt = 1 Then i2 += 1
                If iFkt < 1 Then i3 += 1
            End If
        Next

        For y As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)

            If EDAkt.Einheiten(y) IsNot Nothing AndAlso EDAkt.Einheiten(y).Trim <> "" Then

                i8 += 1
                ' Unit strength field 1, with hyphens and colons turned into slashes. Three parts
                ' add to i5, i6 and i7; two parts add to i6 and i7; a plain number adds to i7. For
                ' example, "1/2/6" adds 1, 2 and 6; "1-8" adds 1 and 8; "9" adds 9.
                strX = GetElem(EDAkt.Einheiten(y), 1, Delimiter2)
                strX = strX.Replace("-", "/")
                strX = strX.Replace(":", "/")
                If strX.Contains("/") Then
                    Dim S2() As String = strX.Split("/"c)
                    If UBound(S2) > 1 Then
                        i5 += CInt(Val(S2(0)))
                        i6 += CInt(Val(S2(1)))
                        i7 += CInt(Val(S2(2)))
                    ElseIf UBound(S2) > 0 Then
                        i6 += CInt(Val(S2(0)))
                        i7 += CInt(Val(S2(1)))
                    End If
                Else
                    i7 += CInt(Val(strX))

                End If

            End If

        Next

        ' The three-part form is used only when the first unit total is positive. Since every
        ' non-Nothing personnel entry is classified above, the plain personnel count is used only
        ' when no entry exists, and it then reads "0".
        If i3 + i2 + i1 > 0 Then

            If i5 > 0 Then
                StaerkeEinheiten = i5.ToString & "/" & i6.ToString & "/" & i7.ToString
                StaerkePersonal = i1.ToString & "/" & i2.ToString & "/" & i3.ToString
            Else
                StaerkeEinheiten = i6.ToString & "/" & i7.ToString
                StaerkePersonal = i2.ToString & "/" & i3.ToString
            End If
        Else
            If i5 > 0 Then
                StaerkeEinheiten = i5.ToString & "/" & i6.ToString & "/" & i7.ToString
                StaerkePersonal = i4.ToString
            Else
                StaerkeEinheiten = i6.ToString & "/" & i7.ToString
                StaerkePersonal = i4.ToString
            End If
        End If

        ' Number of unit entries that are not blank.
        AnzahlEinheiten = i8.ToString

    End Sub

    Private Sub PrintPreviewControl1_Invalidated(sender As Object, e As InvalidateEventArgs) Handles PrintPreviewControl1.Invalidated

    End Sub

End Class
