' Refreshes two list views on this form from the active operation record EDAkt and the shared
' vehicle collection FMScoll. UpdateListView splits each unit entry on Delimiter2 and adds or
' updates matching FahrzeugClass objects in FMScoll and the shared Fzg array. It also fills
' lvwEinheiten, restores the previous selection and sums personnel and unit strengths into
' lblStaerke. UpdateListViewFMS lists FMScoll vehicles not already named by a unit entry, either
' those with a recent status change or, with ZeigeAlleFMS, every vehicle matching the filter text.
' Both methods move themselves onto the UI thread through Invoke and set shared flags (the
' edChanged values, GoogleLatIDs, FMSchanged) once a refresh completes.
Partial Public Class FrmEDokuEinheiten
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "Update Einheiten"
    ''' <summary>
    ''' Rebuilds lvwEinheiten from EDAkt.Einheiten, registering each unit's vehicle along the way,
    ''' then recomputes the strength summary. Any exception inside the Try ends the rest of the
    ''' refresh without a message.
    ''' </summary>
    Public Sub UpdateListView()
        ' Called from a worker thread, the method re-enters itself through Invoke, so every
        ' control access below runs on the form's thread; Invoke blocks the caller until that run
        ' finishes.
        If Me.InvokeRequired Then
            Dim d As New UpdateListViewDelegate(AddressOf UpdateListView)
            Me.Invoke(d)
        Else
            ' TouchMode 1 gives an 18 px font and 2 or more a 24 px font; 0 or below keeps the
            ' current font. A new Font object is created on every refresh.
            If TouchMode = 1 Then
                lvwEinheiten.Font = New Drawing.Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
            If TouchMode >= 2 Then
                lvwEinheiten.Font = New Drawing.Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            End If

            Try
                Dim timeformat As String = "HH:mm"
                ' Remembers the selected row's Name so it can be reselected after the list is
                ' cleared; with zero or several rows selected nothing is restored.
                Dim OldItemSelected As String = ""
                If lvwEinheiten.SelectedItems.Count = 1 Then
                    OldItemSelected = lvwEinheiten.SelectedItems.Item(0).Name
                End If
                lvwEinheiten.Items.Clear()

                ' The rest runs only for an active operation; otherwise the list stays empty and
                ' lblStaerke and the change flags are left as they were.
                If EDAkt.Aktiv > 0 Then

                    ' Rebuilt from scratch as a comma-joined list of long numeric field-3 values.
                    GoogleLatIDs = ""

                    Dim t = Now
                    Dim differenz = t.Subtract(EDAkt.ZeitBeginn)
                    ' Operations longer than 23 hours add day and month to every time; e.g. begun
                    ' 30 hours ago, a time shows as "dd.MM. HH:mm" instead of "HH:mm", so times
                    ' from different days stay apart.
                    If differenz.TotalHours > 23 Then
                        timeformat = "dd.MM. HH:mm"
                    End If

                    ' Field-5 values seen so far, each followed by "$", used to add only one
                    ' autocomplete entry per field-5 value.
                    Dim listvomessages As String = ""

                    ' Counts the entries taking part in vehicle registration; it sets each
                    ' vehicle's Fzg slot (first one at 72) and the visibility of the Form1 menu
                    ' items.
                    Dim api As Integer = 0
                    txtInfo.AutoCompleteCustomSource.Clear()
                    ' Repainting stays suspended while rows are inserted; EndUpdate comes after
                    ' the column resize.
                    lvwEinheiten.BeginUpdate()

                    For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                        If EDAkt.Einheiten(i) IsNot Nothing Then
                            If EDAkt.Einheiten(i).Trim <> "" Then
                                Dim ts() = EDAkt.Einheiten(i).Split(Delimiter2)
                                ' Entries with fewer than six fields are skipped entirely, because
                                ' fields 0 to 5 are read without further checks.
                                If UBound(ts) > 4 Then

                                    ' Entries whose field 2 starts with "6:" are still listed but
                                    ' do not register a vehicle or change api.
                                    If Not (ts(2).StartsWith("6:")) Then
                                        api = api + 1
                                        ' Field 3 with six or more characters is the key into
                                        ' FMScoll; a known vehicle takes its names from field 0.
                                        If ts(3).Length >= 6 AndAlso FMScoll.Contains(ts(3)) Then
                                            Dim fahrzeug As FahrzeugClass = FMScoll.Item(ts(3))
                                            ' Blank Name or Funkrufname are filled from field 0,
                                            ' and Funkrufname is then set to field 0 in every
                                            ' case, so the unit entry's name becomes the radio
                                            ' name.
                                            If fahrzeug.Name = "" Or fahrzeug.Funkrufname = "" Then
                                                If fahrzeug.Name = "" Then
                                                    fahrzeug.Name = ts(0)
                                                End If
                                                If fahrzeug.Funkrufname = "" Then
                                                    fahrzeug.Funkrufname = ts(0)
                                                End If
                                            End If
                                            fahrzeug.Funkrufname = ts(0)
                                            ' Without an ISSI1, a seven-digit numeric key strictly
                                            ' between 2000000 and 9000000 is also used as ISSI1
                                            ' under the radio name; e.g. 4123456 qualifies, while
                                            ' 1234567 and 9000000 do not.
                                            If fahrzeug.ISSI1 = "" Then
                                                If fahrzeug.FMS.Length = 7 AndAlso IsNumber(fahrzeug.FMS) Then
                                                    If Val(fahrzeug.FMS) > 2000000 And Val(fahrzeug.FMS) < 9000000 Then
                                                        fahrzeug.ISSI1 = fahrzeug.FMS
                                                        fahrzeug.ISSI1name = fahrzeug.Funkrufname
                                                    End If
                                                End If
                                            End If
                                            ' The vehicle goes to Fzg(71 + api), so the first
                                            ' registered entry lands at 72; once api reaches 127
                                            ' no further slot is written here.
                                            If api < 127 Then Fzg(71 + api) = fahrzeug
                                            ' Any vehicle in slots 0 to 71 of Fzg with the same
                                            ' FMS key also takes field 0 as its radio name.
                                            For j As Integer = 0 To 71 Step 1
                                                If Not (IsNothing(Fzg(j))) Then
                                                    If Fzg(j).FMS = ts(3) Then
                                                        Fzg(j).Funkrufname = ts(0)
                                                    End If
                                                End If
                                            Next
                                        ElseIf ts(3).Length >= 6 Then
                                            ' An unknown key of six or more characters creates a
                                            ' vehicle with status 2, named from field 0, with
                                            ' field 2 as Info. It is added to FMScoll under its
                                            ' FMS key, which the Contains test above keeps from
                                            ' being a duplicate.
                                            Dim fahrzeug As New FahrzeugClass
                                            fahrzeug.FMS = ts(3)
                                            fahrzeug.Name = ts(0)
                                            fahrzeug.Funkrufname = ts(0)
                                            fahrzeug.Info = ts(2)
                                            fahrzeug.Status = 2
                                            If fahrzeug.ISSI1 = "" Then
                                                If fahrzeug.FMS.Length = 7 AndAlso IsNumber(fahrzeug.FMS) Then
                                                    If Val(fahrzeug.FMS) > 2000000 And Val(fahrzeug.FMS) < 9000000 Then
                                                        fahrzeug.ISSI1 = fahrzeug.FMS
                                                        fahrzeug.ISSI1name = fahrzeug.Funkrufname
                                                    End If
                                                End If
                                            End If
                                            FMScoll.Add(fahrzeug, fahrzeug.FMS)
                                            If api < 127 Then Fzg(71 + api) = fahrzeug
                                        Else
                                            ' Keys shorter than six characters undo the increment,
                                            ' so such entries take no Fzg slot and do not count
                                            ' toward the menus.
                                            api = api - 1
                                        End If
                                        ' Puts a fresh empty vehicle in the slot just after the
                                        ' one written for this entry, so after the loop an empty
                                        ' FahrzeugClass follows the last registered vehicle.
                                        If api < 128 Then Fzg(72 + api) = New FahrzeugClass
                                        ' Menu items 1 to 4 appear in steps of 12: api 0 shows
                                        ' none, 1–12 only the first, 13–24 two, 25–36 three, 37 or
                                        ' more all four. The final state follows the last
                                        ' registering entry; without one the items are not
                                        ' touched.
                                        If api = 0 Then
                                            Form1.mniFzgEinsatz1.Visible = False
                                        Else
                                            Form1.mniFzgEinsatz1.Visible = True
                                        End If
                                        If api <= 12 Then
                                            Form1.mniFzgEinsatz2.Visible = False
                                        Else
                                            Form1.mniFzgEinsatz2.Visible = True
                                        End If
                                        If api <= 24 Then
                                            Form1.mniFzgEinsatz3.Visible = False
                                        Else
                                            Form1.mniFzgEinsatz3.Visible = True
                                        End If
                                        If api <= 36 Then
                                            Form1.mniFzgEinsatz4.Visible = False
                                        Else
                                            Form1.mniFzgEinsatz4.Visible = True
                                        End If

                                    End If

                                    ' Numeric field-3 values longer than 12 characters are
                                    ' appended with a trailing comma, which is trimmed after the
                                    ' loop.
                                    If Len(ts(3)) > 12 Then
                                        If IsNumeric(ts(3)) Then
                                            GoogleLatIDs = GoogleLatIDs & ts(3).Trim & ","
                                        End If
                                    End If

                                    'Ausgabe
                                    Dim lvi As New ListViewItem(ts(0))
                                    ' Name is the key for the selection restore below; rows with
                                    ' the same unit name all match it.
                                    lvi.Name = ts(0)

                                    ' Subitems follow the fixed field order 1, 2, 5, 4, 3. Times
                                    ' 6–9 need at least 10 fields, times 10–11 at least 12, and
                                    ' field 14 at least 15, so shorter entries leave the later
                                    ' columns empty.
                                    With lvi.SubItems
                                        .Add(ts(1))
                                        .Add(ts(2))
                                        .Add(ts(5))
                                        .Add(ts(4))
                                        .Add(ts(3))
                                        If UBound(ts) > 8 Then
                                            ' XDateStr formats each stored time with the format
                                            ' chosen above.
                                            .Add(XDateStr(ts(6), timeformat))
                                            .Add(XDateStr(ts(7), timeformat))
                                            .Add(XDateStr(ts(8), timeformat))
                                            .Add(XDateStr(ts(9), timeformat))
                                        End If
                                        If UBound(ts) > 10 Then
                                            .Add(XDateStr(ts(10), timeformat))
                                            .Add(XDateStr(ts(11), timeformat))
                                        End If
                                        If UBound(ts) > 13 Then
                                            .Add(ts(14).Trim)
                                        End If
                                    End With

                                    ' Tag keeps the numeric value of field 2's first character as
                                    ' text; e.g. "3: ..." gives "3" and a non-digit first
                                    ' character gives "0". A blank field 2 leaves Tag unset.
                                    If ts(2).Trim <> "" Then
                                        lvi.Tag = Val(ts(2).Substring(0, 1)).ToString
                                    End If
                                    ' Each row goes to the top, so the list shows the entries in
                                    ' reverse array order.
                                    lvwEinheiten.Items.Insert(0, lvi)

                                    ' Substring test against the "$"-joined list; only the first
                                    ' entry with a given field-5 value adds its field 4 to the
                                    ' autocomplete source.
                                    If Not (listvomessages.Contains(ts(5) & "$")) Then
                                        listvomessages = listvomessages & ts(5) & "$"
                                        txtInfo.AutoCompleteCustomSource.Add(ts(4))
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' A width of -2 makes each column fit its header and contents.
                    For Each x As ColumnHeader In lvwEinheiten.Columns
                        x.Width = -2
                    Next
                    lvwEinheiten.EndUpdate()
                    lblEinhAnzahl.Text = "Gesamt: " & lvwEinheiten.Items.Count.ToString

                    ' Every row matching the remembered Name is selected, and a row up to two
                    ' below it is scrolled into view so the selection sits away from the bottom
                    ' edge. E.g. with 10 rows, index 5 shows 7, index 7 shows 8, and index 8 or 9
                    ' shows itself.
                    If OldItemSelected <> "" Then
                        For io As Integer = 0 To lvwEinheiten.Items.Count - 1
                            If lvwEinheiten.Items.Item(io).Name = OldItemSelected Then
                                lvwEinheiten.Items.Item(io).Selected = True
                                If io < lvwEinheiten.Items.Count - 3 Then
                                    lvwEinheiten.EnsureVisible(io + 2)
                                ElseIf io < lvwEinheiten.Items.Count - 2 Then
                                    lvwEinheiten.EnsureVisible(io + 1)
                                Else
                                    lvwEinheiten.EnsureVisible(io)
                                End If

                            End If
                        Next

                    End If

                    ' Counters for the strength label: three personnel groups, the count of
                    ' nonblank personnel entries, the three unit-strength parts enz, eoe and eag,
                    ' and the AGT sum.
                    Dim anzahlOELBT As Integer = 0
                    Dim anzahlBRW As Integer = 0
                    Dim anzahlWHL As Integer = 0
                    Dim anzahlFzg As Integer = 0
                    Dim enz As Integer = 0
                    Dim eoe As Integer = 0
                    Dim eag As Integer = 0
                    Dim sEnheit As String = ""
                    Dim agt As Integer = 0
                    ' Each personnel entry's element 2 goes to PersFktFuehrung, and results above
                    ' 1, equal to 1 and below 1 are counted apart. Entries that are blank but not
                    ' Nothing are still classified, while anzahlFzg counts only nonblank ones.
                    For i As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                        If Not (EDAkt.Personal(i) Is Nothing) Then
                            If EDAkt.Personal(i).Trim <> "" Then
                                anzahlFzg = anzahlFzg + 1
                            End If
                            Dim fkt As Integer = PersFktFuehrung(GetElem(EDAkt.Personal(i), 2, Delimiter2))
                            If fkt > 1 Then
                                anzahlOELBT = anzahlOELBT + 1
                            End If
                            If fkt = 1 Then
                                anzahlBRW = anzahlBRW + 1
                            End If
                            If fkt < 1 Then
                                anzahlWHL = anzahlWHL + 1
                            End If
                        End If
                    Next
                    ' The strength text is normalised by turning "-" and ":" into "/" and
                    ' splitting it. Three or more parts add to enz, eoe and eag; two parts add to
                    ' eoe and eag; no separator adds the whole value to eag. E.g. "1-8:9" adds 1,
                    ' 8, 9, "2/6" adds 2 and 6, and "5" adds 5.
                    For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                        If EDAkt.Einheiten(i) IsNot Nothing Then
                            If EDAkt.Einheiten(i).Trim <> "" Then
                                sEnheit = GetElem(EDAkt.Einheiten(i), 1, Delimiter2)
                                sEnheit = sEnheit.Replace("-", "/")
                                sEnheit = sEnheit.Replace(":", "/")
                                If sEnheit.Contains("/") Then
                                    Dim sarray = sEnheit.Split("/"c)
                                    If UBound(sarray) > 1 Then
                                        enz = enz + CInt(Val(sarray(0)))
                                        eoe = eoe + CInt(Val(sarray(1)))
                                        eag = eag + CInt(Val(sarray(2)))
                                    ElseIf UBound(sarray) > 0 Then
                                        eoe = eoe + CInt(Val(sarray(0)))
                                        eag = eag + CInt(Val(sarray(1)))
                                    End If
                                Else
                                    eag = eag + CInt(Val(sEnheit))
                                End If
                                ' Val turns non-numeric text into 0, so such units add nothing to
                                ' AGT.
                                agt = agt + CInt(Val(GetElem(EDAkt.Einheiten(i), 14, Delimiter2)))
                            End If
                        End If
                    Next
                    ' If any personnel entry was classified, personnel is shown by group,
                    ' otherwise only the nonblank count. Both lines use three parts when enz > 0
                    ' and two otherwise; e.g. enz 0, eoe 2, eag 10 shows "Einheiten: 2/10".
                    If anzahlWHL + anzahlBRW + anzahlOELBT > 0 Then
                        If enz > 0 Then
                            lblStaerke.Text = "Personal: " & anzahlOELBT.ToString & "/" & anzahlBRW.ToString & "/" & anzahlWHL.ToString & vbNewLine & "Einheiten: " & enz.ToString & "/" & eoe.ToString & "/" & eag.ToString & vbNewLine & "AGT: " & agt.ToString
                        Else
                            lblStaerke.Text = "Personal: " & anzahlBRW.ToString & "/" & anzahlWHL.ToString & vbNewLine & "Einheiten: " & eoe.ToString & "/" & eag.ToString & vbNewLine & "AGT: " & agt.ToString
                        End If
                    Else
                        If enz > 0 Then
                            lblStaerke.Text = "Personal: " & anzahlFzg.ToString & vbNewLine &
                                              "Einheiten: " & enz.ToString & "/" & eoe.ToString & "/" & eag.ToString & vbNewLine &
                                              "AGT: " & agt.ToString
                        Else
                            lblStaerke.Text = "Personal: " & anzahlFzg.ToString & vbNewLine &
                                              "Einheiten: " & eoe.ToString & "/" & eag.ToString & vbNewLine &
                                              "AGT: " & agt.ToString
                        End If

                    End If

                    ' Sets three shared change flags to 1 after every completed refresh of an
                    ' active operation.
                    edChangedFzg = 1
                    edChangedFzgAuftr = 1
                    edChangedTELfzg = 1
                    ' A lone "," is cleared; a longer list loses its trailing comma.
                    If GoogleLatIDs.Length = 1 Then
                        GoogleLatIDs = ""
                    End If
                    If GoogleLatIDs.Length > 5 And GoogleLatIDs.EndsWith(",") Then
                        GoogleLatIDs = GoogleLatIDs.Substring(0, Len(GoogleLatIDs) - 1)
                    End If
                    ' When FrmZeichen exists, it is told to rebuild its operation image list.
                    If FrmZeichen IsNot Nothing Then
                        FrmZeichen.SetzeImageListEinsatz()
                    End If
                End If
            Catch ex As Exception

            End Try


        End If
    End Sub

#End Region

#Region "FMS"
    ''' <summary>
    ''' Fills lvwFMS from FMScoll, either as recent status changes of vehicles absent from the unit
    ''' list or, with ZeigeAlleFMS, as every vehicle matching the filter text. Like UpdateListView
    ''' it moves itself onto the UI thread first.
    ''' </summary>
    Public Sub UpdateListViewFMS()
        If Me.InvokeRequired Then
            Dim d As New UpdateListViewFMSDelegate(AddressOf UpdateListViewFMS)
            Me.Invoke(d)
        Else
            If TouchMode = 1 Then
                lvwFMS.Font = New Drawing.Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            End If
            If TouchMode >= 2 Then
                lvwFMS.Font = New Drawing.Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            End If

            ' Multi-selection and the transfer button are offered only when IsTELEinsatz is at
            ' least 1 and the licence has TELModul.
            If EDAkt.IsTELEinsatz >= 1 And Lic.TELModul Then
                btnZuTELEinsatz.Visible = True
                lvwFMS.MultiSelect = True
            Else
                btnZuTELEinsatz.Visible = False
                lvwFMS.MultiSelect = False
            End If


            Try
                ' liste collects "#"-joined keys to hide: field 3 of each unit entry with at least
                ' four fields, plus vehicles whose Name, Funkrufname and Info all lack a nonblank
                ' filter text (compared in lower case).
                If Not (ZeigeAlleFMS) Then
                    Dim name As String = ""
                    Dim liste As String = ""
                    For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                        If EDAkt.Einheiten(i) IsNot Nothing Then
                            If EDAkt.Einheiten(i).Trim <> "" Then
                                Dim ts() = EDAkt.Einheiten(i).Split(Delimiter2)
                                If UBound(ts) > 2 Then
                                    liste = liste & ts(3) & "#"
                                End If
                            End If
                        End If
                    Next
                    For Each fzg As FahrzeugClass In FMScoll
                        If (txtFilter.Text.Trim <> "" AndAlso Not fzg.Name.ToLower.Contains(txtFilter.Text.ToLower)) _
                       And Not fzg.Funkrufname.ToLower.Contains(txtFilter.Text.ToLower) _
                       And Not fzg.Info.ToLower.Contains(txtFilter.Text.ToLower) Then
                            liste = liste & fzg.FMS & "#"
                        End If
                    Next
                    lvwFMS.Items.Clear()
                    If EDAkt.Aktiv > 0 Then
                        lvwFMS.BeginUpdate()

                        ' Four passes add rows by status band, each inserting at the top, so from
                        ' the top the order is status 3, then 4, then 1 and 2, then above 6, with
                        ' collection order reversed inside a band. Age limits: above 6 within 30
                        ' minutes, 1 or 2 within 40, 4 within 120, 3 within 60.
                        For Each fzg As FahrzeugClass In FMScoll
                            If fzg.Status > 6 And (Now.Subtract(fzg.ZeitStatus).TotalSeconds < 30 * 60) And Not (liste.Contains(fzg.FMS)) Then
                                ' A missing or blank radio name falls back to NameFMS of the
                                ' vehicle's key.
                                name = fzg.Funkrufname
                                If name Is Nothing Then
                                    name = ""
                                End If
                                If name.Trim = "" Then
                                    name = NameFMS(fzg.FMS)
                                End If
                                Dim lv = New ListViewItem(name)
                                With lv.SubItems
                                    .Add(fzg.Status.ToString)
                                    .Add(fzg.ZeitStatus.ToString("HH:mm"))
                                    .Add(fzg.Info)
                                End With
                                ' Statusfarbe sets the row colour, and Tag keeps the FMS key.
                                lv.BackColor = Statusfarbe(fzg.Status)
                                lv.Tag = fzg.FMS
                                lvwFMS.Items.Insert(0, lv)
                            End If
                        Next
                        For Each fzg As FahrzeugClass In FMScoll
                            If (fzg.Status = 2 Or fzg.Status = 1) And (Now.Subtract(fzg.ZeitStatus).TotalSeconds < 40 * 60) And Not (liste.Contains(fzg.FMS)) Then
                                name = fzg.Funkrufname
                                If name Is Nothing Then
                                    name = ""
                                End If
                                If name.Trim = "" Then
                                    name = NameFMS(fzg.FMS)
                                End If
                                Dim lv = New ListViewItem(name)
                                With lv.SubItems
                                    .Add(fzg.Status.ToString)
                                    .Add(fzg.ZeitStatus.ToString("HH:mm"))
                                    .Add(fzg.Info)
                                End With
                                lv.BackColor = Statusfarbe(fzg.Status)
                                lv.Tag = fzg.FMS
                                lvwFMS.Items.Insert(0, lv)
                            End If
                        Next
                        For Each fzg As FahrzeugClass In FMScoll
                            If (fzg.Status = 4) And (Now.Subtract(fzg.ZeitStatus).TotalSeconds < 120 * 60) And Not (liste.Contains(fzg.FMS)) Then
                                name = fzg.Funkrufname
                                If name Is Nothing Then
                                    name = ""
                                End If
                                If name.Trim = "" Then
                                    name = NameFMS(fzg.FMS)
                                End If
                                Dim lv = New ListViewItem(name)
                                With lv.SubItems
                                    .Add(fzg.Status.ToString)
                                    .Add(fzg.ZeitStatus.ToString("HH:mm"))
                                    .Add(fzg.Info)
                                End With
                                lv.BackColor = Statusfarbe(fzg.Status)
                                lv.Tag = fzg.FMS
                                lvwFMS.Items.Insert(0, lv)
                            End If
                        Next
                        For Each fzg As FahrzeugClass In FMScoll
                            If (fzg.Status = 3) And (Now.Subtract(fzg.ZeitStatus).TotalSeconds < 60 * 60) And Not (liste.Contains(fzg.FMS)) Then
                                name = fzg.Funkrufname
                                If name Is Nothing Then
                                    name = ""
                                End If
                                If name.Trim = "" Then
                                    name = NameFMS(fzg.FMS)
                                End If
                                Dim lv = New ListViewItem(name)
                                With lv.SubItems
                                    .Add(fzg.Status.ToString)
                                    .Add(fzg.ZeitStatus.ToString("HH:mm"))
                                    .Add(fzg.Info)
                                End With
                                lv.BackColor = Statusfarbe(fzg.Status)
                                lv.Tag = fzg.FMS
                                lvwFMS.Items.Insert(0, lv)
                            End If
                        Next
                        For Each x As ColumnHeader In lvwFMS.Columns
                            x.Width = -2
                        Next
                        lvwFMS.EndUpdate()

                    End If
                Else
                    ' The full view appends rows in collection order. It removes every "0" from
                    ' the status text, so status 0 shows blank, and shows a time of exactly 00:00
                    ' as "--:--".
                    Dim name As String = ""
                    lvwFMS.Items.Clear()
                    If EDAkt.Aktiv > 0 Then
                        lvwFMS.BeginUpdate()
                        For Each fzg As FahrzeugClass In FMScoll
                            ' With a blank filter every vehicle is shown; otherwise Name,
                            ' Funkrufname or Info must contain the text in lower case.
                            If txtFilter.Text.Trim = "" Or fzg.Name.ToLower.Contains(txtFilter.Text.ToLower) Or fzg.Funkrufname.ToLower.Contains(txtFilter.Text.ToLower) Or fzg.Info.ToLower.Contains(txtFilter.Text.ToLower) Then
                                name = fzg.Funkrufname
                                If name Is Nothing Then
                                    name = ""
                                End If
                                If name.Trim = "" Then
                                    name = NameFMS(fzg.FMS)
                                End If
                                Dim lv = New ListViewItem(name)
                                With lv.SubItems
                                    .Add(fzg.Status.ToString.Replace("0", ""))
                                    .Add(fzg.ZeitStatus.ToString("HH:mm").Replace("00:00", "--:--"))
                                    .Add(fzg.Info)
                                End With
                                lv.BackColor = Statusfarbe(fzg.Status)
                                lv.Tag = fzg.FMS
                                lvwFMS.Items.Add(lv)
                            End If
                        Next
                        For Each x As ColumnHeader In lvwFMS.Columns
                            x.Width = -2
                        Next
                        lvwFMS.EndUpdate()

                    End If
                End If

                ' Reset only when no exception occurred above, including when no operation is
                ' active; after an exception FMSchanged keeps its value.
                FMSchanged = 0
            Catch ex As Exception
            End Try
        End If
    End Sub


#End Region


End Class
