' Shows one vehicle's data in the form's unit-entry fields, and copies the current document's unit
' list to the clipboard as tab-separated text. AddEinheitFzg can be called from any thread. It
' moves itself onto the UI thread, clears every field, and fills them from the FahrzeugClass. It
' also updates EinheitAktuellEd before filling and EinheitAktuell after. Einheiten2Clipboard runs
' from a menu click. It splits each record of EDAkt.Einheiten on Delimiter2 and writes one row per
' record that has enough fields.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Partial Public Class FrmEDokuEinheiten
    Inherits System.Windows.Forms.Form

    Public Delegate Sub UpdateListViewDelegate()
    Public Delegate Sub UpdateListViewFMSDelegate()
    ''' <summary>
    ''' Matches AddEinheitFzg's signature so the method can pass itself to Invoke.
    ''' </summary>
    Public Delegate Sub AddEinheitFzgDelegate(F As FahrzeugClass)


    Public Sub AddEinheitFzg(F As FahrzeugClass)
        ' Off the UI thread, the call is re-run synchronously on the form's thread, and the outer
        ' call returns without touching controls.
        If InvokeRequired Then
            Dim d As New AddEinheitFzgDelegate(AddressOf AddEinheitFzg)
            Invoke(d, New Object() {F})
            Return
        End If
        ' Every input and label is blanked first, so no value from the previously shown unit
        ' survives when F leaves a field empty.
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

        EinheitAktuellEd = GetEinhAktuellEd(F.Funkrufname.Trim)

        cmbRufname.Text = F.Funkrufname.Trim
        ' A blank call sign falls back to the name that ModGlobals.NameFMS gives for the FMS code.
        If cmbRufname.Text = "" Then cmbRufname.Text = ModGlobals.NameFMS(F.FMS)
        txtFMS.Text = F.FMS

        txtInfo.Text = F.Info

        ' A status time is shown only if it is under 960 minutes (16 hours) old and later than
        ' status 3. Status 1 must also be later than status 4. Example: status 3 at 10:00 and
        ' status 4 at 09:00 leaves the status 4 label blank.
        If Now.Subtract(F.Status1Zeit).TotalMinutes < 960 And (F.Status1Zeit > F.Status3Zeit) And (F.Status1Zeit > F.Status4Zeit) Then
            lblS1Zeit.Text = F.Status1Zeit.ToString("HH:mm")
        Else
            lblS1Zeit.Text = ""
        End If
        If Now.Subtract(F.Status2Zeit).TotalMinutes < 960 And (F.Status2Zeit > F.Status3Zeit) Then
            lblS2Zeit.Text = F.Status2Zeit.ToString("HH:mm")
        Else
            lblS2Zeit.Text = ""
        End If
        If Now.Subtract(F.Status3Zeit).TotalMinutes < 960 Then
            lblS3Zeit.Text = F.Status3Zeit.ToString("HH:mm")
        Else
            lblS3Zeit.Text = ""
        End If
        If Now.Subtract(F.Status4Zeit).TotalMinutes < 960 And (F.Status4Zeit > F.Status3Zeit) Then
            lblS4Zeit.Text = F.Status4Zeit.ToString("HH:mm")
        Else
            lblS4Zeit.Text = ""
        End If
        If Now.Subtract(F.Status7Zeit).TotalMinutes < 960 And (F.Status7Zeit > F.Status3Zeit) Then
            lblS7Zeit.Text = F.Status7Zeit.ToString("HH:mm")
        Else
            lblS7Zeit.Text = ""
        End If
        If Now.Subtract(F.Status8Zeit).TotalMinutes < 960 And (F.Status8Zeit > F.Status3Zeit) Then
            lblS8Zeit.Text = F.Status8Zeit.ToString("HH:mm")
        Else
            lblS8Zeit.Text = ""
        End If

        btnOK.BackColor = Color.Yellow
        btnOK.Enabled = True

        ' The icon starts centered and switches to Zoom when it is wider or taller than the box. A
        ' blank file name clears and hides the box.
        If F.IconEMfile.Trim <> "" Then
            pbEM.SizeMode = PictureBoxSizeMode.CenterImage
            pbEM.Image = Form1.IconGet(F.IconEMfile, F.FMS, False)
            If pbEM.Image.Width > pbEM.Width Or pbEM.Image.Height > pbEM.Height Then
                pbEM.SizeMode = PictureBoxSizeMode.Zoom
            End If
            pbEM.Visible = True
        Else
            pbEM.Image = Nothing
            pbEM.Visible = False
        End If
        If F.IconTZfile.Trim <> "" Then
            pbTZ.SizeMode = PictureBoxSizeMode.CenterImage
            pbTZ.Image = Form1.IconGet(F.IconTZfile, F.FMS, False)
            If pbTZ.Image.Width > pbTZ.Width Or pbTZ.Image.Height > pbTZ.Height Then
                pbTZ.SizeMode = PictureBoxSizeMode.Zoom
            End If
            pbTZ.Visible = True
        Else
            pbTZ.Image = Nothing
            pbTZ.Visible = False
        End If
        ' This is set last, after all fields and icons have been filled.
        EinheitAktuell = GetEinhAktuell()
    End Sub

    Private Sub mniClipboard_Click(sender As Object, e As EventArgs) Handles mniClipboard.Click
        Einheiten2Clipboard()
    End Sub

    Private Sub Einheiten2Clipboard()
        Dim FA() As String
        Dim S As String
        Dim T As String

        S = "Rufname" & vbTab & "Stärke" & vbTab & "AGT" & vbTab & "Abschnitt" & vbTab & "Km" & vbTab & "Bemerkung" & vbTab & "FMS-Kennung" & vbTab & "Status 3" & vbTab & "Status 4" & vbTab & "Status 1" & vbTab & "Status 2" & vbTab & "Status 7" & vbTab & "Status 8" & vbCrLf

        For i As Integer = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
            If Not EDAkt.Einheiten(i) Is Nothing AndAlso EDAkt.Einheiten(i).Trim <> "" Then
                FA = EDAkt.Einheiten(i).Split(Delimiter2)
                ' Records with fewer than 13 fields are skipped. The AGT column takes field 13
                ' only when there are at least 15 fields, otherwise it is a single space.
                If UBound(FA) > 11 Then
                    T = " "
                    If UBound(FA) > 13 Then T = FA(13).Trim
                    ' Column order differs from field order. Km is unquoted, and the FMS code is
                    ' written as ="…" so a spreadsheet keeps it as text.
                    S = S & """" & FA(0) & """" & vbTab & """" & FA(1) & """" & vbTab & """" & T & """" & vbTab & """" & FA(2) & """" & vbTab & FA(5) & vbTab & """" & FA(4) & """" & vbTab & """=""""" & FA(3) & """""""" & vbTab & XDateStr(FA(6), "yyyy/MM/dd HH:mm:ss") & vbTab & XDateStr(FA(7), "yyyy/MM/dd HH:mm:ss") & vbTab & XDateStr(FA(8), "yyyy/MM/dd HH:mm:ss") & vbTab & XDateStr(FA(9), "yyyy/MM/dd HH:mm:ss") & vbTab & XDateStr(FA(10), "yyyy/MM/dd HH:mm:ss") & vbTab & XDateStr(FA(11), "yyyy/MM/dd HH:mm:ss") & vbCrLf
                End If
            End If
        Next

        ' On an ExternalException the clipboard is cleared and set once more. Any other exception
        ' is swallowed, so the copy can fail silently.
        Try
            Clipboard.Clear()
            Clipboard.Clear()
            Clipboard.SetDataObject(S, False)
        Catch ex As ExternalException
            Clipboard.Clear()
            Clipboard.SetDataObject(S, False)
        Catch ex As Exception
        End Try
    End Sub


End Class
