' Keeps vehicle positions up to date, sends the current incident to up to two server connections,
' and drives the map toolbar and vehicle labels of the main form. A position report comes in
' through SetPosition. It may first turn a seven-digit identifier into a vehicle FMS through
' FMScoll, then writes the position into every matching slot of the Fzg array and into FMScoll,
' and raises RefreshRequired for the map. The layer and centering buttons flip shared Show/Center
' flags and set Timer1.Interval. MouseDown stores MouseKlickPosL, which MouseMove then needs to
' decide when a button drag starts. SetObjektInfo copies matching object info into EinsatzAkt and
' can open a link from it in FrmWebBrowser.
Option Strict Off
Option Explicit On

Imports AsyncSocketLib
Imports System.Threading
Imports System.Web
Imports System.Data.OleDb
Imports MITARO.ModGlobals
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a position report for a vehicle identified by FMS or by one of its ISSI1, ISSI2 or
    ''' ISSI3 values. It updates both the Fzg array slots and the FMScoll entry, because the two
    ''' stores are kept separately.
    ''' </summary>
    Public Sub SetPosition(ByVal FMS As String, ByVal Position As PointF, ByVal ZeitPosition As DateTime)

        ' An empty identifier leaves all stores untouched.
        If FMS.Length = 0 Then Exit Sub

        ' A seven-character value that passes IsNumber and whose Val lies strictly between 1000000
        ' and 9000000, but is not itself a key of FMScoll, is replaced by the FMS of the first
        ' collection vehicle whose ISSI fields hold it. For example, "3456789" stored as ISSI2 of
        ' a vehicle keyed "1234" becomes "1234", so the keyed lookup below succeeds.
        If FMS.Length = 7 AndAlso IsNumber(FMS) AndAlso Val(FMS) > 1000000 And Val(FMS) < 9000000 Then
            If FMScoll.Contains(FMS) = False Then
                For Each FzgItem As FahrzeugClass In FMScoll
                    If CType(FzgItem, FahrzeugClass).ISSI1 = FMS Or CType(FzgItem, FahrzeugClass).ISSI2 = FMS _
                                Or CType(FzgItem, FahrzeugClass).ISSI3 = FMS Then
                        FMS = CType(FzgItem, FahrzeugClass).FMS
                        Exit For
                    End If
                Next
            End If
        End If

        ' Every non-empty Fzg slot whose FMS or any ISSI matches is updated, so several slots can
        ' change from one report. A map refresh is requested only while neither a measurement nor
        ' drawing is in progress.
        For i = LBound(Fzg) To UBound(Fzg)
            If Fzg(i) IsNot Nothing AndAlso (Fzg(i).FMS = FMS Or Fzg(i).ISSI1 = FMS Or Fzg(i).ISSI2 = FMS _
                        Or Fzg(i).ISSI3 = FMS) Then
                Fzg(i).Position = Position
                Fzg(i).ZeitPosition = ZeitPosition

                If MessenInProgress = False And zObj.ZeichnenAktiv = False Then
                    RefreshRequired = True
                End If
            End If
        Next i

        ' The keyed path updates the single FMScoll entry stored under this identifier. Unlike the
        ' array loop, it asks for a map refresh only when KartePosShowAll is 1.
        If FMScoll.Contains(FMS) Then
            Dim reffzg As New FahrzeugClass
            reffzg = CType(FMScoll.Item(FMS), FahrzeugClass)
            reffzg.Position = Position
            reffzg.ZeitPosition = ZeitPosition
            ' With LiveShowGPS enabled, the updated vehicle is also handed to FrmLive for its live
            ' display.
            If My.Settings.LiveShowGPS = True Then
                FrmLive.AddFzgPos(reffzg)
            End If

            If KartePosShowAll = 1 And MessenInProgress = False And zObj.ZeichnenAktiv = False Then
                RefreshRequired = True
            End If
        Else
            ' Fallback for identifiers that are not keys, such as non-numeric ones or numbers
            ' outside the range above. Every collection vehicle whose ISSI fields match is
            ' updated, since the loop does not stop at the first hit.
            For Each FzgItem As FahrzeugClass In FMScoll
                If CType(FzgItem, FahrzeugClass).ISSI1 = FMS Or CType(FzgItem, FahrzeugClass).ISSI2 = FMS _
                                                            Or CType(FzgItem, FahrzeugClass).ISSI3 = FMS Then
                    CType(FzgItem, FahrzeugClass).Position = Position
                    CType(FzgItem, FahrzeugClass).ZeitPosition = ZeitPosition
                    If My.Settings.LiveShowGPS = True Then
                        FrmLive.AddFzgPos(CType(FzgItem, FahrzeugClass))
                    End If
                    If KartePosShowAll = 1 And MessenInProgress = False And zObj.ZeichnenAktiv = False Then
                        RefreshRequired = True
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the PointF overload, for positions given as PointD. The translation range
    ''' starts at 2000000 here.
    ''' </summary>
    Public Sub SetPosition(ByVal FMS As String, ByVal PositionD As PointD, ByVal ZeitPosition As DateTime)

        If FMS.Length = 0 Then Exit Sub

        ' With the higher lower bound, a value such as "1500000" is not translated here. It can
        ' still reach vehicles through the ISSI comparisons in both loops below.
        If FMS.Length = 7 AndAlso IsNumber(FMS) AndAlso Val(FMS) > 2000000 And Val(FMS) < 9000000 Then
            If FMScoll.Contains(FMS) = False Then
                For Each FzgItem As FahrzeugClass In FMScoll
                    If CType(FzgItem, FahrzeugClass).ISSI1 = FMS Or CType(FzgItem, FahrzeugClass).ISSI2 = FMS _
                                Or CType(FzgItem, FahrzeugClass).ISSI3 = FMS Then
                        FMS = CType(FzgItem, FahrzeugClass).FMS
                        Exit For
                    End If
                Next
            End If
        End If

        ' Fzg and FMScoll store PointF, so the X and Y of PointD are converted to Single here,
        ' before any store is touched.
        Dim Position As PointF = New PointF(PositionD.X, PositionD.Y)

        For i = LBound(Fzg) To UBound(Fzg)
            If Fzg(i) IsNot Nothing AndAlso (Fzg(i).FMS = FMS Or Fzg(i).ISSI1 = FMS Or Fzg(i).ISSI2 = FMS _
                        Or Fzg(i).ISSI3 = FMS) Then
                Fzg(i).Position = Position
                Fzg(i).ZeitPosition = ZeitPosition

                If MessenInProgress = False And zObj.ZeichnenAktiv = False Then
                    RefreshRequired = True
                End If
            End If
        Next i

        If FMScoll.Contains(FMS) Then
            Dim reffzg As New FahrzeugClass
            reffzg = CType(FMScoll.Item(FMS), FahrzeugClass)
            reffzg.Position = Position
            reffzg.ZeitPosition = ZeitPosition
            If My.Settings.LiveShowGPS = True Then
                FrmLive.AddFzgPos(reffzg)
            End If

            If KartePosShowAll = 1 And MessenInProgress = False And zObj.ZeichnenAktiv = False Then
                RefreshRequired = True
            End If
        Else
            For Each FzgItem As FahrzeugClass In FMScoll
                If CType(FzgItem, FahrzeugClass).ISSI1 = FMS Or CType(FzgItem, FahrzeugClass).ISSI2 = FMS _
                                                            Or CType(FzgItem, FahrzeugClass).ISSI3 = FMS Then
                    CType(FzgItem, FahrzeugClass).Position = Position
                    CType(FzgItem, FahrzeugClass).ZeitPosition = ZeitPosition
                    If My.Settings.LiveShowGPS = True Then
                        FrmLive.AddFzgPos(CType(FzgItem, FahrzeugClass))
                    End If
                    If KartePosShowAll = 1 And MessenInProgress = False And zObj.ZeichnenAktiv = False Then
                        RefreshRequired = True
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Serializes EinsatzAkt with Delimiter, encrypts the text with AAFServerKey and ends it with a
    ''' line break. A connection that is not open is skipped without error, so the incident reaches
    ''' only the connected clients.
    ''' </summary>
    Public Sub SendeEinsatzAkt()
        If cl.IsConnected = True Then
            cl.SendData(Encrypt(EinsatzAkt.EinsatzClass2String(EinsatzAkt, Delimiter), AAFServerKey) & vbNewLine)
        End If
        If cl2.IsConnected = True Then
            cl2.SendData(Encrypt(EinsatzAkt.EinsatzClass2String(EinsatzAkt, Delimiter), AAFServerKey) & vbNewLine)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when every character of S is one of 0-9, A-F or a-f, so "1aF" is True and "1G"
    ''' is False. An empty string also gives True, because the loop never runs. On an exception, the
    ''' error goes to lblStatus3 and the function ends without Return, which yields False.
    ''' </summary>
    Public Function IsHex(ByVal S As String) As Boolean
        Try
            Dim Zchn As String = "ABCDEFabcdef0123456789"
            Dim Erg As Boolean = True
            For i = 0 To Len(S) - 1
                If Zchn.Contains(S.Substring(i, 1)) = False Then Erg = False
            Next i
            Return Erg
        Catch ex As Exception
            lblStatus3.Text = Now.ToString("HH:mm:ss") & " IsHex " & ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Cuts a street name off before its number. The search starts at zero-based index 6 and stops
    ''' at the first digit or "(". Left(S, i - 1) also drops the character just before that point.
    ''' For "Hauptweg 12", the digit "1" is found at index 9, and Left(S, 8) gives "Hauptweg". Text
    ''' shorter than 7 characters, or with no digit or "(" from index 6 on, is returned unchanged.
    ''' </summary>
    Public Function GetStrasse(ByVal S As String) As String
        Dim Ziff As String = "(0123456789"
        Dim Erg As String = ""
        If Len(S) < 7 Then Return S
        For i = 6 To Len(S) - 1
            If Ziff.Contains(S.Substring(i, 1)) Then
                Erg = Strings.Left(S, i - 1)
                Exit For
            End If
        Next i
        If Erg = "" Then Return S
        Return Erg
    End Function

    ''' <summary>
    ''' The first ObjektInfo entry whose Suche1 or Suche2 occurs in Kurztext, ignoring case,
    ''' supplies Info1 and Info2 to EinsatzAkt. Later matches are ignored because of Exit For.
    ''' </summary>
    Public Sub SetObjektInfo(ByVal Kurztext As String)
        Try
            Dim SetInfo As Integer = 0
            For i = LBound(ObjektInfo) To UBound(ObjektInfo)
                If ObjektInfo(i) IsNot Nothing AndAlso (LCase(Kurztext).Contains(LCase(ObjektInfo(i).Suche1)) Or LCase(Kurztext).Contains(LCase(ObjektInfo(i).Suche2))) Then
                    EinsatzAkt.ObjektInfo1 = ObjektInfo(i).Info1
                    EinsatzAkt.ObjektInfo2 = ObjektInfo(i).Info2
                    SetInfo = 1
                    Exit For
                End If
            Next i

            'Objektinformation im Browser anzeigen?
            If SetInfo = 1 AndAlso AutoZeigeObjektInfo > 0 Then
                ' When both info texts contain "://", ObjektInfo2 wins because it is checked last.
                ' The browser navigates only if it is hidden or the last automatic display was
                ' more than 240 seconds ago, so a visible page is not replaced by repeated calls.
                ' Any exception is swallowed, so a failure can leave EinsatzAkt changed without
                ' the browser being shown.
                Dim UR As String = ""
                If EinsatzAkt.ObjektInfo1.Contains("://") Then UR = EinsatzAkt.ObjektInfo1
                If EinsatzAkt.ObjektInfo2.Contains("://") Then UR = EinsatzAkt.ObjektInfo2
                If (UR.Contains("://")) And (FrmWebBrowser.Visible = False Or Now.Subtract(ZeitLetzteAutoObjektAnz).TotalSeconds > 240) Then
                    ZeitLetzteAutoObjektAnz = Now
                    FrmWebBrowser.Show()
                    FrmWebBrowser.wb.Navigate(UR)
                    FrmWebBrowser.BringToFront()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles CenterFzg. A flat green button marks the active state. Timer1.Interval is set to 100
    ''' only when switching on; switching off leaves the interval as it is.
    ''' </summary>
    Private Sub btnCenterFzg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCenterFzg.Click
        CenterFzg = Not CenterFzg

        If CenterFzg = True Then
            btnCenterFzg.FlatStyle = FlatStyle.Flat
            btnCenterFzg.BackColor = Color.FromArgb(63, 255, 63)
            Timer1.Interval = 100
        Else
            btnCenterFzg.FlatStyle = FlatStyle.Standard
            btnCenterFzg.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Same toggle pattern as btnCenterFzg, applied to CenterZiel.
    ''' </summary>
    Private Sub btnCenterZiel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCenterZiel.Click
        CenterZiel = Not CenterZiel

        If CenterZiel = True Then
            btnCenterZiel.FlatStyle = FlatStyle.Flat
            btnCenterZiel.BackColor = Color.FromArgb(63, 255, 63)
            Timer1.Interval = 100
        Else
            btnCenterZiel.FlatStyle = FlatStyle.Standard
            btnCenterZiel.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
    End Sub

    ''' <summary>
    ''' Records where the left button went down, so that MouseMove can measure drag distance from
    ''' it. Only btnCenterZiel and btnEbene1 to btnEbene3 are wired here. For btnEbene4 to
    ''' btnEbene6, MouseMove compares against the last point recorded on any of these buttons.
    ''' </summary>
    Private Sub btnEbene_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnCenterZiel.MouseDown, btnEbene3.MouseDown, btnEbene2.MouseDown, btnEbene1.MouseDown

        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            MouseKlickPosL = e.Location
        End If
    End Sub

    ''' <summary>
    ''' Has no body; btnEbene1 is toggled in its MouseClick handler below.
    ''' </summary>
    Private Sub btnEbene1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEbene1.Click

    End Sub

    ''' <summary>
    ''' Layer 1 shows or hides objects, then repaints through PbRefresh. Timer1.Interval becomes 50
    ''' when the layer is shown and 100 when it is hidden.
    ''' </summary>
    Private Sub btnEbene1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnEbene1.MouseClick

        ShowEbene1 = Not ShowEbene1

        If ShowEbene1 = True Then
            btnEbene1.FlatStyle = FlatStyle.Flat
            btnEbene1.BackColor = Color.FromArgb(63, 255, 63)
            btnEbene1.Refresh()
            ShowObjekte()
            PbRefresh()
            Timer1.Interval = 50
        Else
            btnEbene1.FlatStyle = FlatStyle.Standard
            btnEbene1.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnEbene1.Refresh()
            HideObjekte()
            PbRefresh()
            Timer1.Interval = 100
        End If
    End Sub

    Private Sub btnEbene_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnCenterZiel.MouseMove, btnEbene3.MouseMove, btnEbene2.MouseMove, btnEbene1.MouseMove, btnEbene5.MouseMove, btnEbene4.MouseMove, btnEbene6.MouseMove

        Dim btn As Button

        ' A drag starts only while the left button is held and the pointer has moved more than 10
        ' pixels horizontally or more than 8 vertically from MouseKlickPosL. DoDragDrop does not
        ' return until the drop ends, so the two assignments after it run only after the drop.
        ' CInt(btn.Tag) requires a Tag that converts to Integer.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left And (Math.Abs(e.X - MouseKlickPosL.X) > 10 Or Math.Abs(e.Y - MouseKlickPosL.Y) > 8) Then
            btn = CType(sender, Button)
            btn.DoDragDrop(btn, DragDropEffects.Copy Or DragDropEffects.Move)
            DragDropActive = True
            DragDropID = CInt(btn.Tag)
        End If

    End Sub

    ''' <summary>
    ''' Runs during the drag. A Copy effect shows a cross cursor and records the dragged button's
    ''' Tag as DragDropID while the drag is still running. Any other effect restores the default
    ''' cursor and clears DragDropActive.
    ''' </summary>
    Private Sub btnEbene_GiveFeedback(ByVal sender As Object, ByVal e As GiveFeedbackEventArgs) Handles btnCenterZiel.GiveFeedback, btnEbene3.GiveFeedback, btnEbene2.GiveFeedback, btnEbene1.GiveFeedback, btnEbene5.GiveFeedback, btnEbene4.GiveFeedback, btnEbene6.GiveFeedback

        e.UseDefaultCursors = False

        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then
            Cursor.Current = Cursors.Cross
            DragDropActive = True
            DragDropID = CInt(CType(sender, Button).Tag)
        Else
            Cursor.Current = Cursors.Default
            DragDropActive = False
        End If

    End Sub

    ''' <summary>
    ''' Layer 2 toggle. When hidden, it repaints before HideObjekte and lets pending messages run
    ''' first, which is the reverse of the layer 1 order.
    ''' </summary>
    Private Sub btnEbene2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEbene2.Click

        ShowEbene2 = Not ShowEbene2
        If ShowEbene2 = True Then
            btnEbene2.FlatStyle = FlatStyle.Flat
            btnEbene2.BackColor = Color.FromArgb(63, 255, 63)
            btnEbene2.Refresh()
            ShowObjekte()
            PbRefresh()

            Timer1.Interval = 100
        Else
            btnEbene2.FlatStyle = FlatStyle.Standard
            btnEbene2.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnEbene2.Refresh()
            My.Application.DoEvents()
            PbRefresh()
            HideObjekte()
        End If
    End Sub

    ''' <summary>
    ''' Layer 3 toggle. When hidden, HideObjekte runs before the pending messages and the repaint.
    ''' </summary>
    Private Sub btnEbene3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEbene3.Click

        ShowEbene3 = Not ShowEbene3
        If ShowEbene3 = True Then
            btnEbene3.FlatStyle = FlatStyle.Flat
            btnEbene3.BackColor = Color.FromArgb(63, 255, 63)
            btnEbene3.Refresh()
            ShowObjekte()
            PbRefresh()
            Timer1.Interval = 100
        Else
            btnEbene3.FlatStyle = FlatStyle.Standard
            btnEbene3.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnEbene3.Refresh()
            HideObjekte()
            My.Application.DoEvents()
            PbRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Layer 4 toggle. On show it repaints through MapPaint instead of PbRefresh; on hide it uses
    ''' HideObjekte, DoEvents and PbRefresh like layer 3.
    ''' </summary>
    Private Sub btnEbene4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEbene4.Click
        ShowEbene4 = Not ShowEbene4
        If ShowEbene4 = True Then
            btnEbene4.FlatStyle = FlatStyle.Flat
            btnEbene4.BackColor = Color.FromArgb(63, 255, 63)
            btnEbene4.Refresh()
            ShowObjekte()
            MapPaint()
            Timer1.Interval = 100
        Else
            btnEbene4.FlatStyle = FlatStyle.Standard
            btnEbene4.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnEbene4.Refresh()
            HideObjekte()
            My.Application.DoEvents()
            PbRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Layer 5 toggle. It hides objects and repaints without processing pending messages in
    ''' between.
    ''' </summary>
    Private Sub btnEbene5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEbene5.Click
        ShowEbene5 = Not ShowEbene5
        If ShowEbene5 = True Then
            btnEbene5.FlatStyle = FlatStyle.Flat
            btnEbene5.BackColor = Color.FromArgb(63, 255, 63)
            btnEbene5.Refresh()
            ShowObjekte()
            PbRefresh()
            Timer1.Interval = 100
        Else
            btnEbene5.FlatStyle = FlatStyle.Standard
            btnEbene5.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnEbene5.Refresh()
            HideObjekte()
            PbRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Layer 6 toggle. On show it uses MapPaint like layer 4; on hide it uses HideObjekte and
    ''' PbRefresh like layer 5.
    ''' </summary>
    Private Sub btnEbene6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEbene6.Click
        ShowEbene6 = Not ShowEbene6
        If ShowEbene6 = True Then
            btnEbene6.FlatStyle = FlatStyle.Flat
            btnEbene6.BackColor = Color.FromArgb(63, 255, 63)
            btnEbene6.Refresh()
            ShowObjekte()
            MapPaint()
            Timer1.Interval = 100
        Else
            btnEbene6.FlatStyle = FlatStyle.Standard
            btnEbene6.BackColor = Color.FromKnownColor(KnownColor.Control)
            btnEbene6.Refresh()
            HideObjekte()
            PbRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Each lblFzgN label reads slot N + FzgOffset of Fzg; with FzgOffset 10, this label reads
    ''' Fzg(12). The slot must hold an object. Ctrl+click passes a non-empty FMS to
    ''' SetzeEigeneKennung and then calls Aktualisieren. A plain click centers the map with
    ''' Position.Y as the first argument and Position.X as the second. It skips slots where either
    ''' coordinate is 0.
    ''' </summary>
    Private Sub lblFzg2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg2.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(2 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(2 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(2 + FzgOffset).Position.X <> 0 And Fzg(2 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(2 + FzgOffset).Position.Y, Fzg(2 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 3 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg3.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(3 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(3 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(3 + FzgOffset).Position.X <> 0 And Fzg(3 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(3 + FzgOffset).Position.Y, Fzg(3 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 4 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg4.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(4 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(4 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(4 + FzgOffset).Position.X <> 0 And Fzg(4 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(4 + FzgOffset).Position.Y, Fzg(4 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 5 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg5.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(5 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(5 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(5 + FzgOffset).Position.X <> 0 And Fzg(5 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(5 + FzgOffset).Position.Y, Fzg(5 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 6 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg6.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(6 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(6 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(6 + FzgOffset).Position.X <> 0 And Fzg(6 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(6 + FzgOffset).Position.Y, Fzg(6 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 7 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg7.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(7 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(7 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(7 + FzgOffset).Position.X <> 0 And Fzg(7 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(7 + FzgOffset).Position.Y, Fzg(7 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 8 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg8.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(8 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(8 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(8 + FzgOffset).Position.X <> 0 And Fzg(8 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(8 + FzgOffset).Position.Y, Fzg(8 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 9 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg9.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(9 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(9 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(9 + FzgOffset).Position.X <> 0 And Fzg(9 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(9 + FzgOffset).Position.Y, Fzg(9 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 10 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg10.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(10 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(10 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(10 + FzgOffset).Position.X <> 0 And Fzg(10 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(10 + FzgOffset).Position.Y, Fzg(10 + FzgOffset).Position.X, True)
        End If
    End Sub

    ''' <summary>
    ''' Same behavior for slot 11 + FzgOffset.
    ''' </summary>
    Private Sub lblFzg11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblFzg11.Click
        If My.Computer.Keyboard.CtrlKeyDown = True And Fzg(11 + FzgOffset).FMS <> "" Then
            SetzeEigeneKennung(Fzg(11 + FzgOffset).FMS)
            Aktualisieren()
        End If
        If My.Computer.Keyboard.CtrlKeyDown = False And Fzg(11 + FzgOffset).Position.X <> 0 And Fzg(11 + FzgOffset).Position.Y <> 0 Then
            CenterMapLatLon(Fzg(11 + FzgOffset).Position.Y, Fzg(11 + FzgOffset).Position.X, True)
        End If
    End Sub

End Class
