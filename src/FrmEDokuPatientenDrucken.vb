' Shows a print preview of the patient list for the current operation record EDAkt and can send
' the same list to a printer the user picks. Preview and printing both go through
' myPrintDocument_PrintPage, which draws one page per call in millimetres: page 1 gets a large
' header box with an optional logo, later pages a compact title, and every page gets a block per
' patient record. The page state lives in fields: CurrentPage counts pages in the current run,
' MessagePos is the patient index where the next page resumes, and TotalPages grows each time a
' page overflows. CurrentPage must be set back to 0 before each run, so DialogDarstellen and
' btnDruck_Click reset it before handing over or printing a document.
Imports System.Drawing.Printing
Public Class FrmEDokuPatientenDrucken

    ''' <summary>
    ''' Declared WithEvents, so the Handles clause on myPrintDocument_PrintPage follows whichever
    ''' instance is currently assigned to this field.
    ''' </summary>
    Private WithEvents myPrintDocument As New PrintDocument
    ''' <summary>
    ''' Raised by one at the start of each PrintPage call; the value 1 selects the first-page
    ''' layout, and 2 or more select the follow-on layout.
    ''' </summary>
    Private CurrentPage As Integer = 0
    ''' <summary>
    ''' One-based number of the page the preview shows; the page buttons keep it between 1 and
    ''' TotalPages, and PrintPreviewControl1.StartPage gets it minus one because StartPage counts
    ''' from zero.
    ''' </summary>
    Private PreviewPage As Integer = 1
    ''' <summary>
    ''' Set to 1 on the first page and raised on each overflow, so after a full run it equals the
    ''' number of pages drawn.
    ''' </summary>
    Private TotalPages As Integer = 0
    ''' <summary>
    ''' Index into EDAkt.Patienten where the next page's loop starts; written when a page fills up.
    ''' </summary>
    Private MessagePos As Integer = 0

    ''' <summary>
    ''' Builds a fresh portrait document, attaches it to the preview control, which renders it by
    ''' raising PrintPage, and then shows the form modally.
    ''' </summary>
    Public Function DialogDarstellen() As DialogResult

        ' Counts the slots of EDAkt.Einheiten that hold an object, skipping Nothing entries.
        Dim Patienten As Integer = 0
        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(i) IsNot Nothing Then Patienten = Patienten + 1
        Next

        ' Reset before the preview renders, so its first PrintPage call sees CurrentPage = 1 and
        ' draws the first-page layout.
        CurrentPage = 0
        ' Assigning a new instance to the WithEvents field moves the PrintPage handler onto it.
        myPrintDocument = New PrintDocument()
        myPrintDocument.DefaultPageSettings.Landscape = False
        ' Setting Document makes the preview control call PrintPage itself, page by page.
        PrintPreviewControl1.Document = myPrintDocument
        Me.ShowDialog()
    End Function

    ''' <summary>
    ''' Asks for a printer and prints a new document with those settings; any result other than
    ''' Cancel goes ahead.
    ''' </summary>
    Private Sub btnDruck_Click(sender As Object, e As EventArgs) Handles btnDruck.Click

        Dim printDialog1 As New PrintDialog
        printDialog1.UseEXDialog = True
        Dim ergeb As DialogResult = printDialog1.ShowDialog
        If ergeb <> DialogResult.Cancel Then
            ' Removes /, \, ? and * from the operation number before it goes into the document
            ' name, e.g. "12/34*" gives the name "Patientenliste1234".
            Dim dateiname As String = EDAkt.EinsatzNr.Replace("/", "")
            dateiname = dateiname.Replace("\", "")
            dateiname = dateiname.Replace("?", "")
            dateiname = dateiname.Replace("*", "")
            ' A new document gives a clean print run; the assignment rewires the handler, and
            ' CurrentPage is reset below before Print is called.
            myPrintDocument = New PrintDocument()
            myPrintDocument.PrinterSettings = printDialog1.PrinterSettings
            myPrintDocument.DefaultPageSettings.Landscape = False
            myPrintDocument.DocumentName = "Patientenliste" + dateiname
            CurrentPage = 0

            ' Print raises PrintPage once per page while HasMorePages is set, so this run also
            ' rewrites TotalPages, MessagePos and lblPgNum.
            myPrintDocument.Print()
            ' Setting DialogResult on a modal form closes it.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Draws one page per call, choosing the layout by CurrentPage and continuing the patient list
    ''' from MessagePos on follow-on pages; it sets e.HasMorePages when a patient block reaches the
    ''' footer line.
    ''' </summary>
    Private Sub myPrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles myPrintDocument.PrintPage
        CurrentPage += 1

        Dim sTitle As String = "Patientendokumentation"
        Dim sDruckName As String = EDDruckName
        Dim sDruckAdresse As String = EDDruckAdresse
        ' Credit line for the footer with the app name, a major.minor.build version and the
        ' license holder; the next line swaps the second line for a demo notice when DemoMode > 0.
        Dim s4 As String = "Gedruckt mit " + ModGlobals.AppName + " v" + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + "." + My.Application.Info.Version.Build.ToString + vbCrLf + "Registriert auf " + Lic.Name
        If DemoMode > 0 Then s4 = "Gedruckt mit " + ModGlobals.AppName + " v" + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + "." + My.Application.Info.Version.Build.ToString + vbCrLf + "DEMO-VERSION"
        Dim s5 As String = ""

        Dim graphicsObj As Graphics = e.Graphics
        ' From here on, every coordinate and size is in millimetres, while the fonts keep their
        ' sizes in points.
        graphicsObj.PageUnit = GraphicsUnit.Millimeter

        ' The number in each font name is not its point size: font48 is 26 pt, font24 13 pt,
        ' font12R 10 pt and font4 5 pt.
        Dim font48 As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 26, System.Drawing.FontStyle.Bold)
        Dim font32 As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 20, System.Drawing.FontStyle.Bold)
        Dim font24 As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 13, System.Drawing.FontStyle.Bold)
        Dim font12R As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 10, System.Drawing.FontStyle.Regular)
        Dim font12U As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 10, System.Drawing.FontStyle.Underline)
        Dim font11R As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 9, System.Drawing.FontStyle.Regular)
        Dim font11U As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 9, System.Drawing.FontStyle.Underline)
        Dim font11B As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 9, System.Drawing.FontStyle.Bold)
        Dim font7R As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 7, System.Drawing.FontStyle.Regular)
        Dim font7U As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 7, System.Drawing.FontStyle.Underline)
        Dim font7B As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 7, System.Drawing.FontStyle.Bold)
        Dim font4 As New System.Drawing.Font(System.Drawing.FontFamily.GenericSansSerif, 5, System.Drawing.FontStyle.Regular)

        'figure out appropriate linefeeds
        Dim oSizeF7 As New System.Drawing.SizeF(130, 0)
        ' Measures a sample string with ascenders and descenders at 130 mm width to get a line
        ' height per font; below, fLineHeight1B sizes the follow-on title box, fLineHeight1 the
        ' page-number box and fLineHeight2 the credit box.
        Dim fLineHeight(10) As Single
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font48, oSizeF7)
        fLineHeight(0) = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font32, oSizeF7)
        fLineHeight(1) = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font24, oSizeF7)
        Dim fLineHeight1B As Single = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABgyWaaaa", font12R, oSizeF7)
        ' The 10 pt line height is scaled to 89 % of its measured value for a tighter footer box.
        Dim fLineHeight1 As Single = oSizeF7.Height * 0.89
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font12U, oSizeF7)
        fLineHeight(2) = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font7R, oSizeF7)
        Dim fLineHeight2 As Single = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font7U, oSizeF7)
        fLineHeight(4) = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font11R, oSizeF7)
        fLineHeight(3) = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font11U, oSizeF7)
        fLineHeight(5) = oSizeF7.Height
        oSizeF7 = New System.Drawing.SizeF(130, 0)
        oSizeF7 = graphicsObj.MeasureString("ABCygWj", font11B, oSizeF7)
        fLineHeight(6) = oSizeF7.Height

        'set enumeration for basic constants
        Dim iSpaceTop As Single = 10
        Dim iSpaceSide As Single = 10
        ' The page frame is 187 × 267 mm at a 10 mm offset, so it spans x 10–197 and y 10–277.
        Dim iPageWidth As Single = 187
        Dim iPageHeight As Single = 267
        Dim iSpaceText As Single = 1
        Dim iSpaceSeparator As Single = 1
        ' Tops are offsets from iSpaceTop: on page 1 the details start at 43 mm and the list at 54
        ' mm; on later pages the title starts at 11 mm, the details at 20 mm and the list at 31
        ' mm; iFooterTop = 267 − 12 + 10 = 265 mm is the line that forces a page break.
        Dim iHeaderTop As Single = 33 + iSpaceTop
        Dim iTitleBarTop As Single = 45 + iSpaceTop
        Dim iBoxTop = 1 + iSpaceTop
        Dim iTextTop = 10 + iSpaceTop
        Dim iDetailsTop = 22 + iSpaceTop
        Dim iFooterTop = iPageHeight - 12 + iSpaceTop
        ' Column layout: a 18.5 mm ID column, a main text column up to 140 mm, and a right column
        ' from 140 mm to the frame edge, about 46 mm wide.
        Dim iKennBreite As Single = 18.5
        Dim iLeistungsBreite As Single = 140


        'define string formats
        Dim sfHeader As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
        ' Each format is a clone of GenericTypographic, so each one has its own instance whose
        ' alignment can be set separately.
        Dim sfHeaderLeft As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
        Dim sfRelative As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
        Dim sfKennung As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
        Dim sfCenter As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)

        ' sfHeader centres the title both ways; sfKennung and sfHeaderLeft right-align text;
        ' sfRelative puts text at the top left.
        sfHeader.LineAlignment = StringAlignment.Center
        sfHeader.Alignment = StringAlignment.Center
        sfHeaderLeft.LineAlignment = StringAlignment.Near
        sfHeaderLeft.Alignment = StringAlignment.Far
        sfRelative.LineAlignment = StringAlignment.Near
        sfRelative.Alignment = StringAlignment.Near
        sfKennung.LineAlignment = StringAlignment.Near
        sfKennung.Alignment = StringAlignment.Far
        sfCenter.LineAlignment = StringAlignment.Center
        sfCenter.Alignment = StringAlignment.Center
        ' With the millimetre unit, this is a 0.25 mm hairline.
        Dim cPen As New Pen(Color.Black, 0.25)

        Dim PrintLineArray1(11) As String
        Dim PrintLineArray2(11) As String

        '**** all page
        graphicsObj.DrawRectangle(cPen, iSpaceSide, iSpaceTop, iPageWidth, iPageHeight)

        ' Only the first page resets TotalPages and MessagePos, so each new run counts again from
        ' one; its loop starts at LBound whatever MessagePos holds.
        If CurrentPage = 1 Then

            TotalPages = 1
            Me.MessagePos = 0
            '**** Header
            graphicsObj.DrawRectangle(cPen, iSpaceSide, iSpaceTop, iPageWidth, 30)
            ' A 30 mm header box, then a 2 mm gap, then a body box that reaches the bottom of the
            ' frame.
            graphicsObj.DrawRectangle(cPen, iSpaceSide, iSpaceTop + 32, iPageWidth, iPageHeight - 32)
            ' Title, print name and address are stacked at 0, 9.33 and 18.67 mm inside the left 72
            ' % of the width, which leaves the right side for the logo.
            graphicsObj.DrawString(sTitle, font48, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iSpaceTop, iPageWidth * 0.72, 10.666667), sfHeader)
            graphicsObj.DrawString(sDruckName, font32, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iSpaceTop + 9.333333, iPageWidth * 0.72, 10), sfHeader)
            graphicsObj.DrawString(sDruckAdresse, font24, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iSpaceTop + 18.666666, iPageWidth * 0.72, 13), sfHeader)
            ' The logo is scaled to 29 mm high with its aspect ratio kept and placed 5 mm inside
            ' the right edge; e.g. a 300×150 px image becomes 58 mm wide at x = 10 + 187 − 58 − 5
            ' = 134 mm.
            If ImageLogoFile <> "" AndAlso My.Computer.FileSystem.FileExists(ImageLogoFile) Then
                Dim Img1 As Image = Image.FromFile(ImageLogoFile)
                If Img1 IsNot Nothing Then
                    With Img1
                        graphicsObj.DrawImage(Img1, New RectangleF(iSpaceSide + iPageWidth - .Width * 29.0F / .Height - 5, iSpaceTop + 0.5, .Width * 29.0F / .Height, 29), _
                                              New RectangleF(0, 0, .Width, .Height), GraphicsUnit.Pixel)
                    End With
                    ' Disposing releases the image file, which Image.FromFile keeps locked while
                    ' the image is alive.
                    Img1.Dispose()
                End If
            End If
            '**** Details
            sfHeader.Alignment = StringAlignment.Near
            ' sfHeader was centred for the title; it now switches to top-left for the detail text.
            sfHeader.LineAlignment = StringAlignment.Near
            Dim oSizeFLage = New System.Drawing.SizeF(iPageWidth * 0.75, 0)
            Dim oSizeFMassnahmen = New System.Drawing.SizeF(iPageWidth * 0.75, 0)
            oSizeFLage = graphicsObj.MeasureString(EDAkt.Lage, font12R, oSizeFLage)
            ' oSizeFMassnahmen is reused below as the scratch size for measuring each patient
            ' block.
            oSizeFMassnahmen = graphicsObj.MeasureString(EDAkt.Massnahmen, font12R, oSizeFMassnahmen)
            s5 = "Einsatz-Nr.: " + EDAkt.EinsatzNr + vbCrLf + _
                  "Einsatzort: " + EDAkt.Ort + ", " + EDAkt.Strasse + " " + EDAkt.Hausnummer
            ' All four detail texts share the same top: number and location at the left edge, the
            ' keyword at 20 % of the width, the labels at 69.5 % and the times at 83 %.
            graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iHeaderTop, iPageWidth, 60), sfHeader)

            s5 = "Einsatzbeginn:" + vbCrLf + "Gedruckt am: "
            graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iPageWidth * 0.695, iHeaderTop, iPageWidth * 0.3, 60), sfHeader)
            ' Dates use dd.MM.yy HH:mm plus " Uhr"; the print time comes from Now at render time,
            ' so the preview and the printout each carry the moment they were drawn.
            s5 = EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm") & " Uhr" & vbCrLf
            s5 += Now.ToString("dd.MM.yy HH:mm") & " Uhr"
            graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iPageWidth * 0.83, iHeaderTop, iPageWidth * 0.3, 60), sfHeader)

            s5 = "Stichwort: " + EDAkt.StichwortText
            graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iPageWidth * 0.2, iHeaderTop, iPageWidth * 0.75, 60), sfHeader)

            ' A separator 2 mm above iTitleBarTop (53 mm), with the list starting 1 mm above it at
            ' 54 mm.
            graphicsObj.DrawLine(cPen, iSpaceSide, iTitleBarTop - 2, iSpaceSide + iPageWidth, iTitleBarTop - 2)

            Dim RelTop As Single = iTitleBarTop - 1

            For i As Integer = LBound(EDAkt.Patienten) To UBound(EDAkt.Patienten)

                ' Nothing or blank entries are skipped and don't advance RelTop.
                If EDAkt.Patienten(i) IsNot Nothing AndAlso EDAkt.Patienten(i).Trim <> "" Then

                    Dim PatData As String() = EDAkt.Patienten(i).Split(Delimiter2)
                    ' At least 12 fields are needed, since indexes 0–11 are read without a check;
                    ' fields 13 and 14 are read only when UBound > 13, and fields 12 and 15 only
                    ' when UBound > 14.
                    If UBound(PatData) > 10 Then
                        Dim sKopfdaten As String = ""
                        Dim sDiagnoseTeil1 As String = ""
                        Dim sDiagnoseTeil2 As String = ""
                        Dim s10 As String = ""
                        Dim s11 As String = ""
                        Dim s12 As String = ""

                        Dim oListViewItem0 As New ListViewItem(PatData(0))
                        ' Header text: field 1, then ", field 2", " (field 14)", " / field 3", " /
                        ' field 15" and " [field 12]", each added only when present; e.g. 1="A",
                        ' 2="B", 3="C", 14="D", 12="E", 15 blank gives "A, B (D) / C [E]".
                        sKopfdaten = PatData(1)
                        If PatData(2).Length > 0 Then sKopfdaten += ", " + PatData(2)
                        If UBound(PatData) > 13 AndAlso PatData(14).Trim <> "" Then sKopfdaten += " (" + PatData(14) + ")"
                        If PatData(3).Trim <> "" Then sKopfdaten += " / " + PatData(3)
                        If UBound(PatData) > 14 Then
                            If PatData(15).Trim <> "" Then
                                sKopfdaten += " / " + PatData(15)
                            End If
                            If PatData(12).Trim <> "" Then
                                sKopfdaten += " [" + PatData(12) + "]"
                            End If
                        End If
                        ' The right column's first row shows at most the first 20 characters of
                        ' field 5.
                        sDiagnoseTeil1 = Strings.Left(PatData(5), 20)
                        ' The section text appears only when field 10 is longer than three
                        ' characters, and only after passing through FixAbschnitte.
                        If PatData(10).Length > 3 Then s11 = "Abschn.: " + FixAbschnitte(PatData(10))
                        ' Second row: "Mit field 9 " + field 7 + " => field 6" + " (field 8)" + "
                        ' [field 13]", with the optional parts skipped when blank; e.g. 9="X",
                        ' 7="Y", 6="Z" gives "Mit X Y => Z".
                        If PatData(9).Trim <> "" Then
                            sDiagnoseTeil2 = "Mit " + PatData(9) + " "
                        End If
                        sDiagnoseTeil2 += PatData(7)
                        If PatData(6).Trim <> "" Then
                            sDiagnoseTeil2 += " => " + PatData(6)
                        End If
                        If PatData(8).Trim <> "" Then
                            sDiagnoseTeil2 += " (" + PatData(8) + ")"
                        End If
                        If UBound(PatData) > 13 AndAlso PatData(13).Trim <> "" Then
                            sDiagnoseTeil2 += " [" + PatData(13).Trim + "]"
                        End If
                        s10 = PatData(11).Trim
                        ' Val returns 0 for non-numeric text, so such a field 4 indexes PatKatName
                        ' at 0; "Unbekannt" is shortened so it fits the 16.5 mm ID column.
                        s12 = PatKatName(CInt(Val(PatData(4)))).Replace("Unbekannt", "Unbek.")

                        ' Each block has up to three rows; RelTop moves down by the wrapped height
                        ' of the main-column text only, measured at the 119.5 mm column width, so
                        ' the ID and right-column texts don't change the spacing.
                        graphicsObj.DrawString(PatData(0), font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, RelTop, iKennBreite - 2, 100), sfKennung)
                        graphicsObj.DrawString(sKopfdaten, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iKennBreite, RelTop, iLeistungsBreite - iKennBreite - 2, 100), sfRelative)
                        graphicsObj.DrawString(sDiagnoseTeil1, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iLeistungsBreite, RelTop, iPageWidth - iLeistungsBreite - iSpaceText, 100), sfRelative)
                        oSizeFMassnahmen = New System.Drawing.SizeF(iLeistungsBreite - iKennBreite - 2, 0)
                        oSizeFMassnahmen = graphicsObj.MeasureString(sKopfdaten, font12R, oSizeFMassnahmen)
                        RelTop += oSizeFMassnahmen.Height
                        graphicsObj.DrawString(s12, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, RelTop, iKennBreite - 2, 100), sfKennung)
                        graphicsObj.DrawString(sDiagnoseTeil2, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iKennBreite, RelTop, iLeistungsBreite - iKennBreite - 2, 100), sfRelative)
                        graphicsObj.DrawString(s11, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iLeistungsBreite, RelTop, iPageWidth - iLeistungsBreite - iSpaceText, 100), sfRelative)
                        oSizeFMassnahmen = New System.Drawing.SizeF(iLeistungsBreite - iKennBreite - 2, 0)
                        oSizeFMassnahmen = graphicsObj.MeasureString(sDiagnoseTeil2 + " ", font12R, oSizeFMassnahmen)
                        RelTop += oSizeFMassnahmen.Height
                        If s10 <> "" Then
                            ' The optional third row, field 11, runs from the main column almost
                            ' to the right edge, 163.5 mm wide, and its own wrapped height is
                            ' added.
                            graphicsObj.DrawString(s10, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iKennBreite, RelTop, iPageWidth - iKennBreite - 5, 100), sfRelative)
                            oSizeFMassnahmen = New System.Drawing.SizeF(iPageWidth - iKennBreite - 5, 0)
                            oSizeFMassnahmen = graphicsObj.MeasureString(s10, font12R, oSizeFMassnahmen)
                            RelTop += oSizeFMassnahmen.Height
                        End If
                        ' The check runs after the block is drawn, so a block crossing 265 mm
                        ' still prints whole; a break happens only when a non-blank entry follows,
                        ' e.g. RelTop 266 after index 7 with entry 8 filled gives MessagePos 8,
                        ' HasMorePages and TotalPages 2.
                        If RelTop >= iFooterTop Then
                            If i < UBound(EDAkt.Patienten) AndAlso EDAkt.Patienten(i + 1) IsNot Nothing AndAlso EDAkt.Patienten(i + 1).Trim <> "" Then
                                Me.MessagePos = i + 1
                                e.HasMorePages = True
                                TotalPages += 1
                                Exit For
                            End If
                        End If
                        ' A separator under each block, skipped for the block that ends a page.
                        graphicsObj.DrawLine(cPen, iSpaceSide, RelTop, iSpaceSide + iPageWidth, RelTop)
                        RelTop += iSpaceSeparator
                    End If
                End If
            Next

            '**** Footer
            s5 = "Seite " + CurrentPage.ToString
            ' Footer below the frame: the page number is centred at 278 mm, and on page 1 the 5 pt
            ' credit is right-aligned in the right 40 %, two lines high.
            graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iPageHeight + iSpaceTop + 1, iPageWidth, fLineHeight1 + 1), sfCenter)

            graphicsObj.DrawString(s4, font4, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iPageWidth * 0.6, iPageHeight + iSpaceTop + 0.6, iPageWidth * 0.4 - 1, 2 * fLineHeight2 + 1), sfKennung)
        Else
            '******* weitere Seiten *******************************************************************
            '**** all page

            If CurrentPage >= 2 Then

                ' Follow-on pages get only the frame, with no separate header box.
                graphicsObj.DrawRectangle(cPen, iSpaceSide, iSpaceTop, iPageWidth, iPageHeight)


                '**** Header
                graphicsObj.DrawString(sTitle + " - " + sDruckName, font24, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iBoxTop, iPageWidth, fLineHeight1B + 1), sfCenter)

                '**** Details
                sfHeader.Alignment = StringAlignment.Near
                sfHeader.LineAlignment = StringAlignment.Near
                Dim oSizeFLage = New System.Drawing.SizeF(iPageWidth * 0.75, 0)
                Dim oSizeFMassnahmen = New System.Drawing.SizeF(iPageWidth * 0.75, 0)
                oSizeFLage = graphicsObj.MeasureString(EDAkt.Lage, font12R, oSizeFLage)
                oSizeFMassnahmen = graphicsObj.MeasureString(EDAkt.Massnahmen, font12R, oSizeFMassnahmen)
                s5 = "Einsatz-Nr.: " + EDAkt.EinsatzNr + vbCrLf + _
                      "Einsatzort: " + EDAkt.Ort + ", " + EDAkt.Strasse + " " + EDAkt.Hausnummer
                graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iTextTop, iPageWidth, 60), sfHeader)

                s5 = "Einsatzbeginn:" + vbCrLf + "Gedruckt am: "
                graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iPageWidth * 0.695, iTextTop, iPageWidth * 0.3, 60), sfHeader)
                s5 = EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm") & " Uhr" & vbCrLf
                s5 += Now.ToString("dd.MM.yy HH:mm") & " Uhr"
                graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iPageWidth * 0.83, iTextTop, iPageWidth * 0.3, 60), sfHeader)

                s5 = "Stichwort: " + EDAkt.StichwortText
                graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iPageWidth * 0.2, iTextTop, iPageWidth * 0.75, 60), sfHeader)

                graphicsObj.DrawLine(cPen, iSpaceSide, iDetailsTop - 2, iSpaceSide + iPageWidth, iDetailsTop - 2)

                Dim RelTop As Single = iDetailsTop - 1

                ' Resumes at the entry after the last block drawn on the previous page.
                For i As Integer = MessagePos To UBound(EDAkt.Patienten)

                    If EDAkt.Patienten(i) IsNot Nothing AndAlso EDAkt.Patienten(i).Trim <> "" Then

                        Dim PatData As String() = EDAkt.Patienten(i).Split(Delimiter2)
                        If UBound(PatData) > 10 Then
                            Dim sKopfdaten As String = ""
                            Dim sDiagnoseTeil1 As String = ""
                            Dim sDiagnoseTeil2 As String = ""
                            Dim s10 As String = ""
                            Dim s11 As String = ""
                            Dim s12 As String = ""

                            Dim oListViewItem0 As New ListViewItem(PatData(0))
                            sKopfdaten = PatData(1)
                            If PatData(2).Length > 0 Then sKopfdaten += ", " + PatData(2)
                            If UBound(PatData) > 13 AndAlso PatData(14).Trim <> "" Then sKopfdaten += " (" + PatData(14) + ")"
                            If PatData(3).Trim <> "" Then sKopfdaten += " / " + PatData(3)
                            If UBound(PatData) > 14 Then
                                If PatData(15).Trim <> "" Then
                                    sKopfdaten += " / " + PatData(15)
                                End If
                                If PatData(12).Trim <> "" Then
                                    sKopfdaten += " [" + PatData(12) + "]"
                                End If
                            End If
                            sDiagnoseTeil1 = Strings.Left(PatData(5), 20)
                            If PatData(10).Length > 3 Then s11 = "Abschn.: " + FixAbschnitte(PatData(10))
                            If PatData(9).Trim <> "" Then
                                sDiagnoseTeil2 = "Mit " + PatData(9) + " "
                            End If
                            sDiagnoseTeil2 += PatData(7)
                            If PatData(6).Trim <> "" Then
                                sDiagnoseTeil2 += " => " + PatData(6)
                            End If
                            If PatData(8).Trim <> "" Then
                                sDiagnoseTeil2 += " (" + PatData(8) + ")"
                            End If
                            If UBound(PatData) > 13 AndAlso PatData(13).Trim <> "" Then
                                sDiagnoseTeil2 += " [" + PatData(13).Trim + "]"
                            End If
                            s10 = PatData(11).Trim
                            s12 = PatKatName(CInt(Val(PatData(4)))).Replace("Unbekannt", "Unbek.")

                            graphicsObj.DrawString(PatData(0), font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, RelTop, iKennBreite - 2, 100), sfKennung)
                            graphicsObj.DrawString(sKopfdaten, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iKennBreite, RelTop, iLeistungsBreite - iKennBreite - 2, 100), sfRelative)
                            graphicsObj.DrawString(sDiagnoseTeil1, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iLeistungsBreite, RelTop, iPageWidth - iLeistungsBreite - iSpaceText, 100), sfRelative)
                            oSizeFMassnahmen = New System.Drawing.SizeF(iLeistungsBreite - iKennBreite - 2, 0)
                            oSizeFMassnahmen = graphicsObj.MeasureString(sKopfdaten, font12R, oSizeFMassnahmen)
                            RelTop += oSizeFMassnahmen.Height
                            graphicsObj.DrawString(s12, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, RelTop, iKennBreite - 2, 100), sfKennung)
                            graphicsObj.DrawString(sDiagnoseTeil2, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iKennBreite, RelTop, iLeistungsBreite - iKennBreite - 2, 100), sfRelative)
                            graphicsObj.DrawString(s11, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iLeistungsBreite, RelTop, iPageWidth - iLeistungsBreite - iSpaceText, 100), sfRelative)
                            oSizeFMassnahmen = New System.Drawing.SizeF(iLeistungsBreite - iKennBreite - 2, 0)
                            oSizeFMassnahmen = graphicsObj.MeasureString(sDiagnoseTeil2 + " ", font12R, oSizeFMassnahmen)
                            RelTop += oSizeFMassnahmen.Height
                            If s10 <> "" Then
                                graphicsObj.DrawString(s10, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText + iKennBreite, RelTop, iPageWidth - iKennBreite - 5, 100), sfRelative)
                                oSizeFMassnahmen = New System.Drawing.SizeF(iPageWidth - iKennBreite - 5, 0)
                                oSizeFMassnahmen = graphicsObj.MeasureString(s10, font12R, oSizeFMassnahmen)
                                RelTop += oSizeFMassnahmen.Height
                            End If
                            ' Here any overflow breaks the page, without page 1's check that a
                            ' non-blank entry follows.
                            If RelTop >= iFooterTop Then
                                Me.MessagePos = i + 1
                                e.HasMorePages = True
                                TotalPages += 1
                                Exit For
                            End If
                            graphicsObj.DrawLine(cPen, iSpaceSide, RelTop, iSpaceSide + iPageWidth, RelTop)
                            RelTop += iSpaceSeparator
                        End If
                    End If
                Next

                '**** Footer
                s5 = "Seite " + CurrentPage.ToString
                ' Follow-on pages show only the page number, with no credit line.
                graphicsObj.DrawString(s5, font12R, Brushes.Black, New RectangleF(iSpaceSide + iSpaceText, iPageHeight + iSpaceTop + 1, iPageWidth, fLineHeight1 + 1), sfCenter)

            End If
        End If

        ' Updated after every page, so during a run the label shows the pages counted so far.
        lblPgNum.Text = PreviewPage.ToString() + "/" + TotalPages.ToString()
    End Sub

    ''' <summary>
    ''' Closes the modal dialog with OK.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Moves one page back, not below page 1; StartPage is zero-based, and Invalidate makes the
    ''' control repaint at the new page.
    ''' </summary>
    Private Sub btnPgUp_Click(sender As Object, e As EventArgs) Handles btnPgUp.Click
        PreviewPage -= 1
        If PreviewPage < 1 Then PreviewPage = 1
        lblPgNum.Text = PreviewPage.ToString() + "/" + TotalPages.ToString()
        PrintPreviewControl1.StartPage = PreviewPage - 1
        PrintPreviewControl1.Invalidate()
    End Sub

    ''' <summary>
    ''' Moves one page forward, not past TotalPages, which reflects the last completed render.
    ''' </summary>
    Private Sub btnPgDn_Click(sender As Object, e As EventArgs) Handles btnPgDn.Click
        PreviewPage += 1
        If PreviewPage > TotalPages Then PreviewPage = TotalPages
        lblPgNum.Text = PreviewPage.ToString() + "/" + TotalPages.ToString()
        PrintPreviewControl1.StartPage = PreviewPage - 1
        PrintPreviewControl1.Invalidate()
    End Sub

    Private Sub FrmEDokuPatientenDrucken_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

End Class
