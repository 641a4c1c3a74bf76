' Turns delimited records into map markers and a message list on this form, and shows status text.
' IconsUpdate parses one icon record into an edObjektClass kept in edToDrawColl by ID, and places
' a matching PictureBox from Form1.eObjColl on Form1.PictureBox1. MeldungenRefresh sorts
' EDAkt.Meldungen, filters it by section checkboxes and a deleted flag, and rebuilds lvwMeldungen,
' throttled through TSMeldungRefresh and TimerMeldungRefresh. MeldungTTS builds SSML-style speech
' text from a message record. Methods that touch controls first re-dispatch themselves onto the UI
' thread with Invoke and a matching delegate.
Imports System.Drawing.Drawing2D
Imports System.Timers
Imports System.Management
Imports System.Net.Sockets
Imports System.Threading


Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

    Public Sub IconsUpdate(ByVal S As String, Optional ByVal SendUpdate As Boolean = False, Optional ByVal Action As String = "+")
        ' When called from another thread, the call is repeated on the UI thread with the same
        ' three arguments, and Invoke blocks until it finishes.
        If Me.InvokeRequired Then
            Dim d As New IconsUpdateDelegate(AddressOf IconsUpdate)
            Me.Invoke(d, New Object() {S, SendUpdate, Action})
        Else
            ' Work happens only while EDAkt is active and the record is non-blank and contains
            ' Delimiter2.
            If EDAkt.Aktiv > 0 And Not S.Trim = "" AndAlso S.Contains(Delimiter2) Then
                Dim Temp() As String = Split(S, Delimiter2)
                'EID ; CoordN ; CoordE ; IconFile ; NameKurz ; Bemerkung
                'EID ; CoordN ; CoordE ; IconFile ; Skalierung ; Drehung ; NameKurz ; Bemerkung

                If UBound(Temp) > 6 Then
                    ' A "-" action removes the item from edToDrawColl and hides its PictureBox,
                    ' which is dropped from eObjColl but not disposed.
                    If Action = "-" Then
                        If edToDrawColl.Contains(Temp(0)) Then
                            Dim T1 As edObjektClass = edToDrawColl(Temp(0))
                            edToDrawColl.Remove(Temp(0))
                        End If
                        If Form1.eObjColl.Contains(Temp(0)) Then
                            Dim P As PictureBox = Form1.eObjColl(Temp(0))
                            Form1.eObjColl.Remove(Temp(0))
                            P.Visible = False
                        End If
                    End If
                    If Not Action = "-" Then
                        ' Exceptions anywhere in the insert or update path are caught and
                        ' discarded, so a malformed record ends the call without raising.
                        Try
                            Form1.mniKC_ZeichenZeigen.Visible = True

                            Dim NewItem As edObjektClass

                            ' An existing item is reused, so optional fields that a shorter record
                            ' does not carry (URL, Typ, arrow coordinates) keep their earlier
                            ' values; it is removed here so the Add below can reinsert the same
                            ' key.
                            If edToDrawColl.Contains(Temp(0)) Then
                                NewItem = edToDrawColl(Temp(0))
                                edToDrawColl.Remove(Temp(0))
                            Else
                                NewItem = New edObjektClass
                            End If

                            NewItem.ID = Temp(0)
                            ' Coordinates arrive as integers scaled by one million, e.g.
                            ' "48123456" gives 48.123456; Val yields 0 for non-numeric text.
                            NewItem.CoordN = CDbl(Val(Temp(1)) / 1000000)
                            NewItem.CoordE = CDbl(Val(Temp(2)) / 1000000)
                            NewItem.Skalierung = CInt(Val(Temp(4)))
                            NewItem.Drehung = CInt(Val(Temp(5)))
                            ' A plain name is resolved under IconDir, while a name starting with
                            ' "$" is kept as given and later selects the mnuTELObjekt context
                            ' menu.
                            NewItem.IconFile = IconDir & Temp(3)
                            If Temp(3).StartsWith("$") Then
                                NewItem.IconFile = Temp(3)
                            End If
                            NewItem.IconImg = ImageScale(NewItem.IconFile, NewItem.Skalierung, CInt(NewItem.Drehung))
                            ' The size passed to ImageScale is Skalierung times two percentage
                            ' factors, e.g. Skalierung 100, IconZoomScale(Zoom) 50 and
                            ' IconGlobalScale 200 give 100*50/100*200/100 = 100.
                            NewItem.IconImg = ImageScale(NewItem.IconFile, CInt(NewItem.Skalierung * Form1.IconZoomScale(Form1.Zoom) / 100 * Form1.IconGlobalScale / 100), CInt(NewItem.Drehung))
                            NewItem.NameKurz = Temp(6)
                            NewItem.Bemerkung = Temp(7)
                            ' The URL is optional and is read only when a ninth field exists.
                            If UBound(Temp) > 7 Then
                                NewItem.URL = Temp(8)
                            End If
                            'EID;CoordN;CoordE;Element;Skalierung;Drehung;KurzText;Bemerkung; URL ; Typ ; Abschnitt ; Anzahl ; Zusatz ; PfeilCoordN ; PfeilCoordE
                            If UBound(Temp) > 11 Then
                                ' These four fields are read only when at least 13 fields exist
                                ' (UBound > 11 covers index 12).
                                NewItem.Typ = Temp(9)
                                NewItem.Abschnitt = CInt(Val(Temp(10)))
                                NewItem.Anzahl = CInt(Val(Temp(11)))
                                NewItem.Zusatz = Temp(12)
                            End If
                            ' Arrow coordinates need 15 fields (index 14) and use the same million
                            ' scaling as the icon position.
                            If UBound(Temp) > 13 Then
                                NewItem.PfeilCoordN = (CDbl(Val(Temp(13))) / 1000000)
                                NewItem.PfeilCoordE = (CDbl(Val(Temp(14))) / 1000000)
                            End If

                            edToDrawColl.Add(NewItem, NewItem.ID)

                            ' An existing PictureBox is updated in place, and its mouse handlers
                            ' are not attached again, so events fire once per marker.
                            If Form1.eObjColl.Contains(NewItem.ID) Then
                                Dim P As PictureBox = Form1.eObjColl(NewItem.ID)
                                ' If ImageScale returned Nothing, an existing marker keeps its old
                                ' image and position.
                                If Not NewItem.IconImg Is Nothing Then
                                    P.BackColor = System.Drawing.Color.Transparent
                                    P.Parent = Form1.PictureBox1
                                    P.Width = NewItem.IconImg.Width()
                                    P.Height = NewItem.IconImg.Height()
                                    P.Image = NewItem.IconImg
                                    P.Visible = True
                                    P.Tag = NewItem.ID
                                    If NewItem.IconFile.StartsWith("$") Then
                                        P.ContextMenuStrip = Form1.mnuTELObjekt
                                    Else
                                        P.ContextMenuStrip = Form1.mnuEdObjekt
                                    End If

                                    ' The icon is centred on the projected point: a point at
                                    ' (400,300) with a 32x24 icon gives Left 384 and Top 288.
                                    Dim IconX As Int32 = Form1.GetXYfromLatLong(NewItem.CoordN, NewItem.CoordE).X
                                    IconX -= CInt(NewItem.IconImg.Width() / 2)
                                    Dim IconY As Int32 = Form1.GetXYfromLatLong(NewItem.CoordN, NewItem.CoordE).Y
                                    IconY -= CInt(NewItem.IconImg.Height() / 2)
                                    P.Left = IconX
                                    P.Top = IconY
                                End If
                            Else
                                ' A new PictureBox is registered in eObjColl only when an image
                                ' exists; otherwise it is left unused.
                                Dim P As New PictureBox
                                If Not NewItem.IconImg Is Nothing Then
                                    P.BackColor = System.Drawing.Color.Transparent
                                    P.Parent = Form1.PictureBox1
                                    P.Width = NewItem.IconImg.Width()
                                    P.Height = NewItem.IconImg.Height()
                                    P.Image = NewItem.IconImg
                                    P.Visible = True
                                    P.Tag = NewItem.ID
                                    If NewItem.IconFile.StartsWith("$") Then
                                        P.ContextMenuStrip = Form1.mnuTELObjekt
                                    Else
                                        P.ContextMenuStrip = Form1.mnuEdObjekt
                                    End If

                                    Dim IconX As Int32 = Form1.GetXYfromLatLong(NewItem.CoordN, NewItem.CoordE).X
                                    IconX -= CInt(NewItem.IconImg.Width / 2)
                                    Dim IconY As Int32 = Form1.GetXYfromLatLong(NewItem.CoordN, NewItem.CoordE).Y
                                    IconY -= CInt(NewItem.IconImg.Height / 2)
                                    P.Left = IconX
                                    P.Top = IconY
                                    ' Handlers are attached only at creation, and Tag holds the ID
                                    ' for them.
                                    AddHandler P.MouseDoubleClick, AddressOf Form1.eObjMouseDblClick
                                    AddHandler P.MouseHover, AddressOf Form1.eObjMouseHover
                                    AddHandler P.MouseDown, AddressOf Form1.eObjMouseDown
                                    AddHandler P.MouseMove, AddressOf Form1.eObjMouseMove
                                    AddHandler P.MouseUp, AddressOf Form1.eObjMouseUp

                                    Form1.eObjColl.Add(P, NewItem.ID)
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If

        End If
    End Sub

    Public Sub IconsUpdateOther(ByVal S As String, ByRef lEins As EDokuClass, Optional ByVal Action As String = "+")
        If Not S.Trim = "" AndAlso S.Contains(Delimiter2) Then
            Dim Temp() As String = Split(S, Delimiter2)
            'EID ; CoordN ; CoordE ; IconFile ; NameKurz ; Bemerkung
            'EID ; CoordN ; CoordE ; IconFile ; Skalierung ; Drehung ; NameKurz ; Bemerkung

            If UBound(Temp) > 6 Then
                If Action = "-" Then

                End If
                If Not Action = "-" Then

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' At least five fields are needed; fields 0, 2 and 4 are passed on, and otherwise an empty
    ''' string is returned.
    ''' </summary>
    Public Function MeldungTTS(ByVal MeldungRaw As String) As String
        Dim TMP As String = ""
        If MeldungRaw.Contains(Delimiter2) Then
            Dim Temp() As String = MeldungRaw.Split(Delimiter2)
            If UBound(Temp) > 3 Then
                TMP = MeldungTTS(Temp(0), Temp(2), Temp(4))
            End If
        End If
        Return TMP
    End Function
    ''' <summary>
    ''' Hyphens and slashes in the sender become spaces and angle brackets are removed so the sender
    ''' cannot close the say-as tag; e.g. "12/3-4" is read as the cardinals "12 3 4", followed by a
    ''' 500 ms pause and the text.
    ''' </summary>
    Public Function MeldungTTS(ByVal MeldungTyp As String, ByVal MeldungSender As String, ByVal MeldungText As String) As String
        Return MeldungTyp & " von <say-as interpret-as='cardinal'>" & MeldungSender.Replace("-", " ").Replace("/", " ").Replace("<", "").Replace(">", "") & "</say-as><break time='500ms' />" & MeldungText
    End Function

    ''' <summary>
    ''' Rebuilds lvwMeldungen from EDAkt.Meldungen, showing only entries that pass the section and
    ''' deleted filters.
    ''' </summary>
    Public Sub MeldungenRefresh()
        If Me.InvokeRequired Then
            Dim d As New MeldungenRefreshDelegate(AddressOf MeldungenRefresh)
            ' A disposed form skips the cross-thread call rather than invoking on it.
            If Not Me.IsDisposed Then Me.Invoke(d, New Object() {})
        Else
            Dim Temp = Now
            Dim TempSpan As TimeSpan = Temp.Subtract(TSMeldungRefresh)
            ' If the last completed rebuild was under 2.5 seconds ago, TimerMeldungRefresh is
            ' enabled and nothing is rebuilt now.
            If TempSpan.TotalMilliseconds < 2500 Then
                TimerMeldungRefresh.Enabled = True
                Exit Sub
            End If

            Dim ColCount As Int32 = 0
            Dim Deleted As Boolean = False

            ' The array is sorted in place, so the index stored in each item's Tag refers to the
            ' sorted order.
            Array.Sort(EDAkt.Meldungen, AddressOf CompareSpecial)

            ' BeginUpdate and EndUpdate suppress repainting while the list is cleared and
            ' refilled.
            lvwMeldungen.BeginUpdate()
            lvwMeldungen.Items.Clear()
            For i = LBound(EDAkt.Meldungen) To UBound(EDAkt.Meldungen)

                Deleted = False
                ' Null and blank entries are skipped; every other entry is indexed up to field 6,
                ' so it must have at least seven fields.
                If (Not EDAkt.Meldungen(i) Is Nothing) AndAlso (Not EDAkt.Meldungen(i).Trim = "") Then
                    ColCount = 0
                    Dim Delims2() As Char = {Delimiter2}
                    Dim MeldData() As String = EDAkt.Meldungen(i).Split(Delims2)
                    ' A leading "-" on field 0 marks a deleted message; it is stripped before
                    ' display.
                    If MeldData(0).StartsWith("-") Then
                        Deleted = True
                        MeldData(0) = MeldData(0).Substring(1)
                    Else
                        Deleted = False
                    End If
                    ' New types, senders and recipients are added to this form's combo boxes and
                    ' to those of FrmEDokuMeldungEdit; only this form's list is checked for
                    ' duplicates.
                    If Not MeldData(2).Trim = "" AndAlso Not cmbMeldungTyp.Items.Contains(MeldData(2)) Then
                        cmbMeldungTyp.Items.Add(MeldData(2))
                        FrmEDokuMeldungEdit.cmbMeldungTyp.Items.Add(MeldData(2))
                    End If
                    If Not MeldData(4).Trim = "" AndAlso Not cmbMeldungSender.Items.Contains(MeldData(4)) Then
                        cmbMeldungSender.Items.Add(MeldData(4))
                        FrmEDokuMeldungEdit.cmbMeldungSender.Items.Add(MeldData(4))
                    End If
                    If Not MeldData(5).Trim = "" AndAlso Not cmbMeldungEmpf.Items.Contains(MeldData(5)) Then
                        cmbMeldungEmpf.Items.Add(MeldData(5))
                        FrmEDokuMeldungEdit.cmbMeldungEmpf.Items.Add(MeldData(5))
                    End If
                    ' A blank section is always shown; otherwise only the first character decides,
                    ' e.g. "23" gives 2 and needs chkAbschnitt2, while 0, values above 4 and
                    ' non-digits (Val gives 0) fall under chkAbschnitt0.
                    If MeldData(3).Trim = "" Then
                        ColCount = 1
                    Else
                        If chkAbschnitt0.Checked And (Val(MeldData(3).Substring(0, 1)) = 0 Or Val(MeldData(3).Substring(0, 1)) > 4) Then
                            ColCount = 1
                        End If
                        If chkAbschnitt1.Checked And Val(MeldData(3).Substring(0, 1)) = 1 Then
                            ColCount = 1
                        End If
                        If chkAbschnitt2.Checked And Val(MeldData(3).Substring(0, 1)) = 2 Then
                            ColCount = 1
                        End If
                        If chkAbschnitt3.Checked And Val(MeldData(3).Substring(0, 1)) = 3 Then
                            ColCount = 1
                        End If
                        If chkAbschnitt4.Checked And Val(MeldData(3).Substring(0, 1)) = 4 Then
                            ColCount = 1
                        End If
                    End If

                    ' Deleted entries stay hidden unless the menu option is checked, overriding
                    ' the section filter.
                    If Deleted And Not MnuGelöschteMeldungen.Checked Then
                        ColCount = 0
                    End If

                    If ColCount > 0 Then
                        Dim Item As New ListViewItem(MeldData(0))

                        If MeldData(1) = EigeneID Then
                            Item.BackColor = System.Drawing.Color.LightGreen
                        End If
                        ' Deleted colouring is applied after own-ID colouring, so a deleted own
                        ' message shows OrangeRed.
                        If Deleted Then
                            Item.BackColor = System.Drawing.Color.OrangeRed
                        End If

                        With Item.SubItems
                            .Add(MeldData(2))
                            .Add(MeldData(3))
                            .Add(MeldData(4))
                            .Add(MeldData(5))
                            .Add(MeldData(6))
                        End With

                        Item.Tag = i.ToString

                        ' Inserting at index 0 reverses the sorted order, so the last sorted entry
                        ' appears at the top.
                        lvwMeldungen.Items.Insert(0, Item)
                    End If
                End If
                ' DoEvents lets the UI process messages between entries during a long rebuild.
                My.Application.DoEvents()
            Next
            For Each lCol As ColumnHeader In lvwMeldungen.Columns
                ' A width of -2 makes each column fit its header and contents.
                lCol.Width = -2
            Next
            lvwMeldungen.EndUpdate()
            ' The throttle time is taken after the rebuild, so the 2.5-second window counts from
            ' the end of the last refresh.
            TSMeldungRefresh = Now
            edChangedMeldungen = 1
            UpdateTimestamp(EDAkt.EID, edChangedMeldColl)
        End If
    End Sub

    Public Sub StatusInfo(ByVal T As String)
        ' Status text is set on the UI thread; other threads marshal through StatusInfoDelegate.
        If Me.InvokeRequired Then
            Dim d As New StatusInfoDelegate(AddressOf StatusInfo)
            Me.Invoke(d, New Object() {T})
        Else
            lblStatus.Text = T
        End If
    End Sub
    Public Sub StatusClient(ByVal T As String, ByVal Colr As Color)
        ' Text and background colour are applied together on the UI thread.
        If Me.InvokeRequired Then
            Dim d As New StatusClientDelegate(AddressOf StatusClient)
            Me.Invoke(d, New Object() {T, Colr})
        Else
            lblClientStatus.Text = T
            lblClientStatus.BackColor = Colr
        End If
    End Sub

End Class
