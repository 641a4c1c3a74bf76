''' <summary>
''' Searches an online phone directory for people or businesses and lets the user attach a found
''' entry as owner, injured party or cost bearer to a mission record. A search builds a query URL
''' from the five text fields and downloads the result page. It then fetches the vCard behind each
''' result link through GetVcard and lists one formatted line per usable entry. The three assignment
''' buttons write the selected line either into the active record EDAkt or into the matching entry
''' of EinsatzColl, update any open mission window, and send an update through FrmEDoku.
''' EinsatzIDTelefon must be set before showing the form for the assignment buttons to be enabled.
''' </summary>
Public Class FrmEDokuTelefon

    ''' <summary>
    ''' Mission ID the results are assigned to. When it is empty, only the clipboard button is
    ''' enabled after a search. It is compared with EDAkt.EID to choose between updating the active
    ''' record and the stored collection.
    ''' </summary>
    Public EinsatzIDTelefon As String = ""

    '********************************
    Private Sub btnSuche_Click(sender As System.Object, e As System.EventArgs) Handles btnSuche.Click
        Cursor = Cursors.WaitCursor

        ' Base address that is put in front of the relative vCard links found in the result page.
        Dim st1 As String = "http://classic.11880.com"

        Dim urllokalapostrophe As String = FixURL(txtName.Text.Trim)
        Dim urlvorname As String = FixURL(txtVorname.Text.Trim)
        Dim urlortapostrophe As String = FixURL(txtOrt.Text.Trim)
        Dim urlstrassearapostrophe As String = FixURL(txtStrasse.Text.Trim)
        Dim urlnrapostrophe As String = FixURL(txtNr.Text.Trim)

        Dim st As String = "http://classic.11880.com/telefonbuch/index/search?method=searchSimple&location_id=&_dvform_posted=1&name=" & urllokalapostrophe & "&firstname=" & urlvorname & "&zipCity=" & urlortapostrophe & "&street=" & urlstrassearapostrophe & "&streetNumber=" & urlnrapostrophe & "&count=51"
        Dim rohling As String = ""

        Dim anzahl As Integer = 0

        ' All action buttons stay disabled until at least one vCard link has been processed, so a
        ' stale selection from an earlier search cannot be assigned.
        btnEigent.Enabled = False
        btnGesch.Enabled = False
        btnKostentr.Enabled = False
        btnClipboard.Enabled = False

        ' Two download attempts are made, the second with a longer timeout. If both fail, rohling
        ' stays empty and the length check below reports "Keine Einträge gefunden." after the
        ' error line.
        Try
            lstErgebnis.Items.Clear()
            lstErgebnis.Items.Add("Führe Internet-Abfrage aus, bitte warten...")
            lstErgebnis.Refresh()

            Dim w1 As New CGWebClient()
            w1.Timeout = 5000
            w1.Proxy = HTTPProxy
            rohling = w1.DownloadString(st)
            w1.Dispose()

        Catch excep As System.Exception
            Try
                Dim w2 As New CGWebClient()
                w2.Timeout = 7000
                w2.Proxy = HTTPProxy
                rohling = w2.DownloadString(st)
                w2.Dispose()
            Catch excep2 As System.Exception
                lstErgebnis.Items.Add("Fehler beim Internet-Zugriff!")
            End Try
        End Try

        Dim zeile1() As String

        Try
            If rohling.Length > 100 AndAlso rohling.Contains("vcf?entry") Then
                Dim i As Integer = 0
                Dim s As String = ""

                ' Splitting on the double quote character puts each quoted attribute value in its
                ' own element. For example, <a href="/x.vcf?entry=1"> yields "<a href=",
                ' "/x.vcf?entry=1" and ">", so link targets become whole elements.
                zeile1 = Split(rohling, Chr(34))
                ' Fewer than seven pieces means the page holds no quoted links to use, so it is
                ' treated as empty.
                If UBound(zeile1) > 5 Then
                    lstErgebnis.Items.Clear()

                    ' The first pass only counts matching links, so the user can be told the total
                    ' before the slow per-entry downloads start.
                    For j = LBound(zeile1) To UBound(zeile1)
                        If zeile1(j).Contains("vcf?entry") And zeile1(j).Length > 29 Then
                            anzahl = anzahl + 1
                        End If
                    Next

                    ' For example, 45 matching links give "Mind. 45 Einträge…", and the i < 30
                    ' guard in the second pass then stops after 30 fetches.
                    If anzahl > 30 Then
                        lstErgebnis.Items.Add("Mind. " & anzahl.ToString & " Einträge gefunden. Es werden nur die ersten 30 abgefragt...")
                        lstErgebnis.Refresh()
                    End If

                    For j = LBound(zeile1) To UBound(zeile1)
                        If zeile1(j).Contains("vcf?entry") And zeile1(j).Length > 29 And i < 30 Then
                            ' Each vCard is downloaded synchronously on the UI thread. DoEvents
                            ' lets the form repaint and react between fetches.
                            My.Application.DoEvents()
                            s = GetVcard(st1 & zeile1(j))
                            ' GetVcard returns an empty string for entries without a usable name
                            ' and address. Those are not listed, but i is still incremented, so
                            ' they count toward the limit of 30.
                            If s.Length > 5 Then
                                lstErgebnis.Items.Add(s)
                            End If
                            lstErgebnis.Refresh()
                            i = i + 1
                            If Not EinsatzIDTelefon = "" Then
                                btnEigent.Enabled = True
                                btnGesch.Enabled = True
                                btnKostentr.Enabled = True
                            End If
                            btnClipboard.Enabled = True
                        End If
                    Next
                Else
                    lstErgebnis.Items.Add("Keine Einträge gefunden.")
                    lstErgebnis.Refresh()
                End If
            Else
                lstErgebnis.Items.Add("Keine Einträge gefunden.")
                lstErgebnis.Refresh()
            End If
        Catch ex As Exception

        End Try

        ' The cursor is reset even after a parsing error, because the Try above swallows every
        ' exception. Items added before the error stay in the list.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Downloads one vCard, with a retry at a longer timeout, and reduces it to "Name, address,
    ''' phones". Any exception, including an address line with too few fields, lands in the outer
    ''' Catch and yields an empty string.
    ''' </summary>
    Private Function GetVcard(ByVal URL As String) As String
        Dim ergebnis As String = ""

        Try
            Dim wc As New CGWebClient()
            wc.Proxy = HTTPProxy
            wc.Timeout = 3500

            Dim st1 As String = ""

            Dim Name As String = ""

            Dim adresse As String = ""

            Dim festnetz As String = ""
            Dim handy As String = ""
            Dim fax As String = ""


            Dim zeile1() As String

            Try
                st1 = wc.DownloadString(URL)
                wc.Dispose()
            Catch ex As System.Exception
                Try
                    My.Application.DoEvents()
                    Dim wc2 As New CGWebClient()
                    wc2.Timeout = 4000
                    wc2.Proxy = HTTPProxy
                    st1 = wc2.DownloadString(URL)
                    wc2.Dispose()
                Catch ex2 As System.Exception

                End Try
            End Try



            ' The vCard is split on CRLF line breaks. A failed download leaves st1 empty, so every
            ' field stays empty and the result is an empty string.
            If Not st1 Is Nothing AndAlso st1.Contains(vbCrLf) Then
                zeile1 = Split(st1, vbCrLf)
                For lv1 = LBound(zeile1) To UBound(zeile1)

                    If zeile1(lv1).StartsWith("TEL;") And zeile1(lv1).Contains(";VOICE;") And zeile1(lv1).Contains("PRINTABLE:") Then
                        ' Takes the text after "PRINTABLE:", turns the country prefix into a
                        ' leading zero and spaces into slashes. "+49 30 123456" becomes "030
                        ' 123456" and then "030/123456". If several matching lines exist, the last
                        ' one wins.
                        festnetz = Replace(Split(zeile1(lv1), "PRINTABLE:")(1), "+49 ", "0").Trim
                        festnetz = Replace(festnetz, " ", "/")
                    End If

                    If zeile1(lv1).StartsWith("TEL;") And zeile1(lv1).Contains(";CELL;") And zeile1(lv1).Contains("PRINTABLE:") Then
                        handy = Replace(Split(zeile1(lv1), "PRINTABLE:")(1), "+49 ", "0").Trim
                        handy = Replace(handy, " ", "/")
                    End If
                    If zeile1(lv1).StartsWith("TEL;") And zeile1(lv1).Contains(";FAX;") And zeile1(lv1).Contains("PRINTABLE:") Then
                        fax = Replace(Split(zeile1(lv1), "PRINTABLE:")(1), "+49 ", "0").Trim
                        ' Fax numbers get the same formatting plus a "Fax: " prefix, so they stay
                        ' recognisable when they stand in for the phone number below.
                        fax = "Fax: " & Replace(fax, " ", "/")
                    End If

                    ' Splits the part after "PRINTABLE:" on semicolons and joins elements 2 and 3.
                    ' For example, "a;b;Hauptstr. 1;12345 Ort" gives "Hauptstr. 1, 12345 Ort".
                    If zeile1(lv1).StartsWith("ADR;") And zeile1(lv1).Contains(";POSTAL") And zeile1(lv1).Contains("PRINTABLE:") Then
                        Dim zeile As String() = Split(zeile1(lv1), "PRINTABLE:")

                        If zeile(1).Contains(";") Then
                            Dim zeile2 As String() = Split(zeile(1), ";")
                            adresse = zeile2(2).Trim & ", " & zeile2(3).Trim
                        End If
                    End If

                    ' Removes the "FN:" prefix and the words "Firma ", "Herr " and "Frau ",
                    ' collapsing double spaces between steps. "Frau  X Y" becomes "Frau X Y" after
                    ' the first collapse and "X Y" after the title is removed.
                    If zeile1(lv1).StartsWith("FN:") And zeile1(lv1).Length > 4 Then

                        Name = zeile1(lv1).Substring(3)
                        Name = Replace(Name, "Firma ", "")
                        Name = Name.Trim
                        Name = Replace(Name, "  ", " ")
                        Name = Replace(Name, "Herr ", "")
                        Name = Replace(Name, "Frau ", "")
                        Name = Replace(Name, "  ", " ")
                        Name = Replace(Name, "  ", " ")

                    End If

                Next

                ' When there is no landline, the mobile number takes its place, so it is not
                ' listed twice by the join below.
                If festnetz.Trim = "" And handy.Length > 5 Then
                    festnetz = handy
                    handy = ""
                End If

                If festnetz.Length > 5 And handy.Length > 5 Then
                    festnetz = festnetz & ", " & handy
                End If

                ' The fax number is only used when no phone number of at least five characters is
                ' left.
                If festnetz.Trim.Length < 5 And fax.Trim.Length > 5 Then
                    festnetz = fax
                End If

            End If

            ' Entries need an address longer than 10 characters and a name longer than 5
            ' characters. A phone number is not required, so the line can end with ", ".
            If adresse.Trim.Length > 10 And Name.Trim.Length > 5 Then
                ergebnis = Name & ", " & adresse & ", " & festnetz
            Else
                ergebnis = ""
            End If

        Catch excep As System.Exception
            ergebnis = ""
        End Try

        Return ergebnis
    End Function

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub FrmEDokuTelefon_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Only location fields are prefilled from an active record. The name fields are left for
        ' the user.
        If EDAkt.Aktiv = 1 Then
            txtOrt.Text = EDAkt.Ort
            txtStrasse.Text = EDAkt.Strasse
            txtNr.Text = EDAkt.Hausnummer
        End If

    End Sub

    Private Sub btnClipboard_Click(sender As System.Object, e As System.EventArgs) Handles btnClipboard.Click
        ' Nothing is copied unless exactly one result line is selected.
        If lstErgebnis.SelectedItems.Count = 1 Then
            Clipboard.SetText(lstErgebnis.SelectedItem.ToString)
        End If
    End Sub

    Private Sub btnEigent_Click(sender As System.Object, e As System.EventArgs) Handles btnEigent.Click
        If lstErgebnis.SelectedItems.Count = 1 Then
            ' For the active record, an unchanged value is skipped so that no redundant update is
            ' sent. Otherwise the record, the text box on FrmEDoku and update code 22 are handled
            ' together. EDAkt keeps the untrimmed text, while the text box gets the trimmed text.
            If EDAkt.EID = EinsatzIDTelefon Then
                If EDAkt.AdrEigentuemer = lstErgebnis.SelectedItem.ToString Then
                    'skip...
                Else
                    EDAkt.AdrEigentuemer = (lstErgebnis.SelectedItem.ToString)
                    FrmEDoku.txtEigentümer.Text = (lstErgebnis.SelectedItem.ToString).Trim
                    FrmEDoku.SendeUpdate(22)
                End If
            Else
                If EinsatzColl.Contains(EinsatzIDTelefon) Then
                    Dim ecd As EDokuClass = CType(EinsatzColl.Item(EinsatzIDTelefon), EDokuClass)
                    ecd.AdrEigentuemer = (lstErgebnis.SelectedItem.ToString).Trim
                    ' The stored entry is replaced by removing it and adding it again under its
                    ' EID key.
                    EinsatzColl.Remove(ecd.EID)
                    EinsatzColl.Add(ecd, ecd.EID)
                End If

                ' Open mission windows are found by their Tag holding the mission ID. Any child
                ' window with a matching Tag is cast to FrmTEL_Einsatz.
                If FrmTEL_Master.Visible = True Then
                    Dim forms() As Form = FrmTEL_MDI.MdiChildren
                    For Each frm As Form In forms
                        If Not frm.Tag Is Nothing Then
                            If frm.Tag.ToString = EinsatzIDTelefon Then
                                CType(frm, MITARO.FrmTEL_Einsatz).txtEigentümer.Text = lstErgebnis.SelectedItem.ToString
                            End If
                        End If
                    Next
                End If

                ' For a mission that is not the active record, the update call carries the mission
                ' ID, code 22 and the trimmed value explicitly.
                FrmEDoku.SendeUpdate(EinsatzIDTelefon, 22, (lstErgebnis.SelectedItem.ToString).Trim, "+", "")
            End If
        End If
    End Sub

    Private Sub btnGesch_Click(sender As System.Object, e As System.EventArgs) Handles btnGesch.Click
        If lstErgebnis.SelectedItems.Count = 1 Then
            ' Same flow as the owner button, but for the injured-party address, with update code
            ' 23.
            If EDAkt.EID = EinsatzIDTelefon Then
                If EDAkt.AdrGeschaedigter = lstErgebnis.SelectedItem.ToString Then
                    'skip...
                Else
                    EDAkt.AdrGeschaedigter = (lstErgebnis.SelectedItem.ToString)
                    FrmEDoku.txtGeschädigter.Text = (lstErgebnis.SelectedItem.ToString).Trim
                    FrmEDoku.SendeUpdate(23)
                End If
            Else
                If EinsatzColl.Contains(EinsatzIDTelefon) Then
                    Dim ecd As EDokuClass = CType(EinsatzColl.Item(EinsatzIDTelefon), EDokuClass)
                    ecd.AdrGeschaedigter = (lstErgebnis.SelectedItem.ToString).Trim
                    EinsatzColl.Remove(ecd.EID)
                    EinsatzColl.Add(ecd, ecd.EID)
                End If

                If FrmTEL_Master.Visible = True Then
                    Dim forms() As Form = FrmTEL_MDI.MdiChildren
                    For Each frm As Form In forms
                        If Not frm.Tag Is Nothing Then
                            If frm.Tag.ToString = EinsatzIDTelefon Then
                                CType(frm, MITARO.FrmTEL_Einsatz).txtGeschädigter.Text = (lstErgebnis.SelectedItem.ToString)
                            End If
                        End If
                    Next
                End If
                FrmEDoku.SendeUpdate(EinsatzIDTelefon, 23, (lstErgebnis.SelectedItem.ToString).Trim, "+", "")
            End If
        End If
    End Sub

    Private Sub btnKostentr_Click(sender As System.Object, e As System.EventArgs) Handles btnKostentr.Click
        If lstErgebnis.SelectedItems.Count = 1 Then
            ' Same flow as the owner button, but for the cost-bearer address, with update code 24.
            If EDAkt.EID = EinsatzIDTelefon Then
                If EDAkt.AdrKostentraeger = lstErgebnis.SelectedItem.ToString Then
                    'skip...
                Else
                    EDAkt.AdrKostentraeger = (lstErgebnis.SelectedItem.ToString)
                    FrmEDoku.txtKostenträger.Text = (lstErgebnis.SelectedItem.ToString).Trim
                    FrmEDoku.SendeUpdate(24)
                End If
            Else
                If EinsatzColl.Contains(EinsatzIDTelefon) Then
                    Dim ecd As EDokuClass = CType(EinsatzColl.Item(EinsatzIDTelefon), EDokuClass)
                    ecd.AdrKostentraeger = (lstErgebnis.SelectedItem.ToString).Trim
                    EinsatzColl.Remove(ecd.EID)
                    EinsatzColl.Add(ecd, ecd.EID)
                End If

                If FrmTEL_Master.Visible = True Then
                    Dim forms() As Form = FrmTEL_MDI.MdiChildren
                    For Each frm As Form In forms
                        If Not frm.Tag Is Nothing Then
                            If frm.Tag.ToString = EinsatzIDTelefon Then
                                CType(frm, MITARO.FrmTEL_Einsatz).txtKostenträger.Text = (lstErgebnis.SelectedItem.ToString)
                            End If
                        End If
                    Next
                End If
                FrmEDoku.SendeUpdate(EinsatzIDTelefon, 24, (lstErgebnis.SelectedItem.ToString).Trim, "+", "")
            End If
        End If
    End Sub

    Private Sub btnLoeschen_Click(sender As System.Object, e As System.EventArgs) Handles btnLoeschen.Click
        ' Only the search fields are cleared. The result list and the button states stay as they
        ' were.
        txtName.Text = ""
        txtVorname.Text = ""
        txtOrt.Text = ""
        txtStrasse.Text = ""
        txtNr.Text = ""
    End Sub
End Class
