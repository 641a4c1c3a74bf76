' Runs the unit editor of the deployment documentation form. Selecting a vehicle in lvwFMS looks
' it up in FMScoll, loads its matching EDAkt.Einheiten record through GetEinhAktuellEd into the
' editor fields, and stores a snapshot string from GetEinhAktuell in EinheitAktuell. Later edits
' rebuild that string and compare it with the snapshot to decide whether btnOK is enabled. The
' snapshot must be taken after the fields are filled, or every selection would look like an
' unsaved change. The assign button writes new records into free EDAkt.Einheiten slots. AddEinheit
' adds units by name or ISSI and moves calls from other threads onto the UI thread.
Imports System.Drawing.Imaging
Imports System.Math
Imports System.IO.Compression

Partial Public Class FrmEDokuEinheiten
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both Click and SelectedIndexChanged. The assign button only needs some selection,
    ''' but the editor is loaded only when exactly one item is selected, so a multi-selection leaves
    ''' the editor unchanged.
    ''' </summary>
    Private Sub lvwFMS_Click(sender As Object, e As EventArgs) Handles lvwFMS.Click, lvwFMS.SelectedIndexChanged
        If lvwFMS.SelectedItems.Count > 0 Then
            btnZuTELEinsatz.Enabled = True
        Else
            btnZuTELEinsatz.Enabled = False
        End If
        If lvwFMS.SelectedItems.Count = 1 Then
            ' The item Tag holds the FMScoll key. It is also shown as the FMS value in txtFMS.
            Dim lvwKey As String = lvwFMS.SelectedItems.Item(0).Tag.ToString
            If lvwKey.Trim <> "" Then
                If FMScoll.Contains(lvwKey) Then
                    Dim v As FahrzeugClass = DirectCast(FMScoll(lvwKey), FahrzeugClass)
                    cmbRufname.Text = ""
                    txtFMS.Text = ""
                    txtInfo.Text = ""
                    txtStaerke.Text = ""
                    txtKm.Text = ""
                    txtAGT.Text = ""
                    mtxtS1Zeit.Text = ""
                    mtxtS2Zeit.Text = ""
                    mtxtS3Zeit.Text = ""
                    mtxtS4Zeit.Text = ""
                    mtxtS7Zeit.Text = ""
                    mtxtS8Zeit.Text = ""
                    mtxtZuZeit.Text = ""
                    mtxtUeZeit.Text = ""
                    lblS1Zeit.Text = ""
                    lblS2Zeit.Text = ""
                    lblS3Zeit.Text = ""
                    lblS4Zeit.Text = ""
                    lblS7Zeit.Text = ""
                    lblS8Zeit.Text = ""
                    ' GetEinhAktuellEd clears the time boxes itself and refills them from the
                    ' stored record, so it overwrites the clearing just above. If the vehicle has
                    ' no record, the boxes stay blank.
                    EinheitAktuellEd = GetEinhAktuellEd(v.Funkrufname.Trim)
                    cmbRufname.Text = v.Funkrufname.Trim
                    If cmbRufname.Text = "" Then cmbRufname.Text = NameFMS(v.FMS)
                    txtFMS.Text = lvwKey
                    txtInfo.Text = v.Info
                    ' Each status time label is shown only if the time is under 960 minutes (16
                    ' hours) old and, except for status 3, later than the status 3 time. Example:
                    ' S1 = 10:00, S3 = 09:00, S4 = 08:00 and now 12:00 gives 120 minutes and S1
                    ' later than both, so "10:00" is shown. With S3 = 11:00 the label stays empty.
                    If Now.Subtract(v.Status1Zeit).TotalMinutes < 60 * 16 And v.Status1Zeit > v.Status3Zeit And v.Status1Zeit > v.Status4Zeit Then lblS1Zeit.Text = v.Status1Zeit.ToString("HH:mm") Else lblS1Zeit.Text = ""
                    If Now.Subtract(v.Status2Zeit).TotalMinutes < 60 * 16 And v.Status2Zeit > v.Status3Zeit Then lblS2Zeit.Text = v.Status2Zeit.ToString("HH:mm") Else lblS2Zeit.Text = ""
                    If Now.Subtract(v.Status3Zeit).TotalMinutes < 60 * 16 Then lblS3Zeit.Text = v.Status3Zeit.ToString("HH:mm") Else lblS3Zeit.Text = ""
                    If Now.Subtract(v.Status4Zeit).TotalMinutes < 60 * 16 And v.Status4Zeit > v.Status3Zeit Then lblS4Zeit.Text = v.Status4Zeit.ToString("HH:mm") Else lblS4Zeit.Text = ""
                    If Now.Subtract(v.Status7Zeit).TotalMinutes < 60 * 16 And v.Status7Zeit > v.Status3Zeit Then lblS7Zeit.Text = v.Status7Zeit.ToString("HH:mm") Else lblS7Zeit.Text = ""
                    If Now.Subtract(v.Status8Zeit).TotalMinutes < 60 * 16 And v.Status8Zeit > v.Status3Zeit Then lblS8Zeit.Text = v.Status8Zeit.ToString("HH:mm") Else lblS8Zeit.Text = ""
                    ' The button is set after all field assignments, so its state no longer
                    ' depends on the TextChanged checks those assignments raised against the
                    ' previous snapshot.
                    btnOK.BackColor = Color.Yellow
                    btnOK.Enabled = True
                    ' The image is first centred at its own size and switched to Zoom only when it
                    ' is wider or taller than the box. Small icons are therefore never scaled up.
                    If v.IconEMfile.Trim <> "" Then
                        pbEM.SizeMode = PictureBoxSizeMode.CenterImage
                        pbEM.Image = Form1.IconGet(v.IconEMfile, v.FMS, False)
                        If pbEM.Image.Width > pbEM.Width Or pbEM.Image.Height > pbEM.Height Then
                            pbEM.SizeMode = PictureBoxSizeMode.Zoom
                        End If
                        pbEM.Visible = True
                    Else
                        pbEM.Image = Nothing
                        pbEM.Visible = False
                    End If
                    If v.IconTZfile.Trim <> "" Then
                        pbTZ.SizeMode = PictureBoxSizeMode.CenterImage
                        pbTZ.Image = Form1.IconGet(v.IconTZfile, v.FMS, False)
                        If pbTZ.Image.Width > pbTZ.Width Or pbTZ.Image.Height > pbTZ.Height Then
                            pbTZ.SizeMode = PictureBoxSizeMode.Zoom
                        End If
                        pbTZ.Visible = True
                    Else
                        pbTZ.Image = Nothing
                        pbTZ.Visible = False
                    End If
                    ' Snapshot of the freshly loaded fields. txtFeld_TextChanged compares against
                    ' it to detect edits.
                    EinheitAktuell = GetEinhAktuell()
                End If
            End If
        End If
    End Sub

    Private Sub btnShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAll.Click
        Try
            ' The caption names the mode a click would switch to, so it reads "Nur Aktive" while
            ' all vehicles are shown. Any exception during the refresh is swallowed.
            ZeigeAlleFMS = Not ZeigeAlleFMS
            If ZeigeAlleFMS = True Then
                btnShowAll.Text = "Nur Aktive"
            Else
                btnShowAll.Text = "Alle Fzg"
            End If

            UpdateListViewFMS()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmbAbschnitt_Enter(sender As Object, e As EventArgs) Handles cmbAbschnitt.Enter
        ' Records the section text at focus entry in locTextEnterLeave.
        locTextEnterLeave = cmbAbschnitt.Text
    End Sub
    ''' <summary>
    ''' A single click stamps the current time only when the masked box trims to fewer than four
    ''' characters, such as an empty mask that trims to ":". The double-click handler below
    ''' overwrites unconditionally. Both also set the matching DateTime on EinheitAktuellEd. The
    ''' same pattern repeats for S2 to S8, Zu and Ue.
    ''' </summary>
    Private Sub lblZeitS1_Click(sender As Object, e As EventArgs) Handles lblZeitS1.Click
        If mtxtS1Zeit.Text.Trim.Length < 4 Then
            mtxtS1Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS1 = Now
        End If
    End Sub
    Private Sub lblZeitS1_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitS1.DoubleClick
        mtxtS1Zeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeS1 = Now
    End Sub

    Private Sub lblZeitS2_Click(sender As Object, e As EventArgs) Handles lblZeitS2.Click
        If mtxtS2Zeit.Text.Trim.Length < 4 Then
            mtxtS2Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS2 = Now
        End If
    End Sub
    Private Sub lblZeitS2_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitS2.DoubleClick
        mtxtS2Zeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeS2 = Now
    End Sub

    Private Sub lblZeitS3_Click(sender As Object, e As EventArgs) Handles lblZeitS3.Click
        If mtxtS3Zeit.Text.Trim.Length < 4 Then
            mtxtS3Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS3 = Now
        End If
    End Sub
    Private Sub lblZeitS3_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitS3.DoubleClick
        mtxtS3Zeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeS3 = Now
    End Sub

    Private Sub lblZeitS4_Click(sender As Object, e As EventArgs) Handles lblZeitS4.Click
        If mtxtS4Zeit.Text.Trim.Length < 4 Then
            mtxtS4Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS4 = Now
        End If
    End Sub
    Private Sub lblZeitS4_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitS4.DoubleClick
        mtxtS4Zeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeS4 = Now
    End Sub

    Private Sub lblZeitS7_Click(sender As Object, e As EventArgs) Handles lblZeitS7.Click
        If mtxtS7Zeit.Text.Trim.Length < 4 Then
            mtxtS7Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS7 = Now
        End If
    End Sub
    Private Sub lblZeitS7_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitS7.DoubleClick
        mtxtS7Zeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeS7 = Now
    End Sub

    Private Sub lblZeitS8_Click(sender As Object, e As EventArgs) Handles lblZeitS8.Click
        If mtxtS8Zeit.Text.Trim.Length < 4 Then
            mtxtS8Zeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeS8 = Now
        End If
    End Sub
    Private Sub lblZeitS8_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitS8.DoubleClick
        mtxtS8Zeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeS8 = Now
    End Sub


    ''' <summary>
    ''' mtxtZuZeit and mtxtUeZeit are not in txtFeld_TextChanged's Handles list, so stamping these
    ''' two alone does not re-evaluate btnOK.
    ''' </summary>
    Private Sub lblZeitZu_Click(sender As Object, e As EventArgs) Handles lblZeitZu.Click
        If mtxtZuZeit.Text.Trim.Length < 4 Then
            mtxtZuZeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeZugeteilt = Now
        End If
    End Sub
    Private Sub lblZeitZu_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitZu.DoubleClick
        mtxtZuZeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeZugeteilt = Now
    End Sub

    Private Sub lblZeitUe_Click(sender As Object, e As EventArgs) Handles lblZeitUe.Click
        If mtxtUeZeit.Text.Trim.Length < 4 Then
            mtxtUeZeit.Text = Now.ToString("HH:mm")
            EinheitAktuellEd.DateTimeUebermittelt = Now
        End If
    End Sub
    Private Sub lblZeitUe_DoubleClick(sender As Object, e As EventArgs) Handles lblZeitUe.DoubleClick
        mtxtUeZeit.Text = Now.ToString("HH:mm")
        EinheitAktuellEd.DateTimeUebermittelt = Now
    End Sub


    ''' <summary>
    ''' Builds the comparison string in the same field order as an EDAkt.Einheiten record: name,
    ''' strength, section, FMS, info, km, S3, S4, S1, S2, S7, S8, Zu, Ue, AGT. Index 6 is therefore
    ''' S3, not S1.
    ''' </summary>
    Private Function GetEinhAktuell() As String
        Dim l1, l2, l3, l4, l7, l8, lZu, lUe As String
        l3 = mtxtS3Zeit.Text.Trim
        ' An empty masked time box still yields the literal mask separator ":", so it is
        ' normalised to an empty string. Otherwise an untouched box would differ from a record's
        ' empty field.
        If l3 = ":" Then l3 = ""
        l4 = mtxtS4Zeit.Text.Trim
        If l4 = ":" Then l4 = ""
        l1 = mtxtS1Zeit.Text.Trim
        If l1 = ":" Then l1 = ""
        l2 = mtxtS2Zeit.Text.Trim
        If l2 = ":" Then l2 = ""
        l7 = mtxtS7Zeit.Text.Trim
        If l7 = ":" Then l7 = ""
        l8 = mtxtS8Zeit.Text.Trim
        If l8 = ":" Then l8 = ""
        lZu = mtxtZuZeit.Text.Trim
        If lZu = ":" Then lZu = ""
        lUe = mtxtUeZeit.Text.Trim
        If lUe = ":" Then lUe = ""
        ' AGT is appended untrimmed, unlike every other field.
        Return cmbRufname.Text.Trim & Delimiter2 & txtStaerke.Text.Trim & Delimiter2 & cmbAbschnitt.Text.Trim & Delimiter2 & txtFMS.Text.Trim & Delimiter2 & txtInfo.Text.Trim & Delimiter2 & txtKm.Text.Trim & Delimiter2 & l3 & Delimiter2 & l4 & Delimiter2 & l1 & Delimiter2 & l2 & Delimiter2 & l7 & Delimiter2 & l8 & Delimiter2 & lZu & Delimiter2 & lUe & Delimiter2 & txtAGT.Text
    End Function
    ''' <summary>
    ''' Parses the stored unit record whose first field equals the trimmed name and fills the time
    ''' boxes as a side effect. The loop does not stop at a match, so each later matching record
    ''' overwrites the fields it carries. With no match, an empty EDokuFahrzeugClass is returned.
    ''' </summary>
    Private Function GetEinhAktuellEd(Rufname As String) As EDokuFahrzeugClass
        Dim strArr() As String
        Dim EinhNeu As New EDokuFahrzeugClass
        mtxtS1Zeit.Text = ""
        mtxtS2Zeit.Text = ""
        mtxtS3Zeit.Text = ""
        mtxtS4Zeit.Text = ""
        mtxtS7Zeit.Text = ""
        mtxtS8Zeit.Text = ""
        mtxtZuZeit.Text = ""
        mtxtUeZeit.Text = ""
        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(i) IsNot Nothing Then
                If EDAkt.Einheiten(i).Trim <> "" Then
                    strArr = EDAkt.Einheiten(i).Split(Delimiter2)
                    ' At least six fields (indexes 0 to 5) are required before anything is read.
                    ' Time fields need at least ten, and each later field is read only when the
                    ' record is long enough. Example: a record with UBound 9 fills S3, S4, S1 and
                    ' S2, skips S7, S8, Zu and Ue, and gets an empty AGT.
                    If UBound(strArr) > 4 Then
                        If strArr(0) = Rufname.Trim Then
                            EinhNeu.Name = strArr(0)
                            EinhNeu.Staerke = strArr(1)
                            EinhNeu.Abschnitt = strArr(2)
                            EinhNeu.FMS = strArr(3)
                            EinhNeu.Info = strArr(4)
                            EinhNeu.Km = strArr(5)
                            ' A unit with a stored record is always marked as deployed here.
                            EinhNeu.ImEinsatz = 1
                            ' An empty section falls back to "0: " plus the first element of the
                            ' first entry in EDAkt.Abschnitte. btnZuTELEinsatz_Click writes the
                            ' same default.
                            If EinhNeu.Abschnitt = "" Then EinhNeu.Abschnitt = "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2)
                            ' Fields 6 to 9 are read together, so a record with six to nine fields
                            ' gets no times at all.
                            If UBound(strArr) > 8 Then
                                EinhNeu.ZeitS3 = strArr(6)
                                EinhNeu.DateTimeS3 = XDate(strArr(6))
                                mtxtS3Zeit.Text = XDateStr(strArr(6), "HH:mm")
                                EinhNeu.ZeitS4 = strArr(7)
                                EinhNeu.DateTimeS4 = XDate(strArr(7))
                                mtxtS4Zeit.Text = XDateStr(strArr(7), "HH:mm")
                                EinhNeu.ZeitS1 = strArr(8)
                                EinhNeu.DateTimeS1 = XDate(strArr(8))
                                mtxtS1Zeit.Text = XDateStr(strArr(8), "HH:mm")
                                EinhNeu.ZeitS2 = strArr(9)
                                EinhNeu.DateTimeS2 = XDate(strArr(9))
                                mtxtS2Zeit.Text = XDateStr(strArr(9), "HH:mm")
                                If UBound(strArr) > 9 Then
                                    EinhNeu.ZeitS7 = strArr(10)
                                    EinhNeu.DateTimeS7 = XDate(strArr(10))
                                    mtxtS7Zeit.Text = XDateStr(strArr(10), "HH:mm")
                                End If
                                If UBound(strArr) > 10 Then
                                    EinhNeu.ZeitS8 = strArr(11)
                                    EinhNeu.DateTimeS8 = XDate(strArr(11))
                                    mtxtS8Zeit.Text = XDateStr(strArr(11), "HH:mm")
                                End If
                                If UBound(strArr) > 11 Then
                                    EinhNeu.ZeitZu = strArr(12)
                                    EinhNeu.DateTimeZugeteilt = XDate(strArr(12))
                                    mtxtZuZeit.Text = XDateStr(strArr(12), "HH:mm")
                                End If
                                If UBound(strArr) > 12 Then
                                    EinhNeu.ZeitUe = strArr(13)
                                    EinhNeu.DateTimeUebermittelt = XDate(strArr(13))
                                    mtxtUeZeit.Text = XDateStr(strArr(13), "HH:mm")
                                End If

                            End If
                            ' AGT (index 14) and the S6 time (index 15) do not depend on the time
                            ' block check above. S6 has no text box and is only stored in the
                            ' returned object.
                            If UBound(strArr) > 13 Then
                                EinhNeu.AGT = strArr(14)
                            Else
                                EinhNeu.AGT = ""
                            End If
                            If UBound(strArr) > 14 Then
                                EinhNeu.ZeitS6 = strArr(15)
                                EinhNeu.DateTimeS6 = XDate(strArr(15))
                            End If
                        End If
                    End If
                End If
            End If
        Next
        Return EinhNeu
    End Function
    ''' <summary>
    ''' Without a radio name nothing can be saved, so the button is disabled regardless of other
    ''' edits. Otherwise it is enabled only while the rebuilt string differs from the snapshot.
    ''' Typing a change and then reverting it disables the button again.
    ''' </summary>
    Private Sub txtFeld_TextChanged(sender As Object, e As EventArgs) Handles cmbAbschnitt.TextChanged, txtStaerke.TextChanged, txtFMS.TextChanged, txtInfo.TextChanged, txtKm.TextChanged, mtxtS3Zeit.TextChanged, mtxtS1Zeit.TextChanged, mtxtS4Zeit.TextChanged, mtxtS2Zeit.TextChanged, mtxtS8Zeit.TextChanged, mtxtS7Zeit.TextChanged, txtAGT.TextChanged
        If cmbRufname.Text.Trim = "" Then

            btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnOK.Enabled = False

        Else
            If EinheitAktuell <> GetEinhAktuell() Then
                btnOK.BackColor = Color.Yellow
                btnOK.Enabled = True
            Else
                btnOK.BackColor = Color.FromKnownColor(KnownColor.Control)
                btnOK.Enabled = False
            End If
        End If
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' The list is rebuilt on every keystroke in the filter box.
        UpdateListViewFMS()
    End Sub

    ''' <summary>
    ''' Adds every selected vehicle to the active documentation as a unit, unless a record with its
    ''' name already exists.
    ''' </summary>
    Private Sub btnZuTELEinsatz_Click(sender As Object, e As EventArgs) Handles btnZuTELEinsatz.Click
        If lvwFMS.SelectedItems.Count >= 1 Then
            For i As Integer = 0 To lvwFMS.SelectedItems.Count - 1
                Dim lvwKey As String = lvwFMS.SelectedItems.Item(i).Tag.ToString
                If lvwKey.Trim <> "" Then
                    If FMScoll.Contains(lvwKey) Then
                        Dim v As FahrzeugClass = DirectCast(FMScoll(lvwKey), FahrzeugClass)
                        Dim l As String = v.Funkrufname.Trim
                        ' A vehicle without a radio name falls back to NameFMS of its FMS code. If
                        ' both are empty, the vehicle is skipped.
                        If l = "" Then l = NameFMS(v.FMS)

                        If EDAkt.Aktiv > 0 And l <> "" Then
                            Dim EinhNum As Integer = -1
                            Dim FreieEinhNum As Integer = -1
                            ' The scan ends at the first record whose first field matches the
                            ' name. A free slot is remembered only if it comes before that point,
                            ' and only the first empty or Nothing slot counts.
                            For iEDN As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                                If EDAkt.Einheiten(iEDN) IsNot Nothing AndAlso GetElem(EDAkt.Einheiten(iEDN), 0, Delimiter2) = l Then
                                    EinhNum = iEDN
                                    Exit For
                                End If
                                If (EDAkt.Einheiten(iEDN) Is Nothing OrElse EDAkt.Einheiten(iEDN).Trim = "") And FreieEinhNum < 0 Then
                                    FreieEinhNum = iEDN
                                End If
                            Next
                            ' With neither an existing record nor a free slot, the vehicle is not
                            ' added.
                            If EinhNum < 0 And FreieEinhNum >= 0 Then
                                Dim l1 As String = "+"
                                ' Builds a 14-field record: name, empty strength, default section,
                                ' FMS, info, five empty fields (km, S3, S4, S1 and, at index 9, S2
                                ' set to now), two empty fields (S7, S8), Zu at index 12 set to
                                ' one minute before now, and an empty Ue. GetEinhAktuellEd reads
                                ' it back with those indexes.
                                EDAkt.Einheiten(FreieEinhNum) = l & Delimiter2 & Delimiter2 & "0: " & GetElem(EDAkt.Abschnitte(0), 0, Delimiter2) & Delimiter2 & v.FMS & Delimiter2 & v.Info & Delimiter2 & Delimiter2 & Delimiter2 & Delimiter2 & Delimiter2 & XDate(Now) & Delimiter2 & Delimiter2 & Delimiter2 & XDate(Now.AddMinutes(-1)) & Delimiter2
                                ' The new record is passed on to FrmEDoku.SendeUpdate with code 42
                                ' and the "+" marker.
                                FrmEDoku.SendeUpdate(42, EDAkt.Einheiten(FreieEinhNum), l1)
                            End If
                            ' These change flags and the timestamp are set whenever the
                            ' documentation is active and the name is non-empty, even if no record
                            ' was written. The flag name comes from cmbRufname, not from the added
                            ' vehicle.
                            edChangedPersEinh = 1
                            edChangedPersEinhF = cmbRufname.Text.Trim
                            UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
                        End If
                    End If
                End If
            Next
            ' The main list is refreshed once after all selected vehicles have been processed.
            UpdateListView()
        End If

    End Sub

    Delegate Sub AddEinheitDelegate(ByVal F As String)
    Public Sub AddEinheit(ByVal F As String)
        ' Calls from other threads are re-dispatched synchronously to the UI thread with Invoke,
        ' because the code below ends in AddEinheitFzg.
        If Me.InvokeRequired Then
            Dim d As New AddEinheitDelegate(AddressOf AddEinheit)
            Me.Invoke(d, New Object() {F})
        Else
            Dim bEinh As Boolean = False
            ' Every vehicle whose radio name, name or any of the three ISSIs equals F is added, so
            ' one value can add several vehicles.
            For Each v As FahrzeugClass In FMScoll
                If v.Funkrufname = F Or v.Name = F Or v.ISSI1 = F Or v.ISSI2 = F Or v.ISSI3 = F Then
                    bEinh = True
                    AddEinheitFzg(v)
                End If
            Next
            ' An unknown value creates a new vehicle named F, and its FMS identifier is derived in
            ' order of priority below.
            If bEinh = False Then
                Dim newFzg As New FahrzeugClass
                newFzg.Funkrufname = F
                newFzg.Name = F
                Dim fKennung As String = FzgKennungAusFunkrufName(F)
                ' A seven-character F with a numeric value strictly between 2,000,000 and
                ' 9,900,000 is used as the identifier itself. It overrides the name-derived
                ' identifier. Example: "2500000" qualifies; "1234567" does not.
                If F.Length = 7 AndAlso Val(F) > 2000000 And Val(F) < 9900000 Then
                    fKennung = F
                End If
                If fKennung = "" Then
                    fKennung = FzgKennungAusFunkrufNameColl(F)
                End If
                ' As a last resort the identifier is a one-character prefix plus GetHash2 of the
                ' trimmed name. The prefix checks run in sequence and the last match wins.
                ' Example: "FW DRK 1" first matches the DRK check ("9") and then StartsWith "FW",
                ' so it ends with prefix "6".
                If fKennung = "" Then
                    fKennung = "F" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    If F.ToUpper.Contains("DRK") Or F.ToUpper.Contains("BRK") Or F.ToUpper.StartsWith("RK") Then
                        fKennung = "9" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("THW") Then
                        fKennung = "7" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("FW") Then
                        fKennung = "6" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("ASB") Then
                        fKennung = "8" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("JUH") Then
                        fKennung = "A" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("MHD") Then
                        fKennung = "B" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("DLR") Then
                        fKennung = "C" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("RD ") Then
                        fKennung = "D" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                    If F.ToUpper.StartsWith("POL") Then
                        fKennung = "1" & GetHash2(F.Trim, 7, "ABCDEF1234567890")
                    End If
                End If
                newFzg.FMS = fKennung
                AddEinheitFzg(newFzg)
            End If
        End If
    End Sub
End Class
