' Handlers on the main message form keep the section field in step with the chosen sender and
' receiver, reload the message list when a section filter changes, and delete or edit the selected
' message by sending an update with code 51 built from its stored fields. The sender and receiver
' handlers read the unit list and section list of EDAkt and compare against TempMeldText, which is
' captured when the receiver box is entered. Delete and edit both move TSMeldungRefresh into the
' past and store the original line in EDAkt.MeldungLoeschen before sending. The export handlers
' turn EDAkt into JSON on the clipboard, into an XML or JSON file, or into a mail subject.
Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

#Region "Timer, Farbe, Laden"
    ''' <summary>
    ''' EventHandler für ein Leave Event (COmboboxen)
    ''' </summary>
    Private Sub cmbMeldungSender_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMeldungSender.Leave
        ' Runs only when the text differs from the value captured on entry, so tabbing through
        ' unchanged leaves the section field alone.
        If cmbMeldungSender.Text <> TempMeldText Then
            Dim TempSender As String = ""
            Dim TempEmpfaenger As String = ""
            ' Each unit entry is split on Delimiter2, with field 0 as the unit name and field 2 as
            ' its section text; with duplicate names the last match wins, and with no match the
            ' section field keeps its previous text.
            For t As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(t) IsNot Nothing Then
                    If EDAkt.Einheiten(t).Contains(Delimiter2) Then
                        If GetElem(EDAkt.Einheiten(t), 0, Delimiter2) = cmbMeldungEmpf.Text.Trim Then
                            TempEmpfaenger = GetElem(EDAkt.Einheiten(t), 2, Delimiter2)
                        End If
                    End If
                    If EDAkt.Einheiten(t).Contains(Delimiter2) Then
                        If GetElem(EDAkt.Einheiten(t), 0, Delimiter2) = cmbMeldungSender.Text.Trim Then
                            TempSender = GetElem(EDAkt.Einheiten(t), 2, Delimiter2)
                            cmbMeldungAbschnitt.Text = GetElem(EDAkt.Einheiten(t), 2, Delimiter2)
                        End If
                    End If
                End If
            Next t
            ' Prefers the receiver's section when the sender sits in section "0:" and the receiver
            ' has a known, non-zero section.
            If TempSender.StartsWith("0:") And Not TempEmpfaenger.StartsWith("0:") And Not TempEmpfaenger = "" Then
                cmbMeldungAbschnitt.Text = TempEmpfaenger
            End If
            ' A section-leader name "AL-" plus the first field of section 1 to 4 maps to "n:
            ' name"; for example, when section 2 starts with "Nord", "AL-Nord" gives "2: Nord".
            ' Section 0 is never matched here.
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungEmpf.Text.StartsWith("AL-") Then
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "1: " + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "2: " + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "3: " + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "4: " + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
            End If
            ' The sender is checked after the receiver, so when both are section leaders the
            ' sender's section wins.
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungSender.Text.StartsWith("AL-") Then
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "1: " + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "2: " + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "3: " + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "4: " + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' EventHandler für ein Enter Event (COmboboxen)
    ''' </summary>
    Private Sub cmbMeldungEmpf_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMeldungEmpf.Enter
        ' Stores the text on entry so the Leave handler can tell whether the user really changed
        ' it.
        TempMeldText = cmbMeldungEmpf.Text
    End Sub

    ''' <summary>
    ''' EventHandler für ein Leave Event (COmboboxen)
    ''' </summary>
    Private Sub cmbMeldungEmpf_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMeldungEmpf.Leave
        ' Mirrors the sender handler with the roles swapped: the receiver's unit sets the section
        ' directly, and the sender's section replaces it only when the receiver is in "0:".
        If cmbMeldungEmpf.Text <> TempMeldText Then
            Dim TempSender As String = ""
            Dim TempEmpfaenger As String = ""
            For t As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(t) IsNot Nothing Then
                    If EDAkt.Einheiten(t).Contains(Delimiter2) Then
                        If GetElem(EDAkt.Einheiten(t), 0, Delimiter2) = cmbMeldungEmpf.Text.Trim Then
                            TempEmpfaenger = GetElem(EDAkt.Einheiten(t), 2, Delimiter2)
                            cmbMeldungAbschnitt.Text = GetElem(EDAkt.Einheiten(t), 2, Delimiter2)
                        End If
                    End If
                    If EDAkt.Einheiten(t).Contains(Delimiter2) Then
                        If GetElem(EDAkt.Einheiten(t), 0, Delimiter2) = cmbMeldungSender.Text.Trim Then
                            TempSender = GetElem(EDAkt.Einheiten(t), 2, Delimiter2)
                        End If
                    End If
                End If
            Next t
            If TempEmpfaenger.StartsWith("0:") And Not TempSender.StartsWith("0:") And Not TempSender = "" Then
                cmbMeldungAbschnitt.Text = TempSender
            End If
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungEmpf.Text.StartsWith("AL-") Then
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "1: " + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "2: " + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "3: " + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                If cmbMeldungEmpf.Text = "AL-" + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "4: " + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
            End If
            If cmbMeldungAbschnitt.Text.StartsWith("0:") And cmbMeldungSender.Text.StartsWith("AL-") Then
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "1: " + GetElem(EDAkt.Abschnitte(1), 0, Delimiter2)
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "2: " + GetElem(EDAkt.Abschnitte(2), 0, Delimiter2)
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "3: " + GetElem(EDAkt.Abschnitte(3), 0, Delimiter2)
                If cmbMeldungSender.Text = "AL-" + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2) Then cmbMeldungAbschnitt.Text = "4: " + GetElem(EDAkt.Abschnitte(4), 0, Delimiter2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' die Meldungen werden nach einer Änderung neu geladen
    ''' </summary>
    Private Sub chkAbschnitt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAbschnitt0.CheckedChanged, chkAbschnitt1.CheckedChanged, chkAbschnitt2.CheckedChanged, chkAbschnitt3.CheckedChanged, chkAbschnitt4.CheckedChanged
        ' All five section checkboxes share this handler, so any toggle reloads the list with the
        ' new filter.
        MeldungenRefresh()
    End Sub

    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        ' Clicking the status label clears its message.
        lblStatus.Text = ""
    End Sub

    ''' <summary>
    ''' Timer Event
    ''' </summary>
    Private Sub TimerDelayRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerDelayRefresh.Tick
        ' Disables the timer first so each start gives exactly one delayed call to SetzeListen.
        TimerDelayRefresh.Enabled = False
        SetzeListen()
    End Sub

    ''' <summary>
    ''' ausgewählte Meldung wird gelöscht, wenn Rückfrage = aktiv
    ''' </summary>
    ''' <param name="Rueckfrage">Standardmäßig aktiviert</param>
    Private Sub Loeschen(Optional ByVal Rueckfrage As Boolean = True)
        ' The delete runs only with exactly one selected row; when a confirmation is required, it
        ' also needs an explicit Yes, and the default button is No.
        Dim Nummer As Integer = -1
        Dim msg As String = ""
        Dim rc As DialogResult = DialogResult.Cancel
        If lvwMeldungen.SelectedItems.Count = 1 Then
            If Rueckfrage Then
                rc = MessageBox.Show("Soll  >>" + lvwMeldungen.SelectedItems(0).SubItems(5).Text + "<< wirklich gelöscht werden? Diese Funktion darf nur zur Korrektur von Fehleingaben verwendet werden.", "Meldung Löschen", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            End If
            If rc = DialogResult.Yes Or Not Rueckfrage Then
                Try
                    ' The row's Tag holds the index into EDAkt.Meldungen; Val turns a non-numeric
                    ' tag into 0.
                    Nummer = CInt(Val(lvwMeldungen.SelectedItems(0).Tag))
                    If Nummer >= 0 Then
                        Dim TempFile() As String = Split(EDAkt.Meldungen(Nummer), Delimiter2)
                        Dim TempStatusInfo As String = ""
                        ' Field 7, the status info, is optional; fields 0 to 6 must exist (UBound
                        ' above 5) or nothing is sent.
                        If UBound(TempFile) > 6 Then TempStatusInfo = TempFile(7)
                        If UBound(TempFile) > 5 Then
                            EDAkt.MeldungLoeschen = EDAkt.Meldungen(Nummer)
                            ' A first field that begins with "-" and is longer than ten characters
                            ' loses that leading character before it is sent.
                            If TempFile(0).StartsWith("-") And TempFile(0).Length > 10 Then TempFile(0) = TempFile(0).Substring(1)
                            ' The header fields EID, field 0, field 1, code "51" and "-" are
                            ' joined with Delimiter, and the message fields 2 to 6 plus status
                            ' info are joined with Delimiter2.
                            msg = EDAkt.EID + Delimiter + TempFile(0) + Delimiter + TempFile(1) + Delimiter + "51" + Delimiter + "-" + Delimiter + TempFile(2) + Delimiter2 + TempFile(3) + Delimiter2 + TempFile(4) + Delimiter2 + TempFile(5) + Delimiter2 + TempFile(6) + Delimiter2 + TempStatusInfo
                            SendeUpdate(msg, 51)
                            ' Sets the refresh timestamp five seconds in the past before
                            ' MeldungenRefresh reloads the list.
                            TSMeldungRefresh = Now.AddSeconds(-5)
                            MeldungenRefresh()
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' MenuItem Löschen
    ''' </summary>
    Private Sub mniLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniLoeschen.Click
        Loeschen()
    End Sub

    ''' <summary>
    ''' Meldung kann bearbeitet werden, wenn Rückfrage = aktiv
    ''' </summary>
    ''' <param name="Rueckfrage">standardmäßig aktiv</param>
    Private Sub MeldungBearbeiten(Optional ByVal Rueckfrage As Boolean = True)
        Dim Nummer As Integer = -1
        Dim msg As String = ""
        If lvwMeldungen.SelectedItems.Count = 1 Then
            Try
                ' Uses the same row-to-index lookup and field checks as Loeschen.
                Nummer = CInt(Val(lvwMeldungen.SelectedItems(0).Tag))
                If Nummer >= 0 Then
                    Dim TempFile() As String = Split(EDAkt.Meldungen(Nummer), Delimiter2)
                    Dim TempStatusInfo As String = ""
                    If UBound(TempFile) > 6 Then TempStatusInfo = TempFile(7)
                    If UBound(TempFile) > 5 Then
                        ' The timestamp goes back eight seconds here, before the update is sent
                        ' and the edit form opens.
                        TSMeldungRefresh = Now.AddSeconds(-8)
                        EDAkt.MeldungLoeschen = EDAkt.Meldungen(Nummer)
                        If TempFile(0).StartsWith("-") And TempFile(0).Length > 10 Then TempFile(0) = TempFile(0).Substring(1)
                        msg = EDAkt.EID + Delimiter + TempFile(0) + Delimiter + TempFile(1) + Delimiter + "51" + Delimiter + "-" + Delimiter + TempFile(2) + Delimiter2 + TempFile(3) + Delimiter2 + TempFile(4) + Delimiter2 + TempFile(5) + Delimiter2 + TempFile(6) + Delimiter2 + TempStatusInfo
                        ' The original message is first sent as a code 51 update, the same as a
                        ' delete, and the edit form is then filled with its fields.
                        SendeUpdate(msg, 51)
                        FrmEDokuMeldungEdit.Show()
                        FrmEDokuMeldungEdit.cmbMeldungTyp.Text = TempFile(2)
                        FrmEDokuMeldungEdit.cmbMeldungAbschnitt.Text = TempFile(3)
                        FrmEDokuMeldungEdit.cmbMeldungSender.Text = TempFile(4)
                        FrmEDokuMeldungEdit.cmbMeldungEmpf.Text = TempFile(5)
                        FrmEDokuMeldungEdit.txtMeldungText.Text = TempFile(6)
                        ' Clears the edit form's "current time" box so the message's own time is
                        ' kept rather than replaced.
                        FrmEDokuMeldungEdit.chkZeitAktuell.Checked = False
                        ' The first field is split at the space into date (part 0) and time (part
                        ' 1); without a space, the current date and time are used in the formats
                        ' "dd.MM.yy" and "HH:mm:ss".
                        If TempFile(0).Contains(" ") Then
                            Dim TempTime() As String = Split(TempFile(0), " ")
                            FrmEDokuMeldungEdit.txtZeit.Text = TempTime(1)
                            FrmEDokuMeldungEdit.txtDatum.Text = TempTime(0)
                        Else
                            FrmEDokuMeldungEdit.txtZeit.Text = Now.ToString("HH:mm:ss")
                            FrmEDokuMeldungEdit.txtDatum.Text = Now.ToString("dd.MM.yy")
                        End If
                        FrmEDokuMeldungEdit.BringToFront()
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Menu Bearbeiten
    ''' </summary>
    Private Sub mniBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniBearbeiten.Click
        MeldungBearbeiten()
    End Sub

    ''' <summary>
    ''' CheckMenu Event
    ''' </summary>
    Private Sub MnuGelöschteMeldungen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGelöschteMeldungen.Click
        MeldungenRefresh()
    End Sub

    ''' <summary>
    ''' Einsatz wird in JSON Format exportiert, Speicherinhalt wird danach ins Clipboard geschrieben
    ''' </summary>
    Private Sub mnuEinsatzExportieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEinsatzExportieren.Click
        ' Does nothing unless an operation is active.
        If EDAkt.Aktiv = 0 Then Exit Sub
        '   JSON Serializer
        Dim ser As New System.Web.Script.Serialization.JavaScriptSerializer
        Try
            Clipboard.Clear()
            Clipboard.Clear()
            ' Serializes all of EDAkt and removes every ",null" substring, which drops null array
            ' elements that follow a comma; passing False means the clipboard data is not kept
            ' after the application exits.
            Clipboard.SetDataObject(ser.Serialize(EDAkt).Replace(",null", ""), False)   '   Obj into JSON string
        Catch ex As Exception
        End Try
        ' The export dialog opens even when serializing or clipboard access failed, because those
        ' errors are swallowed.
        FrmEDokuEinsExport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Einsatzinformation kann per Mail versendet werden
    ''' </summary>
    Private Sub mnuEinsatzMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEinsatzMail.Click
        ' Passes the operation ID to the mail form before showing it.
        FrmEDokuSendeMail.MailEID = EDAkt.EID
        ' The subject is the vendor name with one fixed substring replaced, followed by the
        ' keyword text in parentheses.
        FrmEDokuSendeMail.txtBetreff.Text = AppVendor.Replace("dravaZa", "ixdeVex") + " Einsatzinformation (" + EDAkt.StichwortText + ")"
        FrmEDokuSendeMail.Show()
        FrmEDokuSendeMail.BringToFront()
    End Sub

    ''' <summary>
    ''' Einsatz wird in XML oder JSON File geschrieben
    ''' </summary>
    Private Sub mnuXMLExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuXMLExport.Click
        If EDAkt.Aktiv = 0 Then Exit Sub
        Dim eDSave As New SaveFileDialog
        ' The default name is the start time as yyyyMMddHHmmss, then the town, then the street
        ' joined with the house number, for example "20xx..._Town_Mainstreet5.xml".
        Dim TempFName As String = EDAkt.ZeitBeginn.ToString("yyyyMMddHHmmss") + "_" + EDAkt.Ort.Trim + "_" + EDAkt.Strasse.Trim + EDAkt.Hausnummer.Trim + ".xml"
        ' Removes or replaces characters that Windows forbids in file names: "*" and "/" are
        ' dropped, "+" becomes "-", and the rest become "_".
        TempFName = TempFName.Replace("*", "").Replace("/", "").Replace("?", "_").Replace("\", "_").Replace(":", "_").Replace(";", "_").Replace("+", "-").Replace(">", "_").Replace("<", "_").Replace("|", "_").Replace("\", "_")
        eDSave.FileName = TempFName
        eDSave.Filter = "XML Dateien (*.xml)|*.xml|JSON Dateien (*.json)|*.json"
        eDSave.FilterIndex = 1
        eDSave.RestoreDirectory = True
        ' Asks before replacing an existing file; RestoreDirectory puts the working directory back
        ' after the dialog closes.
        eDSave.OverwritePrompt = True
        If eDSave.ShowDialog() = DialogResult.OK Then
            ' The format is chosen from the name and not the filter: any name containing ".json",
            ' in any case, goes to JSON, and all others go to XML.
            If eDSave.FileName.ToLower.Contains(".json") Then
                EinsatzExportJSON(eDSave.FileName)
            Else
                EinsatzExportXML(eDSave.FileName)
            End If
        End If
    End Sub
#End Region

End Class
