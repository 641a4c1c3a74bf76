' Collects the place, street, house number, info text and keyword for a new EinsatzAkt from combo
' boxes. The place and street lists come from the global arrays Orte and OrteStr. A temporary
' target point (EinsatzTempZiel with EinsatzTempZielPrecision) is set by a place or street lookup,
' by geocoding, or by dragging btnZiel onto the map. OrtChanged records a place change; the street
' and info lists are then rebuilt lazily when the user next enters the street, house number or
' info control. OK builds a new EinsatzAkt, and when EDEinsatzNeu is positive it also builds EDAkt
' and copies its values back into EinsatzAkt.
Imports System.IO
Imports System.Text
Public Class FrmNeuerEinsatz
    ''' <summary>
    ''' Street text captured on Enter or MouseEnter; cmbStrasse_Leave only does a lookup when the
    ''' text differs from it.
    ''' </summary>
    Dim TxtStrasseSave As String = ""
    ''' <summary>
    ''' Place text captured on cmbOrt_Enter and compared on Leave to decide whether the place
    ''' changed.
    ''' </summary>
    Dim TxtOrtSave As String = ""
    Dim TxtHausNrSave As String = ""
    Dim TxtInfoSave As String = ""
    Dim LeaveInProgrOrt As Boolean = False
    ''' <summary>
    ''' Set when the place changes, by Leave with different text or by a dropdown pick. Cleared by
    ''' UpdateStrasse and cmbOrt_Enter. The lists are therefore rebuilt once per change rather than
    ''' on every focus move.
    ''' </summary>
    Dim OrtChanged As Boolean = False
    Private Sub btnZiel_MouseHover(sender As Object, e As System.EventArgs) Handles btnZiel.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Auf Karte ziehen um Ziel festzulegen")
    End Sub
    Private Sub btnZiel_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles btnZiel.MouseMove
        ' A left-button drag hands the button itself to DoDragDrop. The global flags with ID 999
        ' mark this button as the drag source.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Dim btn As Button = DirectCast(sender, Button)
            btn.DoDragDrop(btn, DragDropEffects.Copy Or DragDropEffects.Move)
            DragDropActive = True
            DragDropID = 999
        End If
    End Sub

    ''' <summary>
    ''' Uses a cross cursor and keeps the flags set while a Copy effect is offered. Any other effect
    ''' resets them, with -1 meaning no drag source.
    ''' </summary>
    Private Sub btnZiel_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles btnZiel.GiveFeedback
        e.UseDefaultCursors = False
        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            Cursor.Current = Cursors.Cross
            DragDropActive = True
            DragDropID = 999
        Else
            Cursor.Current = Cursors.Default
            DragDropActive = False
            DragDropID = -1
        End If
    End Sub
    ''' <summary>
    ''' Disables the inputs and pumps messages so "Bitte warten..." shows. It then matches the typed
    ''' place case-insensitively against OrtLC and rewrites it in the stored spelling. That step
    ''' matters because the street and info filters below compare places exactly: typing
    ''' "musterstadt" becomes "Musterstadt" first, otherwise no streets would match. Street, house
    ''' number and info lists are then reset for the place.
    ''' </summary>
    Private Sub UpdateStrasse(Optional FocusStrasse As Boolean = True)
        Cursor.Current = Cursors.WaitCursor
        OrtChanged = False
        cmbOrt.Enabled = False
        cmbStrasse.Enabled = False
        cmbInfo.Enabled = False
        txtHausnr.Enabled = False
        cmbOrt.Refresh()
        cmbStrasse.Refresh()
        My.Application.DoEvents()
        Me.Refresh()

        Dim iOrt As Integer = -1
        cmbStrasse.Text = "Bitte warten..."
        cmbStrasse.Refresh()

        For i As Integer = LBound(Orte) To UBound(Orte)
            ' The arrays are filled from the start, so the first Nothing ends the used part.
            If Orte(i) Is Nothing Then Exit For
            If (LCase(cmbOrt.Text) = Orte(i).OrtLC) Then
                cmbOrt.Text = Orte(i).Ort
                iOrt = i
                Exit For
            End If
        Next i

        cmbStrasse.SuspendLayout()
        cmbStrasse.Items.Clear()
        cmbStrasse.ResumeLayout()
        For i As Integer = LBound(OrteStr) To UBound(OrteStr)
            If OrteStr(i) Is Nothing Then Exit For
            If (OrteStr(i).Ort = cmbOrt.Text) Then
                ' OrteStr can hold several rows per street, for example with different Info texts,
                ' so Contains keeps each street once.
                If Not cmbStrasse.Items.Contains(OrteStr(i).Strasse) Then cmbStrasse.Items.Add(OrteStr(i).Strasse)
            End If
        Next i


        cmbStrasse.Text = ""
        txtHausnr.Text = ""

        cmbInfo.Items.Clear()

        For i As Integer = LBound(OrteStr) To UBound(OrteStr)
            If OrteStr(i) Is Nothing Then Exit For
            If (OrteStr(i).Ort = cmbOrt.Text) Then
                ' Only non-empty info texts are offered, each once.
                If (OrteStr(i).Info <> "") Then If Not cmbInfo.Items.Contains(OrteStr(i).Info) Then cmbInfo.Items.Add(OrteStr(i).Info)
            End If
        Next i

        cmbOrt.Enabled = True
        cmbStrasse.Enabled = True
        cmbInfo.Enabled = True
        txtHausnr.Enabled = True
        cmbOrt.Refresh()
        cmbStrasse.Refresh()
        Me.Refresh()
        My.Application.DoEvents()
        ' Cursor zurücksetzen
        Cursor.Current = Cursors.Default
        If FocusStrasse = True Then cmbStrasse.Focus()
        ' When no place matched, iOrt stays -1 and the map and the temporary target are left
        ' unchanged; a match sets precision 1.
        If iOrt >= 0 Then
            Form1.CenterMapLatLon(Orte(iOrt).CoordN, Orte(iOrt).CoordE, True)
            EinsatzTempZiel.X = Orte(iOrt).CoordE
            EinsatzTempZiel.Y = Orte(iOrt).CoordN
            EinsatzTempZielPrecision = 1
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the street and info lists like UpdateStrasse. It does not normalise the place,
    ''' disable controls, move the map or clear OrtChanged.
    ''' </summary>
    Private Sub UpdateStrasseSmall(Optional FocusStrasse As Boolean = True)
        Cursor.Current = Cursors.WaitCursor
        cmbStrasse.SuspendLayout()
        cmbStrasse.Items.Clear()
        For i As Integer = LBound(OrteStr) To UBound(OrteStr)
            If OrteStr(i) Is Nothing Then Exit For
            If (OrteStr(i).Ort = cmbOrt.Text) Then
                If Not cmbStrasse.Items.Contains(OrteStr(i).Strasse) Then cmbStrasse.Items.Add(OrteStr(i).Strasse)
            End If
        Next i
        cmbStrasse.ResumeLayout()
        cmbStrasse.Text = ""
        txtHausnr.Text = ""

        cmbInfo.Items.Clear()

        For i As Integer = LBound(OrteStr) To UBound(OrteStr)
            If OrteStr(i) Is Nothing Then Exit For
            If (OrteStr(i).Ort = cmbOrt.Text) Then
                If (OrteStr(i).Info <> "") Then If Not cmbInfo.Items.Contains(OrteStr(i).Info) Then cmbInfo.Items.Add(OrteStr(i).Info)
            End If
        Next i

        cmbStrasse.Refresh()
        Me.Refresh()
        My.Application.DoEvents()
        ' Cursor zurücksetzen
        Cursor.Current = Cursors.Default

    End Sub



    Private Sub cmbStrasse_Enter(sender As Object, e As System.EventArgs) Handles cmbStrasse.Enter
        TxtStrasseSave = cmbStrasse.Text
        ' The rebuild clears cmbStrasse.Text after it was saved, so any typed street will differ
        ' on Leave.
        If OrtChanged = True Then UpdateStrasse(True)
        cmbStrasse.Focus()
    End Sub

    Private Sub cmbStrasse_Leave(sender As Object, e As System.EventArgs) Handles cmbStrasse.Leave
        ' Runs only when the street text changed. Exceptions are swallowed, and the controls are
        ' re-enabled afterwards either way.
        If cmbStrasse.Text <> TxtStrasseSave Then
            Try
                Dim iStrassenCounter As Integer
                ' Cursor auf Warten stellen
                Cursor.Current = Cursors.WaitCursor
                cmbOrt.Enabled = False
                cmbStrasse.Enabled = False
                cmbOrt.Refresh()
                cmbStrasse.Refresh()
                iStrassenCounter = 0
                For i As Integer = LBound(OrteStr) To UBound(OrteStr)
                    If OrteStr(i) Is Nothing Then Exit For
                    ' Place is compared exactly and street case-insensitively. Each match
                    ' overwrites the target, and the loop stops at the first matching row with
                    ' empty Info. With rows "Info A" then "", the "" row's coordinates are used;
                    ' if every matching row has Info, the last match wins.
                    If cmbOrt.Text = OrteStr(i).Ort And (LCase(cmbStrasse.Text) = LCase(OrteStr(i).Strasse)) Then
                        cmbStrasse.Text = OrteStr(i).Strasse
                        EinsatzTempZiel.X = OrteStr(i).CoordE
                        EinsatzTempZiel.Y = OrteStr(i).CoordN
                        EinsatzTempZielPrecision = 1
                        iStrassenCounter = 1
                        If OrteStr(i).Info = "" Then Exit For
                    End If
                Next i

                ' The map is centred only if at least one row matched. The house number is cleared
                ' on any street change.
                If iStrassenCounter = 1 Then Form1.CenterMapLatLon(EinsatzTempZiel.Y, EinsatzTempZiel.X, True)
                txtHausnr.Text = ""
            Catch ex As Exception

            End Try
            cmbOrt.Enabled = True
            cmbStrasse.Enabled = True
            cmbOrt.Refresh()
            cmbStrasse.Refresh()
            ' Cursor zurücksetzen
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub cmbOrt_Enter(sender As Object, e As System.EventArgs) Handles cmbOrt.Enter
        TxtOrtSave = cmbOrt.Text
        OrtChanged = False
    End Sub

    Private Sub cmbOrt_Leave(sender As Object, e As System.EventArgs) Handles cmbOrt.Leave
        If cmbOrt.Text <> TxtOrtSave Then
            ' A changed place only sets the flag; the street list is rebuilt later by the next
            ' control that checks it.
            OrtChanged = True
            If LeaveInProgrOrt = True Then Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Reads EinsatzStichworte.txt from the working directory with the system default encoding.
    ''' Lines longer than 8 characters that contain Delimiter are skipped; all other lines,
    ''' including empty ones, become keywords. A missing file leaves the list untouched, and read
    ''' errors are swallowed.
    ''' </summary>
    Private Sub EinsatzStichworteLaden()
        Try
            Dim TmpStr As String = ""

            If My.Computer.FileSystem.FileExists("EinsatzStichworte.txt") = True Then
                cmbStichwort.Items.Clear()
                Dim StreamR = New StreamReader("EinsatzStichworte.txt", Encoding.Default)

                While Not StreamR.EndOfStream
                    TmpStr = StreamR.ReadLine
                    If TmpStr.Length > 8 And TmpStr.Contains(Delimiter.ToString) Then Continue While
                    cmbStichwort.Items.Add(TmpStr)
                End While
                StreamR.Close()
            End If
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub FrmNeuerEinsatz_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        EinsatzStichworteLaden()
        ' Fills the place list with distinct names, skipping unused Nothing slots.
        For Each o As OrtClass In Orte
            If o IsNot Nothing AndAlso Not cmbOrt.Items.Contains(o.Ort) Then cmbOrt.Items.Add(o.Ort)
        Next

        ' Flips the designer's TopMost value; VisibleChanged sets it to True on every show.
        Me.TopMost = Not Me.TopMost
    End Sub

    Private Sub txtHausnr_Enter(sender As Object, e As System.EventArgs) Handles txtHausnr.Enter
        ' Inhalt markieren
        txtHausnr.SelectAll()
        ' A rebuild here also clears the house number that was just selected. False keeps focus in
        ' this box.
        If OrtChanged = True Then UpdateStrasse(False)
        ' Nutzereingabe ermöglichen
        txtHausnr.Focus()
    End Sub


    Private Sub btnAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btnAbbrechen.Click
        ' Zero stops a later OK from creating the documentation record until EDEinsatzNeu is set
        ' again.
        EDEinsatzNeu = 0
        Me.Hide()
    End Sub

    Private Sub btnOkay_Click(sender As System.Object, e As System.EventArgs) Handles btnOkay.Click
        Dim dtSave As Date = Now
        GoogleLatIDs = ""
        ' An active EinsatzAkt younger than 1800 seconds keeps its start time. dtSave is only used
        ' in the EDEinsatzNeu branch.
        If EinsatzAkt.Aktiv = 1 And Now.Subtract(EinsatzAkt.Zeit).TotalSeconds < 1800 Then
            dtSave = EinsatzAkt.Zeit
        End If


        EinsatzAkt = New EinsatzClass
        EinsatzAkt.Aktiv = 1
        EinsatzAkt.Zeit = Now
        EinsatzAkt.Ort = cmbOrt.Text.Trim
        EinsatzAkt.Strasse = cmbStrasse.Text.Trim
        EinsatzAkt.StrasseNummer = cmbStrasse.Text & " " & txtHausnr.Text.Trim
        EinsatzAkt.Hausnummer = txtHausnr.Text
        EinsatzAkt.Text = cmbInfo.Text.Trim
        EinsatzAkt.ZielN = EinsatzTempZiel.Y
        EinsatzAkt.ZielE = EinsatzTempZiel.X
        EinsatzAkt.ZielPrecision = EinsatzTempZielPrecision
        ' Keyword items may carry an ID after "*". "Text*ID" splits into StichwortText "Text" and
        ' StichwortID "ID", and only the first two parts are used. Without a "*" the ID is empty.
        If cmbStichwort.Text.Contains("*") = True Then
            Dim TmpStr() As String = Split(cmbStichwort.Text, "*")
            EinsatzAkt.StichwortID = TmpStr(1)
            EinsatzAkt.StichwortText = TmpStr(0)
        Else
            EinsatzAkt.StichwortID = ""
            EinsatzAkt.StichwortText = cmbStichwort.Text
        End If
        ' The trailing "*" keeps the place and street-with-number fields delimited for
        ' SetObjektInfo.
        Form1.SetObjektInfo(EinsatzAkt.Ort & "*" & EinsatzAkt.StrasseNummer & "*")
        Form1.SetObjektInfo(EinsatzAkt.Text)
        If AutoZeigeObjektInfo > 0 Then Form1.SetObjektInfo(EinsatzAkt.StichwortText & "*" & EinsatzAkt.StichwortID)
        If EDEinsatzNeu > 0 Then
            ' Einsatzdokumentation löschen
            FrmEDoku.EinsatzDokuDatenLoeschen()
            EDAkt.Aktiv = 1
            ' If the stored EDtemp place and street equal the current "place*street" and are under
            ' 3000 seconds old, EDtempZeit becomes the start time instead.
            If (EDtempStrOrt = cmbOrt.Text & "*" & cmbStrasse.Text) Then
                If Now.Subtract(EDtempZeit).TotalSeconds < 3000 Then
                    dtSave = EDtempZeit
                End If
            End If
            ' The ID is a 14-digit timestamp followed by EigeneID, so two records created in the
            ' same second by the same instance share an ID.
            EDAkt.EID = Now.ToString("yyyyMMddHHmmss") & EigeneID
            EDAkt.ZeitBeginn = dtSave
            EDAkt.Ort = cmbOrt.Text.Trim
            EDAkt.Strasse = cmbStrasse.Text.Trim
            EDAkt.Hausnummer = txtHausnr.Text.Trim
            EDAkt.Text = cmbInfo.Text.Trim
            EDAkt.ZielN = EinsatzTempZiel.Y
            EDAkt.ZielE = EinsatzTempZiel.X
            EDAkt.ZielPrecision = EinsatzTempZielPrecision
            ' Unlike EinsatzAkt, the full combo text including any "*ID" is stored as the keyword
            ' text.
            EDAkt.StichwortText = cmbStichwort.Text.Trim
            If cmbStichwort.Text.Contains("*") = True Then
                Dim TmpStr() As String = Split(cmbStichwort.Text, "*")
                EDAkt.StichwortID = TmpStr(1)
            End If

            If EDAutoEinsatzNr.Trim <> "" Then
                EDAkt.EinsatzNr = EDAutoEinsatzNrNaechste
            End If
            ' EinsatzAkt is overwritten from EDAkt. Its Zeit becomes the possibly earlier
            ' ZeitBeginn, and its keyword text becomes the full combo text.
            EinsatzAkt.Aktiv = 1
            EinsatzAkt.Zeit = EDAkt.ZeitBeginn
            EinsatzAkt.Ort = EDAkt.Ort
            EinsatzAkt.Strasse = EDAkt.Strasse
            EinsatzAkt.Hausnummer = EDAkt.Hausnummer
            EinsatzAkt.StrasseNummer = EDAkt.Strasse & " " & EDAkt.Hausnummer
            EinsatzAkt.Text = EDAkt.Text
            EinsatzAkt.ZielN = EDAkt.ZielN
            EinsatzAkt.ZielE = EDAkt.ZielE
            EinsatzAkt.ZielPrecision = EDAkt.ZielPrecision
            EinsatzAkt.StichwortText = EDAkt.StichwortText
            EinsatzAkt.StichwortID = EDAkt.StichwortID

            Form1.BringToFront()
            FrmEDoku.BringToFront()
            FrmEDoku.EinsatzNeuAnlegen()
        End If
        ' Runs in both branches. Sending happens only when chkHaupteinsatz is checked, and hiding
        ' instead of closing keeps the entries for the next show.
        FrmGeo.SetzeDEC(EinsatzAkt.ZielN, EinsatzAkt.ZielE, True)
        If chkHaupteinsatz.Checked Then Form1.SendeEinsatzAkt()
        Form1.SetzeKontextMenuKarte()
        Form1.PictureBox1.Refresh()
        Me.Hide()
    End Sub



    Private Sub FrmNeuerEinsatz_VisibleChanged(sender As Object, e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            ' When AnAlleSendenAus is 1, sending is forced off and cannot be switched on.
            If AnAlleSendenAus = 1 Then
                chkHaupteinsatz.Checked = False
                chkHaupteinsatz.Enabled = False
            Else
                chkHaupteinsatz.Enabled = True
            End If
            ' Refills the fields from an active EinsatzAkt, including the temporary target, so OK
            ' without changes keeps the old coordinates.
            If EinsatzAkt.Aktiv = 1 Then
                ' Aktuellen Einsatz wenn vorhanden laden 
                cmbOrt.Text = EinsatzAkt.Ort
                cmbStrasse.Text = EinsatzAkt.Strasse
                txtHausnr.Text = EinsatzAkt.Hausnummer
                cmbInfo.Text = EinsatzAkt.Text
                EinsatzTempZiel.X = EinsatzAkt.ZielE
                EinsatzTempZiel.Y = EinsatzAkt.ZielN
                EinsatzTempZielPrecision = EinsatzAkt.ZielPrecision
                ' ID angegeben?
                If EinsatzAkt.StichwortID.Trim <> "" Then
                    ' ja Suchen der ID
                    For i = 0 To cmbStichwort.Items.Count - 1
                        ' Every item whose text ends with the ID is assigned in turn, so the last
                        ' one in list order is kept.
                        If cmbStichwort.Items(i).ToString.EndsWith(EinsatzAkt.StichwortID) Then
                            cmbStichwort.Text = cmbStichwort.Items(i).ToString
                        End If
                    Next i

                Else
                    ' nein
                    For i = 0 To cmbStichwort.Items.Count - 1
                        ' Falls back to a prefix match on the keyword text, again keeping the last
                        ' hit. Because the text may be the full "Text*ID", a prefix match still
                        ' finds its item.
                        If cmbStichwort.Items(i).ToString.StartsWith(EinsatzAkt.StichwortText) Then
                            cmbStichwort.Text = cmbStichwort.Items(i).ToString
                        End If
                    Next i
                End If


            End If
            ' Reloads the streets for the shown place without clearing the street text or touching
            ' OrtChanged.
            cmbStrasse.Items.Clear()
            For i As Integer = LBound(OrteStr) To UBound(OrteStr)
                If OrteStr(i) Is Nothing Then Exit For
                If (OrteStr(i).Ort = cmbOrt.Text) Then
                    ' die Strasse gibt es
                    If Not cmbStrasse.Items.Contains(OrteStr(i).Strasse) Then cmbStrasse.Items.Add(OrteStr(i).Strasse)
                End If
            Next i

            Me.TopMost = True
        End If
    End Sub


    Private Sub cmbInfo_Enter(sender As Object, e As System.EventArgs) Handles cmbInfo.Enter
        ' A pending place change also clears the street and house number when the info box is
        ' entered.
        If OrtChanged = True Then UpdateStrasse(False)
    End Sub

    Private Sub btnGeoCode_Click(sender As System.Object, e As System.EventArgs) Handles btnGeoCode.Click
        ' Werte für Ziel von GoogleMaps
        Dim CenterLatLon As PointF = Form1.GetCenterLatLon
        ' Queries "street number, place" near the current map centre. Success is detected by the
        ' literal "<status>OK</status>" in the raw response.
        Dim GeoResult As String = GeoCodev3(cmbStrasse.Text & " " & txtHausnr.Text.Trim & ", " & cmbOrt.Text, CenterLatLon)
        Try
            If GeoResult.Contains("<status>OK</status>") Then
                ' ja, wir haben einen Wert
                ' check welcher von mehreren ortsteilen es ist
                Dim gl() As GeoLocation = MapAPIClass.DecodeGeoLocResult(GeoResult)
                If gl(0) IsNot Nothing Then
                    ' Picks the last result whose Ortsteil equals the place name, ignoring case,
                    ' and defaults to index 0 when none matches.
                    Dim scorter As Integer = 0
                    For i As Integer = LBound(gl) To UBound(gl)
                        If cmbOrt.Text.Trim.ToLower = gl(i).Ortsteil.ToLower() Then
                            scorter = i
                        End If
                    Next
                    ' A result is accepted only with a non-zero northing and positive precision;
                    ' otherwise the target is unchanged. Any exception leaves it unchanged as
                    ' well.
                    If (gl(scorter).CoordN <> 0) And (gl(scorter).Precision > 0) Then
                        EinsatzTempZiel = New PointF(gl(scorter).CoordE, gl(scorter).CoordN)
                        EinsatzTempZielPrecision = gl(scorter).Precision
                        Form1.CenterMapLatLon(EinsatzTempZiel.Y, EinsatzTempZiel.X, True)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub btnGeoCode_MouseHover(sender As Object, e As System.EventArgs) Handles btnGeoCode.MouseHover
        ToolTip1.ToolTipTitle = ""
        ToolTip1.SetToolTip(sender, "Koordinaten bei Google Maps anfragen")
    End Sub

    Private Sub cmbOrt_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbOrt.SelectionChangeCommitted
        ' A dropdown pick marks the change at once, without waiting for Leave.
        OrtChanged = True
    End Sub

    Private Sub cmbStrasse_MouseEnter(sender As Object, e As System.EventArgs) Handles cmbStrasse.MouseEnter
        ' Hovering also saves the street text and performs a pending rebuild, without moving
        ' focus.
        TxtStrasseSave = cmbStrasse.Text
        If OrtChanged = True Then UpdateStrasse(False)
    End Sub
End Class
