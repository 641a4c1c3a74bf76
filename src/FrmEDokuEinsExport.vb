' Exports the current incident held in ModGlobals.EDAkt, together with the global order,
' map-object and drawing collections, to a delimited text file with the .mitaro extension. The
' user ticks checkboxes that are grouped in six group boxes, and each tick enables one or more
' record codes. btnExport_Click asks for a target path and passes it to EinsatzExport.
' EinsatzExport writes one line per selected, non-empty item, and the form closes afterwards
' whether or not a file was saved. The master checkbox chkAlle and the checkboxes chkgrp1 to
' chkgrp6 tick or clear whole groups at once.
Imports System.IO

Public Class FrmEDokuEinsExport

    Private Sub FrmEDokuEinsExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Setting chkAlle here only raises its CheckedChanged handler if the box was unchecked at
    ''' design time. In that case every box in the six groups is ticked when the form opens.
    ''' </summary>
    Private Sub FrmEDokuEinsExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        chkAlle.Checked = True
    End Sub

    ''' <summary>
    ''' Builds the save dialog, exports only when the user confirms with OK, and then closes the
    ''' form. Cancelling the dialog closes the form too, with no file written.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim saveFile As New SaveFileDialog
        ' The suggested file name is the incident EID plus "_export.mitaro".
        saveFile.FileName = ModGlobals.EDAkt.EID & "_export.mitaro"
        ' Only one filter is offered, so FilterIndex 1 selects it. OverwritePrompt makes the user
        ' confirm before an existing file is replaced.
        saveFile.Filter = "eLION Dateien (*.mitaro)|*.mitaro"
        saveFile.FilterIndex = 1
        saveFile.RestoreDirectory = True
        saveFile.OverwritePrompt = True
        ' The ImportInitialDirectory setting is used as the starting folder only if it still
        ' exists. Otherwise the dialog falls back to its own default. RestoreDirectory puts the
        ' process's current directory back after the dialog closes.
        If My.Computer.FileSystem.DirectoryExists(My.Settings.ImportInitialDirectory) Then
            saveFile.InitialDirectory = My.Settings.ImportInitialDirectory
        End If
        If (saveFile.ShowDialog = Windows.Forms.DialogResult.OK) Then
            ' The chosen path goes straight to EinsatzExport, which reports no errors back to the
            ' caller. A failed write looks the same as a successful one.
            EinsatzExport(saveFile.FileName)
        End If
        Sleep(5)
        Me.Close()
    End Sub

    ' Die Einsatzdaten als eine Folge von Textzeilen exportieren
    Private Sub EinsatzExport(ByVal Dateiname As String)
        Dim objWriter As StreamWriter
        ' A blank or whitespace-only name returns before any file is created. Trim runs outside
        ' the Try, so Dateiname must not be Nothing.
        If Dateiname.Trim = "" Then Exit Sub
        Try
            ' EinsText is used only to assemble the code-15 value below.
            Dim EinsText As String = ""
            ' Append is False, so an existing file is truncated and rewritten. Text is encoded
            ' with System.Text.Encoding.Default, the system's default encoding.
            objWriter = New StreamWriter(Dateiname, False, System.Text.Encoding.Default)
            ' Any exception inside this block, such as a Trim on a field that is Nothing or an
            ' index out of range, is swallowed. The remaining sections are then skipped, but the
            ' lines already written stay in the file, because the writer is still closed below.
            Try
                If chk10.Checked Then
                    If EDAkt.EinsatzNr.Trim = "" Then

                    Else
                        ' Every record has six fields joined by Delimiter: EID, the current time
                        ' as dd.MM.yy HH:mm:ss, EigeneID, the record code, the sign "+", and the
                        ' value. Now is read again for each line, so timestamps can differ between
                        ' lines if the export crosses a second. This value is written untrimmed,
                        ' although the emptiness test uses the trimmed form.
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "10" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.EinsatzNr)
                    End If

                End If
                If chk11.Checked Then
                    If EDAkt.Ort.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "11" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Ort.Trim)
                    End If

                End If
                If chk12.Checked Then
                    If EDAkt.Strasse.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "12" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Strasse.Trim)
                    End If

                End If
                If chk12.Checked Then
                    If EDAkt.Hausnummer.Trim = "" Then

                    Else
                        ' Code 13 is written with the house number untrimmed.
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "13" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Hausnummer)
                    End If

                End If
                If chk14.Checked Then
                    If EDAkt.Text.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "14" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Text.Trim)
                    End If

                End If
                If chk15.Checked Then
                    If EDAkt.StichwortText.Trim = "" Then

                    Else
                        ' The keyword text is combined with its ID when an ID is present. For
                        ' example, text "B2" with ID "123" gives "B2*123", and with a blank ID
                        ' just "B2". The result is trimmed before writing.
                        EinsText = EDAkt.StichwortText
                        If Not EDAkt.StichwortID.Trim = "" Then
                            EinsText &= "*" & EDAkt.StichwortID
                        End If
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "15" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EinsText.Trim)
                    End If

                End If
                If chk16.Checked Then
                    ' Only start times with a year after 2010 are written. An unset DateTime,
                    ' which has year 1, therefore produces no line. The value is formatted the
                    ' same way as the timestamp field.
                    If ModGlobals.EDAkt.ZeitBeginn.Year > 2010 Then
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "16" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.ZeitBeginn.ToString("dd.MM.yy HH:mm:ss"))
                    End If

                End If
                If chk17.Checked Then
                    If ModGlobals.EDAkt.ZeitEnde.Year > 2010 Then
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "17" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.ZeitEnde.ToString("dd.MM.yy HH:mm:ss"))
                    End If

                End If
                If chk18.Checked Then
                    ' Both target coordinates must be non-zero. Each is scaled by 1,000,000 and
                    ' converted with CInt, which rounds half to even: 48.1371545 becomes 48137154.
                    ' A coordinate whose scaled value exceeds the Integer range makes CInt throw,
                    ' which ends the export at this point. The value is north, east and precision
                    ' joined by Delimiter2.
                    If (Not ModGlobals.EDAkt.ZielN = 0.0) And (Not ModGlobals.EDAkt.ZielE = 0.0) Then
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "18" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & CInt(EDAkt.ZielN * 1000000).ToString & ModGlobals.Delimiter2 & CInt(EDAkt.ZielE * 1000000) & ModGlobals.Delimiter2 & EDAkt.ZielPrecision.ToString)
                    End If

                End If
                If chk19.Checked Then
                    ' Negative values are skipped. Zero and above are written as they are.
                    If EDAkt.Kostenpflichtig >= 0 Then
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "19" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Kostenpflichtig.ToString)
                    End If

                End If
                If chk20.Checked Then
                    ' AndAlso guards against Nothing before Trim is called, unlike the plain text
                    ' fields above, where Trim runs on the field directly.
                    If (Not EDAkt.Lage Is Nothing) AndAlso (Not EDAkt.Lage.Trim = "") Then
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "20" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Lage.Trim)
                    End If

                End If
                If chk21.Checked Then
                    If (Not EDAkt.Massnahmen Is Nothing) AndAlso (Not EDAkt.Massnahmen.Trim = "") Then
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "21" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Massnahmen.Trim)
                    End If

                End If
                If chk22.Checked Then
                    If EDAkt.AdrEigentuemer.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "22" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.AdrEigentuemer.Trim)
                    End If

                End If
                If chk23.Checked Then
                    If EDAkt.AdrGeschaedigter.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "23" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.AdrGeschaedigter.Trim)
                    End If

                End If
                If chk24.Checked Then
                    If EDAkt.AdrKostentraeger.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "24" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.AdrKostentraeger.Trim)
                    End If

                End If
                If chk25.Checked Then
                    If EDAkt.Entfernung.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "25" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Entfernung.Trim)
                    End If

                End If
                If chk26.Checked Then
                    If EDAkt.KfzKostentraeger.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "26" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.KfzKostentraeger.Trim)
                    End If

                End If
                If chk27.Checked Then
                    If EDAkt.Alarmschleifen.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "27" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Alarmschleifen.Trim)
                    End If

                End If
                If chk102.Checked Then
                    If EDAkt.Wetter.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "102" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Wetter.Trim)
                    End If

                End If
                If chk103.Checked Then
                    ' The line is skipped only when both name and phone are blank. If either is
                    ' present, both are written, trimmed and joined by Delimiter2, so one side may
                    ' be empty.
                    If EDAkt.MeldenderName.Trim = "" And EDAkt.MeldenderTelefon.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "103" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.MeldenderName.Trim & ModGlobals.Delimiter2 & EDAkt.MeldenderTelefon.Trim)
                    End If

                End If
                If chk104.Checked Then
                    If EDAkt.LstReferenz.Trim = "" Then

                    Else
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "104" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.LstReferenz.Trim)
                    End If

                End If
                If chkAlle.Checked Then
                    ' Code 28 is written when chkAlle is ticked and IsTELEinsatz is positive. Its
                    ' value is IsTELEinsatz, then Delimiter2, then TELeinsaetze.
                    If EDAkt.IsTELEinsatz > 0 Then
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "28" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.IsTELEinsatz.ToString.Trim & ModGlobals.Delimiter2 & EDAkt.TELeinsaetze)
                    End If

                End If
                If chk101.Checked Then
                    ' No emptiness check is made here, so ticking chk101 always produces one
                    ' code-101 line holding SoSiFahrt as text.
                    objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "101" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.SoSiFahrt.ToString)
                End If
                If chk30.Checked Then
                    ' chk30 drives six lines with codes 30 to 35, taken from Abschnitte indices 0
                    ' to 5 in order. Blank entries are still written with an empty value.
                    ' Abschnitte needs at least six elements, otherwise the index error ends the
                    ' export here.
                    objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "30" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Abschnitte(0))
                End If
                If chk30.Checked Then
                    objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "31" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Abschnitte(1))
                End If
                If chk30.Checked Then
                    objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "32" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Abschnitte(2))
                End If
                If chk30.Checked Then
                    objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "33" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Abschnitte(3))
                End If
                If chk30.Checked Then
                    objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "34" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Abschnitte(4))
                End If
                If chk30.Checked Then
                    objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "35" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Abschnitte(5))
                End If
                If chk42.Checked Then
                    ' Codes 42, 43, 44 and 46 write one line per non-blank array entry, untrimmed,
                    ' in index order. Entries that are Nothing or whitespace are skipped. An array
                    ' that is Nothing throws at LBound and ends the export.
                    For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                        If Not EDAkt.Einheiten(i) Is Nothing AndAlso (Not EDAkt.Einheiten(i).Trim = "") Then
                            objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "42" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Einheiten(i))
                        End If
                    Next
                End If
                If chk43.Checked Then
                    For i As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                        If Not EDAkt.Personal(i) Is Nothing AndAlso (Not EDAkt.Personal(i).Trim = "") Then
                            objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "43" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Personal(i))
                        End If
                    Next
                End If
                If chk44.Checked Then
                    For i As Integer = LBound(EDAkt.Material) To UBound(EDAkt.Material)
                        If Not EDAkt.Material(i) Is Nothing AndAlso (Not EDAkt.Material(i).Trim = "") Then
                            objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "44" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Material(i))
                        End If
                    Next
                End If
                If chk45.Checked Then
                    ' Each order in AuftrColl gives one code-45 line, with no filtering. Its value
                    ' holds eight parts joined by Delimiter2: ID, text, the captured, issued,
                    ' finished and due times formatted like the timestamp, the order giver and the
                    ' units.
                    For Each AuftragsObj As EDokuAuftragClass In AuftrColl
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "45" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & AuftragsObj.AuftrID & ModGlobals.Delimiter2 & AuftragsObj.AuftrText & ModGlobals.Delimiter2 & AuftragsObj.AuftrZeitErfasst.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter2 & AuftragsObj.AuftrZeitErteilt.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter2 & AuftragsObj.AuftrZeitBeendet.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter2 & AuftragsObj.AuftrZeitTermin.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter2 & AuftragsObj.AuftragGeber & ModGlobals.Delimiter2 & AuftragsObj.AuftrEinheiten)

                    Next
                End If
                If chk46.Checked Then
                    For i As Integer = LBound(EDAkt.Patienten) To UBound(EDAkt.Patienten)
                        If Not EDAkt.Patienten(i) Is Nothing AndAlso (Not EDAkt.Patienten(i).Trim = "") Then
                            objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "46" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & EDAkt.Patienten(i))
                        End If
                    Next
                End If
                If chk51.Checked Then
                    Dim meldArr() As String
                    Dim NewDate As String
                    Dim PostivNegativ As String
                    ' Messages are written in their own stored form rather than with the current
                    ' time and EigeneID. Each entry is split on Delimiter2. Part 0 becomes the
                    ' timestamp field and part 1 takes the place of EigeneID.
                    For i As Integer = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)
                        If Not EDAkt.Meldungen(i) Is Nothing AndAlso (Not EDAkt.Meldungen(i).Trim = "") Then
                            meldArr = Split(EDAkt.Meldungen(i), Delimiter2)
                            ' At least six parts are required. Shorter entries are skipped without
                            ' a line.
                            If UBound(meldArr) > 4 Then
                                NewDate = meldArr(0)
                                PostivNegativ = "+"
                                ' A leading "-" on the stored timestamp is moved into the sign
                                ' field. Writing | for Delimiter2, the entry "-T|S|a|b|c|d" yields
                                ' timestamp "T", sender "S", sign "-" and value "a|b|c|d".
                                If NewDate.StartsWith("-") Then
                                    NewDate = Mid(NewDate, 2)
                                    PostivNegativ = "-"
                                End If
                                ' The value is the entry with the text "part0, Delimiter2, part1,
                                ' Delimiter2" removed. Replace removes every occurrence of that
                                ' text, not only the first. The original part 0, including any
                                ' "-", is used for the match.
                                objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & NewDate _
                                    & ModGlobals.Delimiter & meldArr(1) _
                                    & ModGlobals.Delimiter & "51" _
                                    & ModGlobals.Delimiter & PostivNegativ _
                                    & ModGlobals.Delimiter & EDAkt.Meldungen(i).Replace(meldArr(0) & ModGlobals.Delimiter2 & meldArr(1) & ModGlobals.Delimiter2, ""))
                            End If

                        End If
                    Next
                End If
                If chk61.Checked Then
                    ' Each map object in edToDrawColl gives one code-61 line. Its coordinates are
                    ' scaled and converted exactly as for code 18. IconDir is cut out of the icon
                    ' path, which leaves the path relative to that folder. The remaining fields
                    ' follow in a fixed order, joined by Delimiter2.
                    For Each ItemObj As edObjektClass In edToDrawColl
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "61" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & ItemObj.ID & ModGlobals.Delimiter2 & CInt(ItemObj.CoordN * 1000000).ToString & ModGlobals.Delimiter2 & CInt(ItemObj.CoordE * 1000000).ToString & ModGlobals.Delimiter2 & ItemObj.IconFile.Replace(ModGlobals.IconDir, "") & ModGlobals.Delimiter2 & ItemObj.Skalierung.ToString & ModGlobals.Delimiter2 & ItemObj.Drehung.ToString & ModGlobals.Delimiter2 & ItemObj.NameKurz & ModGlobals.Delimiter2 & ItemObj.Bemerkung & ModGlobals.Delimiter2 & ItemObj.URL)
                    Next
                End If
                If chk66.Checked Then
                    For Each ObjZeichnen As ZeichnenClass In edZeichnenColl
                        ' The value of each code-66 line is whatever ToNet returns for the drawing
                        ' object, written unchanged.
                        objWriter.WriteLine(ModGlobals.EDAkt.EID & ModGlobals.Delimiter & Now.ToString("dd.MM.yy HH:mm:ss") & ModGlobals.Delimiter & EigeneID & ModGlobals.Delimiter & "66" & ModGlobals.Delimiter & "+" & ModGlobals.Delimiter & ObjZeichnen.ToNet)
                    Next
                End If
            Catch ex As Exception
            End Try
            ' These lines are reached whether the inner block finished or failed, so the file
            ' handle is released and any buffered lines are flushed to disk. If opening the file
            ' failed, the outer Catch skips them and nothing is written.
            objWriter.Close()
            objWriter.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The Indeterminate state is ignored, so setting chkAlle to Indeterminate from code leaves the
    ''' groups alone. Otherwise every control in grp1 to grp6 takes chkAlle's checked state. Each
    ''' box whose state changes raises its own CheckedChanged event.
    ''' </summary>
    Private Sub chkAlle_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlle.CheckedChanged
        Dim chk As CheckBox
        If Me.chkAlle.CheckState = Windows.Forms.CheckState.Indeterminate Then Exit Sub
        ' The loop variable is typed CheckBox, so every control placed in these group boxes must
        ' be a CheckBox. Any other control type fails the cast and throws.
        For Each chk In grp1.Controls
            chk.Checked = chkAlle.Checked
        Next
        For Each chk In grp2.Controls
            chk.Checked = chkAlle.Checked
        Next
        For Each chk In grp3.Controls
            chk.Checked = chkAlle.Checked
        Next
        For Each chk In grp4.Controls
            chk.Checked = chkAlle.Checked
        Next
        For Each chk In grp5.Controls
            chk.Checked = chkAlle.Checked
        Next
        For Each chk In grp6.Controls
            chk.Checked = chkAlle.Checked
        Next
    End Sub

    ''' <summary>
    ''' The handlers chkgrp1 to chkgrp6 work like chkAlle but each covers one group box only. Each
    ''' ignores the Indeterminate state, and each needs its group to hold only CheckBoxes.
    ''' </summary>
    Private Sub chkgrp1_CheckedChanged(sender As Object, e As EventArgs) Handles chkgrp1.CheckedChanged
        Dim chk As CheckBox
        If Me.chkgrp1.CheckState = Windows.Forms.CheckState.Indeterminate Then Exit Sub
        For Each chk In grp1.Controls
            chk.Checked = chkgrp1.Checked
        Next
    End Sub

    Private Sub chkgrp2_CheckedChanged(sender As Object, e As EventArgs) Handles chkgrp2.CheckedChanged
        Dim chk As CheckBox
        If Me.chkgrp2.CheckState = Windows.Forms.CheckState.Indeterminate Then Exit Sub
        For Each chk In grp2.Controls
            chk.Checked = chkgrp2.Checked
        Next
    End Sub

    Private Sub chkgrp3_CheckedChanged(sender As Object, e As EventArgs) Handles chkgrp3.CheckedChanged
        Dim chk As CheckBox
        If Me.chkgrp3.CheckState = Windows.Forms.CheckState.Indeterminate Then Exit Sub
        For Each chk In grp3.Controls
            chk.Checked = chkgrp3.Checked
        Next
    End Sub

    Private Sub chkgrp4_CheckedChanged(sender As Object, e As EventArgs) Handles chkgrp4.CheckedChanged
        Dim chk As CheckBox
        If Me.chkgrp4.CheckState = Windows.Forms.CheckState.Indeterminate Then Exit Sub
        For Each chk In grp4.Controls
            chk.Checked = chkgrp4.Checked
        Next
    End Sub

    Private Sub chkgrp5_CheckedChanged(sender As Object, e As EventArgs) Handles chkgrp5.CheckedChanged
        Dim chk As CheckBox
        If Me.chkgrp5.CheckState = Windows.Forms.CheckState.Indeterminate Then Exit Sub
        For Each chk In grp5.Controls
            chk.Checked = chkgrp5.Checked
        Next
    End Sub

    Private Sub chkgrp6_CheckedChanged(sender As Object, e As EventArgs) Handles chkgrp6.CheckedChanged
        Dim chk As CheckBox
        If Me.chkgrp6.CheckState = Windows.Forms.CheckState.Indeterminate Then Exit Sub
        For Each chk In grp6.Controls
            chk.Checked = chkgrp6.Checked
        Next
    End Sub

    ''' <summary>
    ''' Closes the form without calling EinsatzExport, so no file is created or changed.
    ''' </summary>
    Private Sub btnAbbrechen_Click(sender As Object, e As EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub
End Class
