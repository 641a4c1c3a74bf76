''' <summary>
''' Collects mail recipients and a subject for the operation keyed by MailEID, then hands one
''' delimited update message to FrmEDoku.SendeUpdate with type 8. Recipients live in lvwEmpf, which
''' is filled on load from My.Settings.MailEmpf and written back there on send, so the last used
''' list reappears next time. The four checkboxes turn MailOptionen flags off and the result is sent
''' as a number. Ctrl+B fills the subject from the EDokuClass entry stored under MailEID in
''' EinsatzColl. The send button stays enabled only while the list holds entries, and the add and
''' delete buttons follow the typed text and the selection.
''' </summary>
Public Class FrmEDokuSendeMail

    ''' <summary>
    ''' Set by the caller before showing the form; it becomes the first field of the sent message,
    ''' and while it is empty Ctrl+B does nothing.
    ''' </summary>
    Public MailEID As String = ""
    Private Sub btnSenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSenden.Click
        Dim SichtungsOptionen As MailOptionen
        SichtungsOptionen = MailOptionen.Alle
        ' Xor toggles the flag's bit in the Alle starting value, so each unchecked box flips that
        ' option's bit.
        If chkEinheiten.Checked = False Then SichtungsOptionen = SichtungsOptionen Xor MailOptionen.Einheiten
        If chkMeldungen.Checked = False Then SichtungsOptionen = SichtungsOptionen Xor MailOptionen.Meldungen
        If chkPersonal.Checked = False Then SichtungsOptionen = SichtungsOptionen Xor MailOptionen.Personal
        If chkNamenAdr.Checked = False Then SichtungsOptionen = SichtungsOptionen Xor MailOptionen.NamenAdr
        'AEmpfänger auslesen
        Dim s As String = ""
        For Each item As ListViewItem In lvwEmpf.Items
            If item.Text.Length > 5 Then s = s & item.Text.Trim & ","
        Next
        If s.EndsWith(",") Then s = s.Substring(0, s.Length - 1)
        If s.EndsWith(",") Then s = s.Substring(0, s.Length - 1)
        ' Stored before spaces are stripped and before the subject is added, so the setting holds
        ' only the comma-separated addresses that Load splits again.
        My.Settings.MailEmpf = s
        'Leerzeichen entfernen; da diese ungültig sind:
        s = s.Replace(" ", "")

        'DELIMiter hier raus, das ist nur der Text-Zusatz, wenn kein Betreff angegeben wird.
        'sonst fehlen bei Initialisierung in den anderen Systemen die Text-Erkennungszeichen.
        If txtBetreff.Text.Trim <> "" Then
            ' Without a subject nothing follows the addresses; with one, the subject is added
            ' after a Delimiter with a "$" prefix, and any Delimiter inside it becomes "!" so it
            ' cannot split the message.
            s = s & Delimiter
            s = s & "$" & txtBetreff.Text.Replace(Delimiter, "!"c).Trim
        End If

        Dim Zeit As String = Now.ToString("dd.MM.yy HH:mm:ss")
        ' Field order is MailEID, time, EigeneID, 8, option number, then the address list with
        ' optional subject, joined by Delimiter; the same 8 is passed to SendeUpdate.
        Dim EAU As String = MailEID & Delimiter & Zeit & Delimiter & EigeneID & Delimiter & "8" & Delimiter & _
        CInt(SichtungsOptionen).ToString.Trim & Delimiter & s
        FrmEDoku.SendeUpdate(EAU, 8)

        Me.Close()
    End Sub

    Private Sub txtEmpfaenger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmpfaenger.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The trimmed text is both key and label, so an address already in the list is not
            ' added twice.
            If lvwEmpf.Items.ContainsKey(txtEmpfaenger.Text.Trim) = False Then lvwEmpf.Items.Add(txtEmpfaenger.Text.Trim, txtEmpfaenger.Text.Trim, 0)
            If lvwEmpf.Items.Count > 0 Then
                btnSenden.Enabled = True
            Else
                btnSenden.Enabled = False
            End If
            txtEmpfaenger.Text = ""
        End If
        If (e.KeyValue = Keys.B And e.Control = True) AndAlso MailEID <> "" Then
            If EinsatzColl.Contains(MailEID) Then
                With CType(EinsatzColl(MailEID), EDokuClass)
                    txtBetreff.Text = "(" & .StichwortText & "), " & .Ort & ", " & Trim(.Strasse & " " & .Hausnummer) & ", " & .Text
                    ' Coordinates get six decimals and any comma becomes a dot, so under a German
                    ' culture 51,123456 is sent as 51.123456.
                    If .ZielN <> 0 Then txtBetreff.Text &= ", #" & .ZielN.ToString("0.000000").Replace(",", ".") & " " & .ZielE.ToString("0.000000").Replace(",", ".") & "#"
                End With
            End If
        End If
    End Sub

    Private Sub txtEmpfaenger_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmpfaenger.TextChanged
        ' Adding is allowed only for text with "@", longer than five characters, and not yet in
        ' the list.
        If txtEmpfaenger.Text.Contains("@") And txtEmpfaenger.Text.Length > 5 AndAlso lvwEmpf.Items.ContainsKey(txtEmpfaenger.Text.Trim) = False Then
            btnEmpfZufuegen.Enabled = True
        Else
            btnEmpfZufuegen.Enabled = False
        End If
        If txtEmpfaenger.Text.Contains(Delimiter) Or txtEmpfaenger.Text.Contains(Delimiter2) Then btnEmpfZufuegen.Enabled = False
        ' Setting Text here raises TextChanged again, and on that pass nothing is left to remove,
        ' so the recursion stops after one step.
        If txtEmpfaenger.Text.Contains(" ") Then txtEmpfaenger.Text = txtEmpfaenger.Text.Replace(" ", "")
        If txtEmpfaenger.Text.Contains(",") Then txtEmpfaenger.Text = txtEmpfaenger.Text.Replace(",", "")
    End Sub

    Private Sub FrmEDokuSendeMail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Same Ctrl+B subject fill as in txtEmpfaenger_KeyDown.
        If (e.KeyValue = Keys.B And e.Control = True) AndAlso MailEID <> "" Then
            If EinsatzColl.Contains(MailEID) Then
                With CType(EinsatzColl(MailEID), EDokuClass)
                    txtBetreff.Text = "(" & .StichwortText & "), " & .Ort & ", " & Trim(.Strasse & " " & .Hausnummer) & ", " & .Text
                    If .ZielN <> 0 Then txtBetreff.Text &= ", #" & .ZielN.ToString("0.000000").Replace(",", ".") & " " & .ZielE.ToString("0.000000").Replace(",", ".") & "#"
                End With
            End If
        End If
    End Sub

    Private Sub FrmEDokuSendeMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.MailEmpf.Length > 2 Then
            lvwEmpf.Items.Clear()
            Dim s() As String
            ' The extra comma means the last address still ends its own field; the resulting empty
            ' pieces are skipped by the Trim check below.
            s = Split(My.Settings.MailEmpf & ",", ",")
            For k As Integer = LBound(s) To UBound(s)
                If s(k).Trim <> "" Then lvwEmpf.Items.Add(s(k).Trim, s(k).Trim, 0)
            Next
        End If
        If lvwEmpf.Items.Count > 0 Then
            btnSenden.Enabled = True
        Else
            btnSenden.Enabled = False
        End If
        If lvwEmpf.SelectedItems.Count > 0 Then
            btnEmpfLoeschen.Enabled = True
        Else
            btnEmpfLoeschen.Enabled = False
        End If
    End Sub

    Private Sub btnAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub btnEmpfZufuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmpfZufuegen.Click
        If lvwEmpf.Items.ContainsKey(txtEmpfaenger.Text.Trim) = False Then lvwEmpf.Items.Add(txtEmpfaenger.Text.Trim, txtEmpfaenger.Text.Trim, 0)
        If lvwEmpf.Items.Count > 0 Then
            btnSenden.Enabled = True
        Else
            btnSenden.Enabled = False
        End If
        txtEmpfaenger.Text = ""
    End Sub

    Private Sub btnEmpfLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmpfLoeschen.Click
        If lvwEmpf.SelectedItems.Count > 0 Then
            ' Each selected item is removed from the list, after which the send button is
            ' re-evaluated.
            For Each l As ListViewItem In lvwEmpf.SelectedItems
                lvwEmpf.Items.Remove(l)
            Next
        End If
        If lvwEmpf.Items.Count > 0 Then
            btnSenden.Enabled = True
        Else
            btnSenden.Enabled = False
        End If
    End Sub

    Private Sub lvwEmpf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwEmpf.SelectedIndexChanged
        If lvwEmpf.SelectedItems.Count > 0 Then
            btnEmpfLoeschen.Enabled = True
        Else
            btnEmpfLoeschen.Enabled = False
        End If
    End Sub
End Class
