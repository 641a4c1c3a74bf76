' Provides the tool window for drawing shapes over the map shown in Form1, and for picking,
' editing, saving and deleting the drawing objects stored in edZeichnenColl. The field Vorlage
' holds the current style: fill and border colour, line width, type and the spread-shape values. A
' tool button copies that style into a fresh Form1.zObj, which Form1 draws and fills with points.
' The style controls write each change into both Vorlage and Form1.zObj and then repaint the map.
' Saving and deleting go through FrmEDoku.SendeUpdate with code 66 and the object's ToNet text,
' and a timer refreshes the object list after edChangedZeichnen changes. Before any action
' replaces Form1.zObj, the same unsaved-object prompt (Yes/No/Cancel) runs.
Imports System.Windows.Forms
Imports System.Drawing

Public Class FrmZeichnen

    ''' <summary>
    ''' Style template that each tool button copies into the new Form1.zObj; selecting a list entry
    ''' replaces it with a copy of that entry, so later tools keep that entry's colours and line
    ''' width.
    ''' </summary>
    Public Vorlage As New ZeichnenClass
    ''' <summary>
    ''' Lets UpdateListView call itself again through Me.Invoke when it is reached from a thread
    ''' other than the form's UI thread.
    ''' </summary>
    Public Delegate Sub UpdateListViewDelegate()

    ''' <summary>
    ''' Only ever narrows the window, to the list-less width of 180, when no Einsatz is active or no
    ''' drawing objects exist; widening is left to Load and UpdateListView.
    ''' </summary>
    Private Sub FrmZeichnen_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If EDAkt.Aktiv = 0 Or edZeichnenColl.Count = 0 Then Me.Width = 180

    End Sub

    ''' <summary>
    ''' Closing never disposes the form: every path either cancels the close (Cancel in the prompt)
    ''' or hides the window and cancels, so the same instance and its Vorlage survive for the next
    ''' opening.
    ''' </summary>
    Private Sub FrmZeichnen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'abbruch, wenn Zeichnung noch nicht gespeichert wurde / oder Abfrage gewünscht
        Try
            Form1.PictureBox1.Cursor = Cursors.Default

            ' An object counts as unsaved when it has a type, its first point has a non-zero Y
            ' (zero marks a point not yet placed), and no collection entry has exactly the same
            ' ToNet text; any change after saving therefore also counts as unsaved.
            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Form1.zObj.Punkte(0).Y <> 0 Then
                        Dim isColl As Boolean = False
                        For Each [tO] As ZeichnenClass In edZeichnenColl
                            If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                        Next
                        If isColl = False Then
                            'Zeichnung nicht gespeichert, nachfragen...
                            Dim tResultOK As DialogResult
                            Dim Msg As String
                            Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                            tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            ' Yes sends the object with code 66 but does not add it to
                            ' edZeichnenColl here; No simply drops the object below.
                            If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                            ' Cancel leaves the window open and Form1.zObj untouched, and skips
                            ' the reset and hiding below.
                            If tResultOK = Windows.Forms.DialogResult.Cancel Then e.Cancel = True : Exit Sub
                        End If
                    End If
                End If
            End If
            ' Dropping the current object and repainting runs for Yes, No and for every case that
            ' needs no prompt; an exception anywhere in the Try is swallowed, and the window is
            ' still hidden.
            Form1.zObj = New ZeichnenClass
            Form1.PbRefresh()
        Catch ex As Exception
        End Try
        Me.Hide()
        e.Cancel = True

    End Sub

    ''' <summary>
    ''' Loads the colour buttons and spin boxes from Vorlage, sets the width from whether any
    ''' objects exist, and starts the list refresh timer.
    ''' </summary>
    Private Sub FrmZeichnen_Load(sender As Object, e As EventArgs) Handles Me.Load

        btnFarbeRahmen.BackColor = Vorlage.FarbeRahmen
        btnFarbeRahmen.FlatAppearance.MouseDownBackColor = Vorlage.FarbeRahmen
        btnFarbeRahmen.FlatAppearance.MouseOverBackColor = Vorlage.FarbeRahmen
        ' The button shows the fill colour fully opaque (alpha 255), so the colour stays visible
        ' even at high transparency; the transparency is shown separately by nudTransparenz.
        btnFarbeFuellung.BackColor = Color.FromArgb(255, Vorlage.FarbeFuell.R, Vorlage.FarbeFuell.G, Vorlage.FarbeFuell.B)
        btnFarbeFuellung.FlatAppearance.MouseDownBackColor = Vorlage.FarbeFuell
        btnFarbeFuellung.FlatAppearance.MouseOverBackColor = Vorlage.FarbeFuell

        nudLinienStaerke.Value = Vorlage.Linienstaerke
        ' Turns the fill alpha (0..255) into a transparency percentage, for example A = 204 gives
        ' 100 - 80 = 20 percent; nudTransparenz_ValueChanged turns it back.
        nudTransparenz.Value = 100 - CInt(100 * Vorlage.FarbeFuell.A / 255)

        If edZeichnenColl.Count = 0 Then Me.Width = 180 Else Me.Width = 400
        If EDAkt.Aktiv > 0 Then UpdateListView()
        tmrUpdateListe.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes the new width into both Vorlage and the current object, so the next tool keeps it and
    ''' the map shows it at once.
    ''' </summary>
    Private Sub nudLinienStaerke_ValueChanged(sender As Object, e As EventArgs) Handles nudLinienStaerke.ValueChanged

        Vorlage.Linienstaerke = CInt(nudLinienStaerke.Value)
        Form1.zObj.Linienstaerke = Vorlage.Linienstaerke
        Form1.MapPaint()
        ' The save button is enabled only with an active Einsatz in state 1, while the object is
        ' not being drawn (ZeichnenAktiv is False), and once it has a first point; the same test
        ' recurs in every style and text handler.
        If EDAkt.Aktiv = 1 And Form1.zObj.ZeichnenAktiv = False AndAlso Not IsNothing(Form1.zObj.Punkte(0)) Then
            btnSpeichern.Enabled = True
        Else
            btnSpeichern.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the fill alpha from the percentage and keeps the RGB part, for example 20 percent
    ''' gives (100 - 20) / 100 = 0.8 and 0.8 * 255 = 204, while 80 percent gives 51.
    ''' </summary>
    Private Sub nudTransparenz_ValueChanged(sender As Object, e As EventArgs) Handles nudTransparenz.ValueChanged

        Dim tC As Double = CDbl((100 - nudTransparenz.Value) / 100)
        Vorlage.FarbeFuell = Color.FromArgb(CInt(tC * 255), Vorlage.FarbeFuell.R, Vorlage.FarbeFuell.G, Vorlage.FarbeFuell.B)
        Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
        Form1.MapPaint()
        If EDAkt.Aktiv = 1 And Form1.zObj.ZeichnenAktiv = False AndAlso Not IsNothing(Form1.zObj.Punkte(0)) Then
            btnSpeichern.Enabled = True
        Else
            btnSpeichern.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The dialog starts on the current border colour; Cancel changes nothing, OK updates Vorlage,
    ''' the current object, the map and the button's colours.
    ''' </summary>
    Private Sub btnFarbeRahmen_Click(sender As Object, e As EventArgs) Handles btnFarbeRahmen.Click

        Dim cD As New ColorDialog

        cD.Color = Vorlage.FarbeRahmen
        cD.AnyColor = True
        cD.FullOpen = True
        If cD.ShowDialog = Windows.Forms.DialogResult.OK Then
            Vorlage.FarbeRahmen = cD.Color
            Form1.zObj.FarbeRahmen = Vorlage.FarbeRahmen
            Form1.MapPaint()
            btnFarbeRahmen.BackColor = Vorlage.FarbeRahmen
            btnFarbeRahmen.FlatAppearance.MouseDownBackColor = Vorlage.FarbeRahmen
            btnFarbeRahmen.FlatAppearance.MouseOverBackColor = Vorlage.FarbeRahmen
            If EDAkt.Aktiv = 1 And Form1.zObj.ZeichnenAktiv = False AndAlso Not IsNothing(Form1.zObj.Punkte(0)) Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the border colour, but only the RGB part is taken from the dialog.
    ''' </summary>
    Private Sub btnFarbeFuellung_Click(sender As Object, e As EventArgs) Handles btnFarbeFuellung.Click

        Dim cD As New ColorDialog

        cD.Color = Vorlage.FarbeFuell
        cD.AnyColor = True
        cD.FullOpen = True
        If cD.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' ColorDialog gives no transparency, so the existing alpha from Vorlage is kept and
            ' only R, G and B change.
            Vorlage.FarbeFuell = Color.FromArgb(Vorlage.FarbeFuell.A, cD.Color.R, cD.Color.G, cD.Color.B)
            Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
            Form1.MapPaint()
            btnFarbeFuellung.BackColor = Color.FromArgb(255, Vorlage.FarbeFuell.R, Vorlage.FarbeFuell.G, Vorlage.FarbeFuell.B)
            btnFarbeFuellung.FlatAppearance.MouseDownBackColor = Vorlage.FarbeFuell
            btnFarbeFuellung.FlatAppearance.MouseOverBackColor = Vorlage.FarbeFuell
            If EDAkt.Aktiv = 1 And Form1.zObj.ZeichnenAktiv = False AndAlso Not IsNothing(Form1.zObj.Punkte(0)) Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the current object from the Einsatz if it is stored, then always discards the
    ''' current object and clears the tool state, even when nothing was deleted or the user answered
    ''' No.
    ''' </summary>
    Private Sub btnLoeschen_Click(sender As Object, e As EventArgs) Handles btnLoeschen.Click

        If EDAkt.Aktiv > 0 Then
            Dim isColl As Boolean = False
            For Each [tO] As ZeichnenClass In edZeichnenColl
                ' Matches by ID rather than by ToNet, so an object that was edited after loading
                ' is still found and deleted.
                If [tO].ID = Form1.zObj.ID Then isColl = True
            Next
            If isColl = True Then
                ' The default button is No (Button2), so pressing Enter does not delete.
                If MessageBox.Show("Soll das Zeichenobjekt wirklich aus dem Einsatz gelöscht werden?", "Zeichnung löschen?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    ' The third argument "-" is passed only on this delete path, unlike the plain
                    ' save calls with code 66.
                    FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet, "-")
                    Dim tIDX As Integer = -1
                    For i As Integer = 0 To edZeichnenColl.Count - 1
                        If edZeichnenColl(i).ID = Form1.zObj.ID Then
                            tIDX = i : Exit For
                        End If
                    Next
                    ' Only the first entry with this ID is removed from the local collection, and
                    ' only if one is found.
                    If tIDX >= 0 Then edZeichnenColl.RemoveAt(tIDX)
                End If
            End If
        End If
        ' Border size 1 on all six tool buttons means no tool is selected; the chosen tool gets 3.
        btnKreis.FlatAppearance.BorderSize = 1
        btnAusbreitung.FlatAppearance.BorderSize = 1
        btnLinie.FlatAppearance.BorderSize = 1
        btnOval.FlatAppearance.BorderSize = 1
        btnPolygon.FlatAppearance.BorderSize = 1
        btnRechteck.FlatAppearance.BorderSize = 1
        Form1.PictureBox1.Cursor = Cursors.Default
        Form1.zObj = New ZeichnenClass
        Form1.MapPaint()
        btnSpeichern.Enabled = False

    End Sub

    ''' <summary>
    ''' Text is taken over only while a typed object exists, and trimmed, so leading and trailing
    ''' blanks never reach the object.
    ''' </summary>
    Private Sub txtTextA_TextChanged(sender As Object, e As EventArgs) Handles txtTextA.TextChanged

        If Form1.zObj.Typ > 0 Then
            Form1.zObj.TextA = txtTextA.Text.Trim
            Form1.MapPaint()
            If EDAkt.Aktiv = 1 And Form1.zObj.ZeichnenAktiv = False AndAlso Not IsNothing(Form1.zObj.Punkte(0)) Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If
        End If

    End Sub

    Private Sub txtTextE_TextChanged(sender As Object, e As EventArgs) Handles txtTextE.TextChanged

        If Form1.zObj.Typ > 0 Then
            Form1.zObj.TextE = txtTextE.Text.Trim
            Form1.MapPaint()
            If EDAkt.Aktiv = 1 And Form1.zObj.ZeichnenAktiv = False AndAlso Not IsNothing(Form1.zObj.Punkte(0)) Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Saves the current object when an Einsatz is active in state 1, then starts a blank object;
    ''' the tool highlights, the info text and the save button are reset in every case.
    ''' </summary>
    Private Sub btnSpeichern_Click(sender As Object, e As EventArgs) Handles btnSpeichern.Click

        btnKreis.FlatAppearance.BorderSize = 1
        btnAusbreitung.FlatAppearance.BorderSize = 1
        btnLinie.FlatAppearance.BorderSize = 1
        btnOval.FlatAppearance.BorderSize = 1
        btnPolygon.FlatAppearance.BorderSize = 1
        btnRechteck.FlatAppearance.BorderSize = 1
        txtDaten.Text = ""

        If Form1.zObj.Typ > 0 Then
            If EDAkt.Aktiv = 1 Then
                Dim isColl As Boolean = False
                For Each [tO] As ZeichnenClass In edZeichnenColl
                    ' Sending is skipped when an entry with identical ToNet text already exists,
                    ' so saving an unchanged object twice does not send it again.
                    If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                Next
                If isColl = False Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                ' After saving, a blank object replaces the current one and both text boxes are
                ' cleared, so the next object starts without labels.
                Form1.zObj = New ZeichnenClass
                txtTextA.Text = ""
                txtTextE.Text = ""
                Form1.PbRefresh()
            Else
                ' Reached when the Einsatz state is set but is not 1; the object stays in place so
                ' it can be saved later.
                MessageBox.Show("Das Speichern von Zeichenobjekten ist nur bei geöffnetem Einsatz möglich!", "Zeichnung Speichern", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        End If
        btnSpeichern.Enabled = False
        Form1.PictureBox1.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Re-evaluates the save-button rule when the button gets focus or the mouse moves over it,
    ''' because drawing state changes in Form1 do not update this form.
    ''' </summary>
    Private Sub btnSpeichern_Enter(sender As Object, e As EventArgs) Handles btnSpeichern.Enter, btnSpeichern.MouseEnter

        If EDAkt.Aktiv = 1 And Form1.zObj.ZeichnenAktiv = False AndAlso Not IsNothing(Form1.zObj.Punkte(0)) Then
            btnSpeichern.Enabled = True
        Else
            btnSpeichern.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Starts a new circle (type 1): asks about an unsaved current object, highlights the tool,
    ''' copies style and texts from Vorlage and the text boxes into a fresh Form1.zObj, and switches
    ''' the map cursor to a cross.
    ''' </summary>
    Private Sub btnKreis_Click(sender As Object, e As EventArgs) Handles btnKreis.Click
        Try
            ' Unlike the other tools, the save button is set before the unsaved-object prompt, so
            ' it stays changed even if the user cancels.
            If EDAkt.Aktiv = 1 Then _
                btnSpeichern.Enabled = True Else btnSpeichern.Enabled = False

            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Not IsNothing(Form1.zObj.Punkte(0)) Then
                        ' Same unsaved test as in FormClosing, but with a null check on the first
                        ' point before its Y is read.
                        If Not Form1.zObj.Punkte(0).Y = 0 Then
                            Dim isColl As Boolean = False
                            For Each [tO] As ZeichnenClass In edZeichnenColl
                                If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                            Next
                            If isColl = False Then
                                'Zeichnung nicht gespeichert, nachfragen...
                                Dim tResultOK As DialogResult
                                Dim Msg As String
                                Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                                tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                                ' Cancel keeps the current object and leaves the tool selection as
                                ' it was.
                                If tResultOK = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            txtDaten.Text = "Kreis"

            btnKreis.FlatAppearance.BorderSize = 3
            btnAusbreitung.FlatAppearance.BorderSize = 1
            btnLinie.FlatAppearance.BorderSize = 1
            btnOval.FlatAppearance.BorderSize = 1
            btnPolygon.FlatAppearance.BorderSize = 1
            btnRechteck.FlatAppearance.BorderSize = 1

            grpFuellung.Enabled = True

            grpAusbreitung.Visible = False

            ' Type codes used across this form: 1 circle, 2 rectangle, 3 oval, 4 lines, 5 polygon,
            ' 6 spread shape.
            Form1.zObj = New ZeichnenClass
            Form1.zObj.Typ = 1
            ' A first point of (0, 0) marks "nothing placed yet"; the unsaved test and the
            ' double-click centring both treat Y = 0 as not placed.
            Form1.zObj.Punkte(0) = New PointD(0, 0)
            Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
            Form1.zObj.FarbeRahmen = Vorlage.FarbeRahmen
            Form1.zObj.Linienstaerke = Vorlage.Linienstaerke
            Form1.zObj.TextA = txtTextA.Text.Trim
            Form1.zObj.TextE = txtTextE.Text.Trim

            Vorlage.Typ = 1
            ' Vorlage takes the new object's ID, and its points are cleared so no geometry from an
            ' earlier object remains in the template.
            Vorlage.ID = Form1.zObj.ID.Clone.ToString
            Vorlage.Punkte(0) = New PointD(0, 0)
            ' The circle, rectangle and oval tools clear points 1 to 6; the line, polygon and
            ' spread tools clear up to 10.
            Vorlage.Punkte(1) = Nothing
            Vorlage.Punkte(2) = Nothing
            Vorlage.Punkte(3) = Nothing
            Vorlage.Punkte(4) = Nothing
            Vorlage.Punkte(5) = Nothing
            Vorlage.Punkte(6) = Nothing
            Vorlage.TextA = txtTextA.Text.Trim
            Vorlage.TextE = txtTextE.Text.Trim

            lblAnfang.Text = "Mitte"
            lblEnde.Text = "Ende"
            Form1.PictureBox1.Cursor = Cursors.Cross

            Form1.PbRefresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new rectangle (type 2) in the same way as the circle tool, but sets the save button
    ''' only after the unsaved-object prompt.
    ''' </summary>
    Private Sub btnRechteck_Click(sender As Object, e As EventArgs) Handles btnRechteck.Click
        Try
            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Not IsNothing(Form1.zObj.Punkte(0)) Then
                        If Not Form1.zObj.Punkte(0).Y = 0 Then
                            Dim isColl As Boolean = False
                            For Each [tO] As ZeichnenClass In edZeichnenColl
                                If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                            Next
                            If isColl = False Then
                                'Zeichnung nicht gespeichert, nachfragen...
                                Dim tResultOK As DialogResult
                                Dim Msg As String
                                Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                                tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                                If tResultOK = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If EDAkt.Aktiv = 1 Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If

            txtDaten.Text = "Rechteck"

            btnKreis.FlatAppearance.BorderSize = 1
            btnAusbreitung.FlatAppearance.BorderSize = 1
            btnLinie.FlatAppearance.BorderSize = 1
            btnOval.FlatAppearance.BorderSize = 1
            btnPolygon.FlatAppearance.BorderSize = 1
            btnRechteck.FlatAppearance.BorderSize = 3

            grpFuellung.Enabled = True
            grpAusbreitung.Visible = False

            Form1.zObj = New ZeichnenClass
            Form1.zObj.Typ = 2
            Form1.zObj.Punkte(0) = New PointD(0, 0)
            Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
            Form1.zObj.FarbeRahmen = Vorlage.FarbeRahmen
            Form1.zObj.Linienstaerke = Vorlage.Linienstaerke
            Form1.zObj.TextA = txtTextA.Text.Trim
            Form1.zObj.TextE = txtTextE.Text.Trim

            Vorlage.Typ = 2
            Vorlage.ID = Form1.zObj.ID.Clone.ToString
            Vorlage.Punkte(0) = New PointD(0, 0)
            Vorlage.Punkte(1) = Nothing
            Vorlage.Punkte(2) = Nothing
            Vorlage.Punkte(3) = Nothing
            Vorlage.Punkte(4) = Nothing
            Vorlage.Punkte(5) = Nothing
            Vorlage.Punkte(6) = Nothing
            Vorlage.TextA = txtTextA.Text.Trim
            Vorlage.TextE = txtTextE.Text.Trim

            lblAnfang.Text = "Mitte"
            lblEnde.Text = "Ende"
            Form1.PictureBox1.Cursor = Cursors.Cross

            Form1.PbRefresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new line object (type 4); lines have no fill, so the fill controls are disabled.
    ''' </summary>
    Private Sub btnLinie_Click(sender As Object, e As EventArgs) Handles btnLinie.Click
        Try
            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Not IsNothing(Form1.zObj.Punkte(0)) Then
                        If Not Form1.zObj.Punkte(0).Y = 0 Then
                            Dim isColl As Boolean = False
                            For Each [tO] As ZeichnenClass In edZeichnenColl
                                If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                            Next
                            If isColl = False Then
                                'Zeichnung nicht gespeichert, nachfragen...
                                Dim tResultOK As DialogResult
                                Dim Msg As String
                                Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                                tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                                If tResultOK = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If EDAkt.Aktiv = 1 Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If

            txtDaten.Text = "Linie(n)"

            btnKreis.FlatAppearance.BorderSize = 1
            btnAusbreitung.FlatAppearance.BorderSize = 1
            btnLinie.FlatAppearance.BorderSize = 3
            btnOval.FlatAppearance.BorderSize = 1
            btnPolygon.FlatAppearance.BorderSize = 1
            btnRechteck.FlatAppearance.BorderSize = 1

            lblAnfang.Text = "Anfang"
            lblEnde.Text = "Ende"

            grpFuellung.Enabled = False
            grpAusbreitung.Visible = False

            Form1.zObj = New ZeichnenClass
            ' Lines and polygons collect a variable number of points, so the point index is reset
            ' to -1 before the first click.
            Form1.zObj.Typ = 4
            Form1.zObjPos = -1
            Form1.zObj.Punkte(0) = New PointD(0, 0)
            Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
            Form1.zObj.FarbeRahmen = Vorlage.FarbeRahmen
            Form1.zObj.Linienstaerke = Vorlage.Linienstaerke
            Form1.zObj.TextA = txtTextA.Text.Trim
            Form1.zObj.TextE = txtTextE.Text.Trim

            Vorlage.Typ = 4
            Vorlage.ID = Form1.zObj.ID.Clone.ToString
            Vorlage.Punkte(0) = New PointD(0, 0)
            Vorlage.Punkte(1) = Nothing
            Vorlage.Punkte(2) = Nothing
            Vorlage.Punkte(3) = Nothing
            Vorlage.Punkte(4) = Nothing
            Vorlage.Punkte(5) = Nothing
            Vorlage.Punkte(6) = Nothing
            Vorlage.Punkte(7) = Nothing
            Vorlage.Punkte(8) = Nothing
            Vorlage.Punkte(9) = Nothing
            Vorlage.Punkte(10) = Nothing
            Vorlage.TextA = txtTextA.Text.Trim
            Vorlage.TextE = txtTextE.Text.Trim

            Form1.PictureBox1.Cursor = Cursors.Cross

            Form1.PbRefresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new oval (type 3) in the same way as the circle tool.
    ''' </summary>
    Private Sub btnOval_Click(sender As Object, e As EventArgs) Handles btnOval.Click
        Try
            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Not IsNothing(Form1.zObj.Punkte(0)) Then
                        If Not Form1.zObj.Punkte(0).Y = 0 Then
                            Dim isColl As Boolean = False
                            For Each [tO] As ZeichnenClass In edZeichnenColl
                                If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                            Next
                            If isColl = False Then
                                'Zeichnung nicht gespeichert, nachfragen...
                                Dim tResultOK As DialogResult
                                Dim Msg As String
                                Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                                tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                                If tResultOK = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If EDAkt.Aktiv = 1 Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If

            btnKreis.FlatAppearance.BorderSize = 1
            btnAusbreitung.FlatAppearance.BorderSize = 1
            btnLinie.FlatAppearance.BorderSize = 1
            btnOval.FlatAppearance.BorderSize = 3
            btnPolygon.FlatAppearance.BorderSize = 1
            btnRechteck.FlatAppearance.BorderSize = 1

            grpFuellung.Enabled = True
            grpAusbreitung.Visible = False

            txtDaten.Text = "Oval"

            Form1.zObj = New ZeichnenClass
            Form1.zObj.Typ = 3
            Form1.zObj.Punkte(0) = New PointD(0, 0)
            Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
            Form1.zObj.FarbeRahmen = Vorlage.FarbeRahmen
            Form1.zObj.Linienstaerke = Vorlage.Linienstaerke
            Form1.zObj.TextA = txtTextA.Text.Trim
            Form1.zObj.TextE = txtTextE.Text.Trim

            Vorlage.Typ = 3
            Vorlage.ID = Form1.zObj.ID.Clone.ToString
            Vorlage.Punkte(0) = New PointD(0, 0)
            Vorlage.Punkte(1) = Nothing
            Vorlage.Punkte(2) = Nothing
            Vorlage.Punkte(3) = Nothing
            Vorlage.Punkte(4) = Nothing
            Vorlage.Punkte(5) = Nothing
            Vorlage.Punkte(6) = Nothing
            Vorlage.TextA = txtTextA.Text.Trim
            Vorlage.TextE = txtTextE.Text.Trim

            lblAnfang.Text = "Mitte"
            lblEnde.Text = "Ende"
            Form1.PictureBox1.Cursor = Cursors.Cross

            Form1.PbRefresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new polygon (type 5), with the point index reset like the line tool; its labels
    ''' read start and middle instead of start and end.
    ''' </summary>
    Private Sub btnPolygon_Click(sender As Object, e As EventArgs) Handles btnPolygon.Click
        Try
            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Not IsNothing(Form1.zObj.Punkte(0)) Then
                        If Not Form1.zObj.Punkte(0).Y = 0 Then
                            Dim isColl As Boolean = False
                            For Each [tO] As ZeichnenClass In edZeichnenColl
                                If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                            Next
                            If isColl = False Then
                                'Zeichnung nicht gespeichert, nachfragen...
                                Dim tResultOK As DialogResult
                                Dim Msg As String
                                Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                                tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                                If tResultOK = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            txtDaten.Text = "Polygon"

            If EDAkt.Aktiv = 1 Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If

            btnKreis.FlatAppearance.BorderSize = 1
            btnAusbreitung.FlatAppearance.BorderSize = 1
            btnLinie.FlatAppearance.BorderSize = 1
            btnOval.FlatAppearance.BorderSize = 1
            btnPolygon.FlatAppearance.BorderSize = 3
            btnRechteck.FlatAppearance.BorderSize = 1

            grpFuellung.Enabled = True
            grpAusbreitung.Visible = False

            lblAnfang.Text = "Anfang"
            lblEnde.Text = "Mitte"

            Form1.PictureBox1.Cursor = Cursors.Cross


            Form1.zObj = New ZeichnenClass
            Form1.zObj.Typ = 5
            Form1.zObjPos = -1 'index merker zur aktuellen punktposition im Punkte-Array

            Form1.zObj.Punkte(0) = New PointD(0, 0)
            Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
            Form1.zObj.FarbeRahmen = Vorlage.FarbeRahmen
            Form1.zObj.Linienstaerke = Vorlage.Linienstaerke
            Form1.zObj.TextA = txtTextA.Text.Trim
            Form1.zObj.TextE = txtTextE.Text.Trim

            Vorlage.Typ = 5
            Vorlage.ID = Form1.zObj.ID.Clone.ToString
            Vorlage.Punkte(0) = New PointD(0, 0)
            Vorlage.Punkte(1) = Nothing
            Vorlage.Punkte(2) = Nothing
            Vorlage.Punkte(3) = Nothing
            Vorlage.Punkte(4) = Nothing
            Vorlage.Punkte(5) = Nothing
            Vorlage.Punkte(6) = Nothing
            Vorlage.Punkte(7) = Nothing
            Vorlage.Punkte(8) = Nothing
            Vorlage.Punkte(9) = Nothing
            Vorlage.Punkte(10) = Nothing
            Vorlage.TextA = txtTextA.Text.Trim
            Vorlage.TextE = txtTextE.Text.Trim

            Form1.PbRefresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new spread shape (type 6): it resets the fill to orange at 80 percent transparency,
    ''' clamps the two distances, and derives the shape values from the distances and the angle.
    ''' </summary>
    Private Sub btnAusbreitung_Click(sender As Object, e As EventArgs) Handles btnAusbreitung.Click

        Try
            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Not IsNothing(Form1.zObj.Punkte(0)) Then
                        If Not Form1.zObj.Punkte(0).Y = 0 Then
                            Dim isColl As Boolean = False
                            For Each [tO] As ZeichnenClass In edZeichnenColl
                                If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                            Next
                            If isColl = False Then
                                'Zeichnung nicht gespeichert, nachfragen...
                                Dim tResultOK As DialogResult
                                Dim Msg As String
                                Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                                tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                                If tResultOK = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            If EDAkt.Aktiv = 1 Then
                btnSpeichern.Enabled = True
            Else
                btnSpeichern.Enabled = False
            End If

            btnKreis.FlatAppearance.BorderSize = 1
            btnAusbreitung.FlatAppearance.BorderSize = 3
            btnLinie.FlatAppearance.BorderSize = 1
            btnOval.FlatAppearance.BorderSize = 1
            btnPolygon.FlatAppearance.BorderSize = 1
            btnRechteck.FlatAppearance.BorderSize = 1

            grpFuellung.Enabled = True
            grpAusbreitung.Visible = True

            Form1.PictureBox1.Cursor = Cursors.Cross

            ' Setting 80 fires nudTransparenz_ValueChanged, which writes alpha 51 into Vorlage and
            ' into the object still in Form1.zObj; if the box already shows 80, no event fires and
            ' the current alpha is kept.
            nudTransparenz.Value = 80
            ' Only the RGB part is forced to orange (255, 128, 0); the alpha set just above stays.
            Vorlage.FarbeFuell = Color.FromArgb(Vorlage.FarbeFuell.A, 255, 128, 0)
            btnFarbeFuellung.BackColor = Color.FromArgb(255, Vorlage.FarbeFuell.R, Vorlage.FarbeFuell.G, Vorlage.FarbeFuell.B)
            btnFarbeFuellung.FlatAppearance.MouseDownBackColor = Vorlage.FarbeFuell
            btnFarbeFuellung.FlatAppearance.MouseOverBackColor = Vorlage.FarbeFuell

            ' Vorlage's points are cleared before the spread values are written into points 5 and
            ' 6 below, so those values are not wiped.
            Form1.zObj = New ZeichnenClass
            Vorlage.Punkte(0) = New PointD(0, 0)
            Vorlage.Punkte(1) = Nothing
            Vorlage.Punkte(2) = Nothing
            Vorlage.Punkte(3) = Nothing
            Vorlage.Punkte(4) = Nothing
            Vorlage.Punkte(5) = Nothing
            Vorlage.Punkte(6) = Nothing
            Vorlage.Punkte(7) = Nothing
            Vorlage.Punkte(8) = Nothing
            Vorlage.Punkte(9) = Nothing
            Vorlage.Punkte(10) = Nothing

            Form1.zObj.Typ = 6
            Form1.zObj.Punkte(0) = New PointD(0, 0)
            Form1.zObj.FarbeFuell = Vorlage.FarbeFuell
            Form1.zObj.FarbeRahmen = Vorlage.FarbeRahmen
            Form1.zObj.Linienstaerke = Vorlage.Linienstaerke
            Form1.zObj.TextA = txtTextA.Text.Trim
            Form1.zObj.TextE = txtTextE.Text.Trim

            ' Lower limits: the first distance is at least 20 and the second at least 30; text
            ' that is not a number gives Val = 0 and so gets the limit.
            If Val(txtDistanz1.Text) < 20 Then txtDistanz1.Text = "20"
            If Val(txtDistanz2.Text) < 30 Then txtDistanz2.Text = "30"

            ' The second distance never stays below the first, for example 50 and 40 become 50 and
            ' 50, while 10 and 25 become 20 and 30.
            If Val(txtDistanz2.Text) < Val(txtDistanz1.Text) Then txtDistanz2.Text = txtDistanz1.Text

            ' Multiplying by PI / 360 instead of PI / 180 gives half the angle in radians, for
            ' example 60 gives 30 degrees.
            Dim tWinkel As Double = Val(nudWinkel.Value) * (Math.PI / 360)
            ' Each distance is divided by the cosine of the half angle, for example 20 / cos(30
            ' degrees) = 20 / 0.866, about 23.09; Wert3 keeps the full angle.
            Form1.zObj.Wert1 = Val(txtDistanz1.Text) / Math.Cos(tWinkel)
            Form1.zObj.Wert2 = Val(txtDistanz2.Text) / Math.Cos(tWinkel)
            Form1.zObj.Wert3 = Val(nudWinkel.Value)
            Vorlage.Wert1 = Val(txtDistanz1.Text) / Math.Cos(tWinkel)
            Vorlage.Wert2 = Val(txtDistanz2.Text) / Math.Cos(tWinkel)
            Vorlage.Wert3 = Val(nudWinkel.Value)
            ' Points 5 and 6 hold the raw angle (in Y) and the two raw distances, so
            ' lvwZeichenObj_Click can restore the input boxes when the object is opened for
            ' editing.
            Form1.zObj.Punkte(5) = New PointD(0, Val(nudWinkel.Value))
            Form1.zObj.Punkte(6) = New PointD(Val(txtDistanz1.Text), Val(txtDistanz2.Text))
            Vorlage.Punkte(5) = New PointD(0, Val(nudWinkel.Value))
            Vorlage.Punkte(6) = New PointD(Val(txtDistanz1.Text), Val(txtDistanz2.Text))

            Vorlage.Typ = 6
            Vorlage.ID = Form1.zObj.ID.Clone.ToString
            Vorlage.Punkte(0) = New PointD(0, 0)
            Vorlage.TextA = txtTextA.Text.Trim
            Vorlage.TextE = txtTextE.Text.Trim

            lblAnfang.Text = "Anfang"
            lblEnde.Text = "Mitte"

            Form1.PbRefresh()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes Wert1 to Wert3 for a spread shape when the angle changes, with the same
    ''' half-angle formula as btnAusbreitung_Click; the distances are read as they stand, and
    ''' Vorlage is not updated.
    ''' </summary>
    Private Sub nudWinkel_ValueChanged(sender As Object, e As EventArgs) Handles nudWinkel.ValueChanged
        Try
            If Form1.zObj.Typ = 6 Then
                Dim tWinkel As Double = Val(nudWinkel.Value) * (Math.PI / 360)
                Form1.zObj.Wert1 = Val(txtDistanz1.Text) / Math.Cos(tWinkel)
                Form1.zObj.Wert2 = Val(txtDistanz2.Text) / Math.Cos(tWinkel)
                Form1.zObj.Wert3 = Val(nudWinkel.Value)
                ' Only the Y of point 5 (the angle) is changed, so its X stays as it was.
                If Not IsNothing(Form1.zObj.Punkte(5)) Then
                    Form1.zObj.Punkte(5).Y = Val(nudWinkel.Value)
                Else
                    Form1.zObj.Punkte(5) = New PointD(0, Val(nudWinkel.Value))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the object list from edZeichnenColl and adjusts the form width; it can be called
    ''' from any thread.
    ''' </summary>
    Sub UpdateListView()

        ' Control access from another thread is not allowed in Windows Forms, so the call is sent
        ' to the UI thread and runs the Else branch there.
        If Me.InvokeRequired Then
            Dim d As New UpdateListViewDelegate(AddressOf Me.UpdateListView)
            Me.Invoke(d)
        Else
            ' Touch mode 1 uses an 18 px font and 2 or more uses 24 px; with 0 the font stays as
            ' it is.
            If TouchMode = 1 Then Me.lvwZeichenObj.Font = New Font("Microsoft Sans Serif", 18, FontStyle.Regular, GraphicsUnit.Pixel)
            If TouchMode >= 2 Then Me.lvwZeichenObj.Font = New Font("Microsoft Sans Serif", 24, FontStyle.Regular, GraphicsUnit.Pixel)
            ' The width is 180 without an active Einsatz or objects, and it is widened to 400 only
            ' from exactly 180, so a width the user set by hand is kept.
            If EDAkt.Aktiv = 0 OrElse edZeichnenColl.Count = 0 Then Me.Width = 180
            If EDAkt.Aktiv = 1 And edZeichnenColl.Count > 0 And Me.Width = 180 Then Me.Width = 400
            Me.lvwZeichenObj.Items.Clear()

            If EDAkt.Aktiv > 0 Then
                If edZeichnenColl.Count > 0 Then
                    For Each [tO] As ZeichnenClass In edZeichnenColl
                        ' The first column holds only a placeholder text, coloured below as a
                        ' swatch of the object's colours.
                        Dim lvI As New ListViewItem(" [] ")
                        Dim tTyp As String = ""
                        If [tO].Typ = 1 Then tTyp = "Kreis"
                        If [tO].Typ = 2 Then tTyp = "Rechteck"
                        If [tO].Typ = 3 Then tTyp = "Oval"
                        If [tO].Typ = 4 Then tTyp = "Linien"
                        If [tO].Typ = 5 Then tTyp = "Polygon"
                        ' Any other type code gives an empty type column.
                        If [tO].Typ = 6 Then tTyp = "Ausbreitung"
                        ' Joins both texts with " / " only when both are present, for example "A"
                        ' and "B" give "A / B", and only "B" gives "B".
                        Dim tText As String = [tO].TextA.Trim
                        If Not [tO].TextE = "" Then
                            If tText.Length > 0 Then tText += " / "
                            tText += [tO].TextE
                        End If
                        With lvI.SubItems
                            .Add(tTyp)
                            .Add(tText)
                        End With
                        ' The item's Name carries the object ID, which the click and double-click
                        ' handlers use to find the entry in edZeichnenColl.
                        lvI.Name = [tO].ID
                        ' Without this the item style would override the per-column colours set
                        ' next.
                        lvI.UseItemStyleForSubItems = False
                        ' Lines (type 4) have no fill, so their swatch shows only the border
                        ' colour as text colour.
                        If Not [tO].Typ = 4 Then lvI.SubItems(0).BackColor = [tO].FarbeFuell
                        lvI.SubItems(0).ForeColor = [tO].FarbeRahmen
                        Me.lvwZeichenObj.Items.Add(lvI)
                    Next
                    For Each cH As ColumnHeader In Me.lvwZeichenObj.Columns
                        cH.Width = -2 'Spaltenbreite optimieren
                    Next
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the list only when edChangedZeichnen lies within one timer interval before now,
    ''' for example with 1000 ms a change 300 ms ago triggers a refresh and one 1500 ms ago does
    ''' not.
    ''' </summary>
    Private Sub tmrUpdateListe_Tick(sender As Object, e As EventArgs) Handles tmrUpdateListe.Tick

        If Now.Subtract(edChangedZeichnen).TotalMilliseconds < tmrUpdateListe.Interval Then UpdateListView()

    End Sub

    Private Sub lvwZeichenObj_DoubleClick(sender As Object, e As EventArgs) Handles lvwZeichenObj.DoubleClick 'doppelklick zum Zentrieren
        Try
            ' Only a single selected item is acted on.
            If lvwZeichenObj.SelectedItems.Count <> 1 Then Exit Sub
            Dim tID As String = lvwZeichenObj.SelectedItems(0).Name

            'Proof punkte
            Dim tIDX As Integer = -1
            For i As Integer = 0 To edZeichnenColl.Count - 1
                If edZeichnenColl(i).ID = tID Then
                    tIDX = i : Exit For
                End If
            Next
            If tIDX >= 0 Then
                ' Objects whose first point has Y = 0 have no placed position, so the map is not
                ' moved.
                If edZeichnenColl(tIDX).Punkte(0).Y <> 0 Then
                    ' The first point's Y goes as the first argument and X as the second, each
                    ' narrowed to Single.
                    Form1.CenterMapLatLon(CSng(edZeichnenColl(tIDX).Punkte(0).Y), CSng(edZeichnenColl(tIDX).Punkte(0).X), True)
                End If
            End If
        Catch ex As Exception
            'Objekt nicht gefunden
        End Try

    End Sub
    ''' <summary>
    ''' Handles both Click and SelectedIndexChanged, so one click can run this twice; it asks about
    ''' an unsaved current object, then loads the selected entry for editing and fills every control
    ''' from it.
    ''' </summary>
    Private Sub lvwZeichenObj_Click(sender As Object, e As EventArgs) Handles lvwZeichenObj.SelectedIndexChanged, lvwZeichenObj.Click   'click und selection index changed zum Bearbeiten 
        Try
            If lvwZeichenObj.SelectedItems.Count <> 1 Then Exit Sub
            ' The selected item's Name is the object ID set in UpdateListView.
            Dim tID As String = lvwZeichenObj.SelectedItems(0).Name
            'Proof aktuelle gezeichnete Punkte, und eventl. fragen, ob speichern
            If EDAkt.Aktiv > 0 Then
                If Form1.zObj.Typ > 0 Then
                    If Not IsNothing(Form1.zObj.Punkte(0)) Then
                        If Not Form1.zObj.Punkte(0).Y = 0 Then
                            Dim isColl As Boolean = False
                            For Each [tO] As ZeichnenClass In edZeichnenColl
                                If [tO].ToNet = Form1.zObj.ToNet Then isColl = True
                            Next
                            If isColl = False Then
                                'Zeichnung nicht gespeichert, nachfragen...
                                Dim tResultOK As DialogResult
                                Dim Msg As String
                                Msg = "Das aktuelle Zeichenobjekt ist noch nicht gespeichert! Jetzt speichern?"
                                tResultOK = MessageBox.Show(Msg, "Zeichnung Speichern?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                                If tResultOK = Windows.Forms.DialogResult.Yes Then FrmEDoku.SendeUpdate(66, Form1.zObj.ToNet)
                                If tResultOK = Windows.Forms.DialogResult.Cancel Then Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            Dim tIDX As Integer = -1
            For i As Integer = 0 To edZeichnenColl.Count - 1
                If edZeichnenColl(i).ID = tID Then
                    tIDX = i : Exit For
                End If
            Next

            If tIDX >= 0 Then
                Form1.zObjPos = 0
                ' Vorlage and Form1.zObj are built as separate new objects from the entry's ToNet
                ' text, so edits change neither the collection entry nor each other until the
                ' object is saved.
                Vorlage = New ZeichnenClass(edZeichnenColl(tIDX).ToNet)
                Form1.zObj = New ZeichnenClass(edZeichnenColl(tIDX).ToNet)

                ' For lines and polygons the point index is set to the last placed point, scanning
                ' from 0 and stopping at the first missing point or Y = 0; for example, points 0
                ' to 3 placed with 4 missing give 3.
                If Form1.zObj.Typ = 4 Or Form1.zObj.Typ = 5 Then
                    For j As Integer = 0 To UBound(Form1.zObj.Punkte)
                        If IsNothing(Form1.zObj.Punkte(j)) OrElse Form1.zObj.Punkte(j).Y = 0 Then Exit For
                        Form1.zObjPos = j
                    Next
                End If
                ' Setting these controls fires their change handlers, which write trimmed text,
                ' line width and a recomputed alpha back into Form1.zObj and Vorlage and repaint
                ' the map.
                txtTextA.Text = Form1.zObj.TextA
                txtTextE.Text = Form1.zObj.TextE
                nudLinienStaerke.Value = Form1.zObj.Linienstaerke
                ' Turns the alpha into the percentage as in Load, for example 204 gives 20.
                nudTransparenz.Value = 100 - 100 * Vorlage.FarbeFuell.A / 255
                ' Vorlage is rebuilt from the entry because the change handlers just above changed
                ' it; Form1.zObj keeps what the handlers wrote.
                Vorlage = New ZeichnenClass(edZeichnenColl(tIDX).ToNet)
                btnFarbeFuellung.BackColor = Color.FromArgb(255, Vorlage.FarbeFuell.R, Vorlage.FarbeFuell.G, Vorlage.FarbeFuell.B)
                btnFarbeFuellung.FlatAppearance.MouseDownBackColor = Vorlage.FarbeFuell
                btnFarbeFuellung.FlatAppearance.MouseOverBackColor = Vorlage.FarbeFuell
                btnFarbeRahmen.BackColor = Vorlage.FarbeRahmen
                btnFarbeRahmen.FlatAppearance.MouseDownBackColor = Vorlage.FarbeRahmen
                btnFarbeRahmen.FlatAppearance.MouseOverBackColor = Vorlage.FarbeRahmen
                ' Disabled after the setters, since their handlers may have enabled it; a freshly
                ' loaded object has nothing new to save.
                btnSpeichern.Enabled = False
                ' Fill is disabled only for lines, and the spread controls are shown only for type
                ' 6.
                If Form1.zObj.Typ = 4 Then grpFuellung.Enabled = False Else grpFuellung.Enabled = True
                If Form1.zObj.Typ = 6 Then grpAusbreitung.Visible = True Else grpAusbreitung.Visible = False
                If Form1.zObj.Typ = 6 Then
                    ' Restores the raw distances from point 6 (rounded to whole numbers) and the
                    ' angle from point 5's Y, which is taken only from 10 upward; lower stored
                    ' angles leave the spin box as it was.
                    If Not IsNothing(Form1.zObj.Punkte(5)) And Not IsNothing(Form1.zObj.Punkte(6)) Then
                        txtDistanz1.Text = CStr(CInt(Form1.zObj.Punkte(6).X))
                        txtDistanz2.Text = CStr(CInt(Form1.zObj.Punkte(6).Y))
                        If Form1.zObj.Punkte(5).Y >= 10 Then nudWinkel.Value = Form1.zObj.Punkte(5).Y
                        ' Same half-angle formula as in btnAusbreitung_Click, applied to both the
                        ' object and Vorlage so later edits start from matching values.
                        Dim tWinkel As Double = Val(nudWinkel.Value) * (Math.PI / 360)
                        Form1.zObj.Wert1 = Val(txtDistanz1.Text) / Math.Cos(tWinkel)
                        Form1.zObj.Wert2 = Val(txtDistanz2.Text) / Math.Cos(tWinkel)
                        Form1.zObj.Wert3 = Val(nudWinkel.Value)
                        Vorlage.Wert1 = Val(txtDistanz1.Text) / Math.Cos(tWinkel)
                        Vorlage.Wert2 = Val(txtDistanz2.Text) / Math.Cos(tWinkel)
                        Vorlage.Wert3 = Val(nudWinkel.Value)
                    End If
                Else
                    ' For every type except 6, the info box lists the type and any non-empty
                    ' texts, one per line.
                    txtDaten.Text = "Objekt Edit:" & vbCrLf
                    If Form1.zObj.Typ = 1 Then txtDaten.Text += "Kreis" & vbCrLf
                    If Form1.zObj.Typ = 2 Then txtDaten.Text += "Rechteck" & vbCrLf
                    If Form1.zObj.Typ = 3 Then txtDaten.Text += "Oval" & vbCrLf
                    If Form1.zObj.Typ = 4 Then txtDaten.Text += "Linien(n)" & vbCrLf
                    If Form1.zObj.Typ = 5 Then txtDaten.Text += "Polygon" & vbCrLf
                    If Not txtTextA.Text = "" Then txtDaten.Text += txtTextA.Text & vbCrLf
                    If Not txtTextE.Text = "" Then txtDaten.Text += txtTextE.Text & vbCrLf
                End If
                ' The cross cursor allows editing on the map, while no tool button is highlighted
                ' because an existing object is being edited.
                Form1.PictureBox1.Cursor = Cursors.Cross
                btnKreis.FlatAppearance.BorderSize = 1
                btnAusbreitung.FlatAppearance.BorderSize = 1
                btnLinie.FlatAppearance.BorderSize = 1
                btnOval.FlatAppearance.BorderSize = 1
                btnPolygon.FlatAppearance.BorderSize = 1
                btnRechteck.FlatAppearance.BorderSize = 1
            End If
        Catch ex As Exception
            'Objekt nicht gefunden
        End Try

    End Sub

    ''' <summary>
    ''' Runs when either distance box loses focus: it applies the same limits as
    ''' btnAusbreitung_Click and recomputes the spread values for a type 6 object.
    ''' </summary>
    Private Sub txtDistanz1_Leave(sender As Object, e As EventArgs) Handles txtDistanz2.Leave, txtDistanz1.Leave
        Try
            If Form1.zObj.Typ = 6 Then
                ' Limits and ordering as in btnAusbreitung_Click: at least 20 and 30, and the
                ' second distance not below the first.
                If Val(txtDistanz1.Text) < 20 Then txtDistanz1.Text = "20"
                If Val(txtDistanz2.Text) < 30 Then txtDistanz2.Text = "30"
                If Val(txtDistanz2.Text) < Val(txtDistanz1.Text) Then txtDistanz2.Text = txtDistanz1.Text
                Dim tWinkel As Double = Val(nudWinkel.Value) * (Math.PI / 360)
                Form1.zObj.Wert1 = Val(txtDistanz1.Text) / Math.Cos(tWinkel)
                Form1.zObj.Wert2 = Val(txtDistanz2.Text) / Math.Cos(tWinkel)
                Form1.zObj.Wert3 = Val(nudWinkel.Value)
                ' Point 5 keeps its X and takes the current angle as Y, while point 6 takes the
                ' clamped distances, so a later edit restores these values; Vorlage is not updated
                ' here.
                Form1.zObj.Punkte(5) = New PointD(Form1.zObj.Punkte(5).X, Val(nudWinkel.Value))
                Form1.zObj.Punkte(6) = New PointD(Val(txtDistanz1.Text), Val(txtDistanz2.Text))
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
