''' <summary>
''' Units of the open incident, each as a card with its personnel (EDAkt.Personal field 1 = unit),
''' and a list of the personnel without a known unit. Read-only; redrawn when the update helpers
''' set edChangedPersEinh.
''' </summary>
Public Class FrmEDokuPersEinh

    Private Sub SettingsSave()
        Try
            My.Settings.FrmEDokuPersEinhWindow = Me.WindowState
            ' Size is stored only in the normal state, so a maximised window does not overwrite
            ' the restored size.
            If Me.WindowState = FormWindowState.Normal Then
                My.Settings.FrmEDokuPersEinhHeight = Me.Height
                My.Settings.FrmEDokuPersEinhWidth = Me.Width
            End If
            My.Settings.FrmEDokuPersEinhLastPosition = Me.Location
            My.Settings.FrmEDokuPersEinhSplDistance = splPersEinh.SplitterDistance
            My.Settings.Save()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SettingsLoad()
        Try
            Me.Height = My.Settings.FrmEDokuPersEinhHeight
            Me.Width = My.Settings.FrmEDokuPersEinhWidth
            ' An X of -1 marks settings that have never been saved.
            If My.Settings.FrmEDokuPersEinhLastPosition.X = -1 Then
                My.Settings.FrmEDokuPersEinhLastPosition = Me.Location
            Else
                Me.Location = SetOnScreen(My.Settings.FrmEDokuPersEinhLastPosition)
            End If
            Me.WindowState = My.Settings.FrmEDokuPersEinhWindow
            splPersEinh.SplitterDistance = My.Settings.FrmEDokuPersEinhSplDistance
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FrmEDokuPersEinh_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SettingsLoad()
        UpdateAnsicht()
        TimerRefresh.Enabled = True
    End Sub

    Private Sub FrmEDokuPersEinh_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TimerRefresh.Enabled = False
        SettingsSave()
    End Sub

    ''' <summary>
    ''' Redraws only the cards of the changed units (edChangedPersEinhF) and of the units a changed
    ''' person (edChangedPersEinhP) left or joined; a unit added or removed redraws everything.
    ''' </summary>
    Private Sub TimerRefresh_Tick(sender As Object, e As EventArgs) Handles TimerRefresh.Tick
        If edChangedPersEinh = 0 Then Exit Sub
        edChangedPersEinh = 0
        Dim Namen As New List(Of String)(Split(edChangedPersEinhF, Delimiter))
        Dim Personen() As String = Split(edChangedPersEinhP, Delimiter)
        edChangedPersEinhF = ""
        edChangedPersEinhP = ""
        For Each p As String In Personen
            If p <> "" Then
                For Each lv As ListView In flpEinheiten.Controls
                    If lv.Items.ContainsKey(p) Then Namen.Add(lv.Name)
                Next
                Namen.Add(GetElem(PersonSatz(p), 1, Delimiter2))
            End If
        Next
        For Each n As String In Namen
            If n.Trim <> "" AndAlso Not KarteAktualisieren(n.Trim) Then
                UpdateAnsicht()
                Exit Sub
            End If
        Next
        OhneEinheitAktualisieren()
    End Sub

    Private Function PersonSatz(ByVal Name As String) As String
        For i As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
            If GetElem(EDAkt.Personal(i), 0, Delimiter2) = Name Then Return EDAkt.Personal(i)
        Next
        Return ""
    End Function

    Private Function EinheitSatz(ByVal Name As String) As String
        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" AndAlso GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = Name Then Return EDAkt.Einheiten(i)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Builds one card per unit, in the order of EDAkt.Einheiten, and the list without unit.
    ''' </summary>
    Private Sub UpdateAnsicht()
        flpEinheiten.SuspendLayout()
        While flpEinheiten.Controls.Count > 0
            flpEinheiten.Controls(0).Dispose()
        End While
        If EDAkt.Aktiv > 0 Then
            For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If EDAkt.Einheiten(i) IsNot Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                    Dim lv As New ListView
                    lv.Name = GetElem(EDAkt.Einheiten(i), 0, Delimiter2)
                    lv.View = View.Details
                    lv.FullRowSelect = True
                    lv.HeaderStyle = ColumnHeaderStyle.Nonclickable
                    lv.Scrollable = False
                    lv.Width = My.Settings.FrmEDokuPersEinhFlpWidth
                    lv.Columns.Add("", lv.Width * 6 \ 10 - 2)
                    lv.Columns.Add("", lv.Width * 4 \ 10 - 2)
                    flpEinheiten.Controls.Add(lv)
                    KarteAktualisieren(lv.Name)
                End If
            Next
        End If
        flpEinheiten.ResumeLayout()
        OhneEinheitAktualisieren()
    End Sub

    ''' <summary>
    ''' Refills the card of one unit. False when the card and the unit list disagree (unit added or
    ''' removed), so the caller redraws everything.
    ''' </summary>
    Private Function KarteAktualisieren(ByVal Einheit As String) As Boolean
        Dim rec As String = EinheitSatz(Einheit)
        Dim lv As ListView = flpEinheiten.Controls(Einheit)
        If lv Is Nothing Or rec = "" Then Return lv Is Nothing And rec = ""
        ' Header: call sign and strength (field 1).
        lv.Columns(0).Text = Einheit & "  " & GetElem(rec, 1, Delimiter2)
        lv.Items.Clear()
        For i As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
            If EDAkt.Personal(i) IsNot Nothing AndAlso GetElem(EDAkt.Personal(i), 1, Delimiter2) = Einheit Then
                Dim n As String = GetElem(EDAkt.Personal(i), 0, Delimiter2)
                Dim lvi As ListViewItem = lv.Items.Add(n, n, -1)
                lvi.SubItems.Add(GetElem(EDAkt.Personal(i), 2, Delimiter2))
                lvi.BackColor = FunktionFarbe(GetElem(EDAkt.Personal(i), 2, Delimiter2))
            End If
        Next
        lv.Height = (Math.Max(lv.Items.Count, 1) + 1) * (lv.Font.Height + 5) + 4
        Return True
    End Function

    Private Sub OhneEinheitAktualisieren()
        lvwOhneEinheit.BeginUpdate()
        lvwOhneEinheit.Items.Clear()
        If EDAkt.Aktiv > 0 Then
            For i As Integer = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                If EDAkt.Personal(i) IsNot Nothing AndAlso EDAkt.Personal(i).Trim <> "" Then
                    If EinheitSatz(GetElem(EDAkt.Personal(i), 1, Delimiter2)) = "" Then
                        Dim lvi As ListViewItem = lvwOhneEinheit.Items.Add(GetElem(EDAkt.Personal(i), 0, Delimiter2))
                        lvi.SubItems.Add(GetElem(EDAkt.Personal(i), 2, Delimiter2))
                        lvi.BackColor = FunktionFarbe(GetElem(EDAkt.Personal(i), 2, Delimiter2))
                    End If
                End If
            Next
        End If
        lvwOhneEinheit.EndUpdate()
    End Sub

    ''' <summary>
    ''' Row colour of a function from Funktionen.txt (edPersFunkt), white if it is not listed.
    ''' </summary>
    Private Function FunktionFarbe(ByVal Funktion As String) As Color
        For Each f As EDokuFunktionClass In edPersFunkt
            If f IsNot Nothing AndAlso f.Name <> "" AndAlso f.Name = Funktion Then Return f.Farbe
        Next
        Return Color.White
    End Function

End Class
