' Handles drops onto the map picture box and repaints the map. The drop point is converted from
' screen pixels to longitude and latitude. The shared DragDropID, set wherever the drag began,
' then picks the action: set a pending incident target, move the active incident or documentation
' target, broadcast a vehicle position, place or move a drawing or telephone-incident marker, or
' create a map object confirmed through a dialog. Drawing objects live in edToDrawColl and their
' picture boxes in eObjColl under the same ID key, so both are removed and re-added as a pair.
' Normal completion clears DragDropActive and DragDropID so the next drag starts fresh.
Imports System.IO.Ports
Imports System.Xml.Serialization
Imports System.Globalization
Imports System.Net.Sockets
Imports System.Device.Location
Imports System.Math
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DragDropID codes used here: 999 pending incident target, 100 active target, 200–319
    ''' vehicles, 110 and 120 drawing objects, 121/122 only clear state, 125 telephone-incident
    ''' marker, 0–10 map-object layers. Branches 110, 120 and 125 set DragDropID to -1 as soon as
    ''' they match, so no later branch can also fire for the same drop.
    ''' </summary>
    Private Sub PictureBox1_DragDrop(sender As Object, e As DragEventArgs) Handles PictureBox1.DragDrop
        Try

            Dim ClientMouse As Point
            ' e.X and e.Y are screen coordinates, so they are first made relative to the form's
            ' client area.
            ClientMouse = Me.PointToClient(New Point(e.X, e.Y))
            Dim AktLat As Double
            Dim AktLon As Double
            Dim LockOffsetX As Integer
            Dim LockOffsetY As Integer


            ' Called before the drop point is converted; its return value is discarded.
            LatLonFromTileD(Tile(0, 0).X, Tile(0, 0).Y)
            GetCenterXY()

            ' Subtracting Panel1's location and PictureBox1's Left/Top turns the form-client point
            ' into a pixel offset inside PictureBox1, measured from tile (0,0). Example: client
            ' (500,300), Panel1 at (10,40), PictureBox1 at (-20,-30) gives (500+20-10, 300+30-40)
            ' = (510,290).
            LockOffsetX = 0 + Panel1.Location.X
            LockOffsetY = 0 + Panel1.Location.Y

            AktLat = LatLonFromTile(Tile(0, 0).X, ClientMouse.X - PictureBox1.Left - LockOffsetX, Tile(0, 0).Y, ClientMouse.Y - PictureBox1.Top - LockOffsetY).Y
            AktLon = LatLonFromTile(Tile(0, 0).X, ClientMouse.X - PictureBox1.Left - LockOffsetX, Tile(0, 0).Y, ClientMouse.Y - PictureBox1.Top - LockOffsetY).X

            ' X of the returned point is longitude and Y is latitude; these two values feed every
            ' branch below.
            AktLat = LatLonFromTileD(Tile(0, 0).X, ClientMouse.X - PictureBox1.Left - LockOffsetX, Tile(0, 0).Y, ClientMouse.Y - PictureBox1.Top - LockOffsetY).Y
            AktLon = LatLonFromTileD(Tile(0, 0).X, ClientMouse.X - PictureBox1.Left - LockOffsetX, Tile(0, 0).Y, ClientMouse.Y - PictureBox1.Top - LockOffsetY).X


            ' Only applies while the new-incident form is open; precision 2 records that the
            ' target came from a map drop.
            If DragDropID = 999 And FrmNeuerEinsatz.Visible = True Then
                EinsatzTempZiel.X = AktLon
                EinsatzTempZiel.Y = AktLat
                EinsatzTempZielPrecision = 2
                PbRefresh()
            End If
            ' Moves whichever targets are active. The documentation target is also pushed to other
            ' stations through update code 18.
            If DragDropID = 100 Then
                If EinsatzAkt.Aktiv = 1 Then
                    EinsatzAkt.ZielE = AktLon
                    EinsatzAkt.ZielN = AktLat
                    FrmGeo.SetzeDEC(AktLat, AktLon, True)
                End If
                If EDAkt.Aktiv = 1 Then
                    EDAkt.ZielE = AktLon
                    EDAkt.ZielN = AktLat
                    EDAkt.ZielPrecision = 2
                    FrmEDoku.SendeUpdate(18)
                End If
                PbRefresh()
            End If

            ' Subtracting 200 gives the vehicle index, so 205 means Fzg(5). Vehicles with a blank
            ' FMS value are skipped.
            If DragDropID >= 200 And DragDropID < 320 Then
                If Fzg(DragDropID - 200).FMS.Trim <> "" Then
                    ' Errors here are swallowed locally, so a failed send never reaches the outer
                    ' error log.
                    Try
                        Dim Coord As PointD
                        Coord = New PointD(AktLon, AktLat)
                        SetPosition(Fzg(DragDropID - 200).FMS, Coord, Now)
                        If cl.IsConnected Then
                            ' Coordinates are formatted with en-US culture so the decimal
                            ' separator is always a point, with six decimals. Longitude 7.1234567
                            ' becomes "7.123457". Longitude comes before latitude, and the same
                            ' message goes to each connected client.
                            cl.SendData(Encrypt(":FP:" & Delimiter & Fzg(DragDropID - 200).FMS & Delimiter & AktLon.ToString("0.000000", New CultureInfo("en-US")) & Delimiter & AktLat.ToString("0.000000", New CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbNewLine)
                        End If
                        If cl2.IsConnected Then
                            cl2.SendData(Encrypt(":FP:" & Delimiter & Fzg(DragDropID - 200).FMS & Delimiter & AktLon.ToString("0.000000", New CultureInfo("en-US")) & Delimiter & AktLat.ToString("0.000000", New CultureInfo("en-US")) & Delimiter, AAFServerKey) & vbNewLine)
                        End If
                        PbRefresh()
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' Places a drawing object from the drawing form. An empty edTempObj means a new
            ' object; otherwise the object named by edTempObj is moved and its existing picture
            ' box reused.
            If DragDropID = 110 And EDAkt.Aktiv >= -1 Then
                DragDropID = -1
                DragDropActive = False

                Dim edTmp As edObjektClass
                Dim edTmpPicBox As PictureBox
                If edTempObj = "" Then
                    edTmp = New edObjektClass
                    ' The random five-character ID is regenerated only once on a collision.
                    edTmp.ID = ModGlobals.ZufallText(5)
                    If edToDrawColl.Contains(edTmp.ID) Then
                        edTmp.ID = ModGlobals.ZufallText(5)
                    End If
                    edTmpPicBox = New PictureBox
                Else
                    If edToDrawColl.Contains(edTempObj) Then
                        edTmp = edToDrawColl(edTempObj)
                        ' Entries are removed so they can be re-added under the same key. A VB
                        ' Collection throws when Add is given a key that already exists.
                        edToDrawColl.Remove(edTempObj)
                    Else
                        edTmp = New edObjektClass
                        edTmp.ID = edTempObj
                    End If

                    If eObjColl.Contains(edTempObj) Then
                        edTmpPicBox = eObjColl(edTempObj)
                        eObjColl.Remove(edTempObj)
                    Else
                        edTmpPicBox = New PictureBox
                        edTmpPicBox.Tag = edTempObj
                    End If
                    ' Hides the edit group once an existing object has been placed.
                    FrmZeichen.grpBearbeiten.Enabled = False
                    FrmZeichen.grpBearbeiten.Visible = False
                End If
                edTmp.CoordE = AktLon
                edTmp.CoordN = AktLat
                edTmp.NameKurz = FrmZeichen.txtName.Text.Trim
                edTmp.Bemerkung = FrmZeichen.txtBemerkung.Text.Trim
                edTmp.Skalierung = edTempImageScale
                edTmp.Drehung = edTempImageRotate
                If edTempImage IsNot Nothing Then
                    ' The scale factor is the zoom-dependent factor times a global percentage. For
                    ' example, 0.5 × 150 / 100 gives 0.75.
                    edTmp.IconImg = ModGlobals.ImageScale(edTempImage, IconZoomScale(Zoom) * IconGlobalScale / 100)
                End If
                edTmp.IconFile = edTempImageFile
                edToDrawColl.Add(edTmp, edTmp.ID)

                edTempObj = ""
                FrmZeichen.txtName.Text = ""
                FrmZeichen.txtBemerkung.Text = ""

                ' Clears the key before the Add below. If the object has no icon image, no picture
                ' box is registered for it.
                If eObjColl.Contains(edTmp.ID) Then
                    eObjColl.Remove(edTmp.ID)
                End If

                If edTmp.IconImg IsNot Nothing Then
                    With edTmpPicBox
                        .BackColor = Color.Transparent
                        .Parent = PictureBox1
                        .Width = edTmp.IconImg.Width
                        .Height = edTmp.IconImg.Height
                        .Image = edTmp.IconImg
                        .Visible = True
                        ' Tag carries the same ID that keys both collections.
                        .Tag = edTmp.ID
                        .ContextMenuStrip = mnuEdObjekt

                        ' Centres the icon on the geographic point. Screen point (400,300) with a
                        ' 32×32 icon gives Left 384 and Top 284.
                        Dim PointX1 As Point = GetXYfromLatLong(edTmp.CoordN, edTmp.CoordE)
                        Dim PosX As Integer = PointX1.X
                        PosX -= CInt(edTmp.IconImg.Width / 2)
                        Dim PointY1 As Point = GetXYfromLatLong(edTmp.CoordN, edTmp.CoordE)
                        Dim PosY As Integer = PointY1.Y
                        PosY -= CInt(edTmp.IconImg.Height / 2)
                        .Left = PosX
                        .Top = PosY

                        AddHandler edTmpPicBox.MouseDoubleClick, AddressOf eObjMouseDblClick
                        AddHandler edTmpPicBox.MouseHover, AddressOf eObjMouseHover
                        AddHandler edTmpPicBox.MouseDown, AddressOf eObjMouseDown
                        AddHandler edTmpPicBox.MouseMove, AddressOf eObjMouseMove
                        AddHandler edTmpPicBox.MouseUp, AddressOf eObjMouseUp
                    End With
                    eObjColl.Add(edTmpPicBox, edTmp.ID)
                End If

                ' Fields are joined with Delimiter2: ID, latitude and longitude as integer
                ' microdegrees, icon path relative to IconDir, scale, rotation, name, remark and
                ' URL. Latitude 50.123456 becomes 50123456; CInt rounds to the nearest integer.
                Dim SendText As String
                SendText = _
                    edTmp.ID & Delimiter2 & _
                    CInt(AktLat * 1000000).ToString & Delimiter2 & _
                    CInt(AktLon * 1000000).ToString & Delimiter2 & _
                    edTmp.IconFile.Replace(IconDir, "") & Delimiter2 & _
                    edTmp.Skalierung.ToString & Delimiter2 & _
                    edTmp.Drehung.ToString & Delimiter2 & _
                    edTmp.NameKurz & Delimiter2 & _
                    edTmp.Bemerkung & Delimiter2 & _
                    edTmp.URL

                ' Sent only when documentation is active (1), although the branch also accepts
                ' lower Aktiv values down to -1.
                If EDAkt.Aktiv = 1 Then
                    FrmEDoku.SendeUpdate(61, SendText)
                End If

                ' Switches the drawing layer on so the placed object is visible.
                mniKC_ZeichenZeigen.Checked = True
                SetzeKontextMenuKarte()
                PbRefresh()
                If FrmZeichen.Visible Then
                    FrmZeichen.BringToFront()
                End If
            End If


            ' Places an object dragged from a ListView row. Data of any other type leaves only the
            ' state reset. An object whose NameKurz equals the row's Name is moved instead of
            ' duplicated.
            If DragDropID = 120 And EDAkt.Aktiv >= 1 Then
                DragDropID = -1
                DragDropActive = False

                Dim edTmp As New edObjektClass
                Dim edTmpPicBox As PictureBox

                If e.Data.GetDataPresent(GetType(System.Windows.Forms.ListViewItem)) Then
                    Dim Found As Boolean

                    Found = False
                    Dim item As System.Windows.Forms.ListViewItem = _
                        CType(e.Data.GetData(GetType(System.Windows.Forms.ListViewItem)), _
                        System.Windows.Forms.ListViewItem)

                    ' The loop does not stop at the first hit, so the last object with a matching
                    ' name wins.
                    For Each edObj As edObjektClass In edToDrawColl
                        If edObj.NameKurz = item.Name Then
                            Found = True
                            edTmp = edObj
                        End If
                    Next

                    If Not Found Then
                        edTmp = New edObjektClass
                        edTmp.ID = ModGlobals.ZufallText(5)
                        If edToDrawColl.Contains(edTmp.ID) Then
                            edTmp.ID = ModGlobals.ZufallText(5)
                        End If
                        edTmpPicBox = New PictureBox
                    Else
                        ' A matched object missing from the collection is replaced by a fresh one
                        ' with a new random ID.
                        If edToDrawColl.Contains(edTmp.ID) Then
                            edTmp = edToDrawColl(edTmp.ID)
                            edToDrawColl.Remove(edTmp.ID)
                        Else
                            edTmp = New edObjektClass
                            edTmp.ID = ModGlobals.ZufallText(5)
                        End If

                        If eObjColl.Contains(edTmp.ID) Then
                            edTmpPicBox = eObjColl(edTmp.ID)
                            eObjColl.Remove(edTmp.ID)
                        Else
                            edTmpPicBox = New PictureBox
                            edTmpPicBox.Tag = edTmp.ID
                        End If
                    End If
                    edTmp.CoordE = AktLon
                    edTmp.CoordN = AktLat
                    edTmp.NameKurz = item.Name
                    ' Needs at least four subitems. Otherwise the exception is caught by the outer
                    ' handler and logged.
                    edTmp.Bemerkung = item.SubItems(3).Text
                    edTmp.Skalierung = 100
                    edTmp.Drehung = 0

                    ' The row's ImageKey is used both as the image source to scale and as the
                    ' stored icon file.
                    edTmp.IconImg = ModGlobals.ImageScale(item.ImageKey, IconZoomScale(Zoom) * IconGlobalScale / 100)
                    edTmp.IconFile = item.ImageKey
                    edToDrawColl.Add(edTmp, edTmp.ID)

                    edTempObj = ""

                    If eObjColl.Contains(edTmp.ID) Then
                        eObjColl.Remove(edTmp.ID)
                    End If

                    If edTmp.IconImg IsNot Nothing Then
                        With edTmpPicBox
                            .BackColor = Color.Transparent
                            .Parent = PictureBox1
                            .Width = edTmp.IconImg.Width
                            .Height = edTmp.IconImg.Height
                            .Image = edTmp.IconImg
                            .Visible = True
                            .Tag = edTmp.ID
                            .ContextMenuStrip = mnuEdObjekt

                            Dim PointX1 As Point = GetXYfromLatLong(edTmp.CoordN, edTmp.CoordE)
                            Dim PosX As Integer = PointX1.X
                            PosX -= CInt(edTmp.IconImg.Width / 2)
                            Dim PointY1 As Point = GetXYfromLatLong(edTmp.CoordN, edTmp.CoordE)
                            Dim PosY As Integer = PointY1.Y
                            PosY -= CInt(edTmp.IconImg.Height / 2)
                            .Left = PosX
                            .Top = PosY

                            AddHandler edTmpPicBox.MouseDoubleClick, AddressOf eObjMouseDblClick
                            AddHandler edTmpPicBox.MouseHover, AddressOf eObjMouseHover
                            AddHandler edTmpPicBox.MouseDown, AddressOf eObjMouseDown
                            AddHandler edTmpPicBox.MouseMove, AddressOf eObjMouseMove
                            AddHandler edTmpPicBox.MouseUp, AddressOf eObjMouseUp
                        End With
                        eObjColl.Add(edTmpPicBox, edTmp.ID)
                    End If

                    Dim SendText As String
                    SendText = _
                        edTmp.ID & Delimiter2 & _
                        CInt(AktLat * 1000000).ToString & Delimiter2 & _
                        CInt(AktLon * 1000000).ToString & Delimiter2 & _
                        edTmp.IconFile.Replace(IconDir, "") & Delimiter2 & _
                        edTmp.Skalierung.ToString & Delimiter2 & _
                        edTmp.Drehung.ToString & Delimiter2 & _
                        edTmp.NameKurz & Delimiter2 & _
                        edTmp.Bemerkung & Delimiter2 & _
                        edTmp.URL

                    If EDAkt.Aktiv = 1 Then
                        FrmEDoku.SendeUpdate(61, SendText)
                    End If

                    mniKC_ZeichenZeigen.Checked = True
                    SetzeKontextMenuKarte()
                    PbRefresh()
                End If
            End If


            ' These codes only end the drag; no object is changed.
            If (DragDropID = 121 Or DragDropID = 122) And EDAkt.Aktiv >= -1 Then
                DragDropID = -1
                DragDropActive = False
            End If

            'TEL - Einsatz Ziel platzieren
            If DragDropID = 125 And EDAkt.Aktiv >= 1 Then
                ' Places the telephone-incident target marker. The object is keyed by
                ' edTELImageDropEID, so dropping again moves the same marker, and nothing happens
                ' while that ID is empty.
                If edTELImageDropEID <> "" Then
                    DragDropID = -1
                    DragDropActive = False

                    Dim edTmp As edObjektClass
                    Dim edTmpPicBox As PictureBox
                    If edToDrawColl.Contains(edTELImageDropEID) Then
                        edTmp = edToDrawColl(edTELImageDropEID)
                        edToDrawColl.Remove(edTELImageDropEID)
                    Else
                        edTmp = New edObjektClass
                        edTmp.ID = edTELImageDropEID
                    End If

                    If eObjColl.Contains(edTELImageDropEID) Then
                        edTmpPicBox = eObjColl(edTELImageDropEID)
                        eObjColl.Remove(edTELImageDropEID)
                    Else
                        edTmpPicBox = New PictureBox
                        edTmpPicBox.Tag = edTELImageDropEID
                    End If
                    edTmp.CoordE = AktLon
                    edTmp.CoordN = AktLat
                    edTmp.NameKurz = edTELTZName
                    edTmp.Bemerkung = edTELTZBemerkung
                    edTmp.Skalierung = edTELImageScale
                    edTmp.Drehung = edTELImageRotate

                    Dim ImageSymbolNr As Integer
                    ImageSymbolNr = 0
                    Dim btnTmp2 As Button
                    ' The symbol number comes from the Tag of a dropped button. A missing button
                    ' or Tag gives 0, and Val also yields 0 for non-numeric text; Tag "3" gives 3.
                    If e.Data.GetDataPresent(GetType(System.Windows.Forms.Button)) Then
                        btnTmp2 = CType(e.Data.GetData(GetType(System.Windows.Forms.Button)), Button)
                        If btnTmp2.Tag IsNot Nothing Then
                            ImageSymbolNr = Val((btnTmp2).Tag)
                        Else
                            ImageSymbolNr = 0
                        End If
                    Else
                        ImageSymbolNr = 0
                    End If

                    edTmp.IconImg = ModGlobals.ImageScale(TELTZimg(ImageSymbolNr), IconZoomScale(Zoom) * IconGlobalScale / 100)
                    ' A "$" prefix plus the number, such as "$3", stores a built-in symbol index
                    ' instead of a file path.
                    edTmp.IconFile = "$" & ImageSymbolNr.ToString.Trim
                    edToDrawColl.Add(edTmp, edTmp.ID)

                    If eObjColl.Contains(edTmp.ID) Then
                        eObjColl.Remove(edTmp.ID)
                    End If

                    If edTmp.IconImg IsNot Nothing Then
                        With edTmpPicBox
                            .BackColor = Color.Transparent
                            .Parent = PictureBox1
                            .Width = edTmp.IconImg.Width
                            .Height = edTmp.IconImg.Height
                            .Image = edTmp.IconImg
                            .Visible = True
                            .Tag = edTmp.ID
                            ' Uses the telephone-object menu instead of the drawing menu.
                            .ContextMenuStrip = mnuTELObjekt

                            ' The shared delete-arrow menu item is shown only when this object has
                            ' a nonzero arrow latitude.
                            If edTmp.PfeilCoordN <> 0 Then
                                mniTELObjektPfeilLoeschen.Visible = True
                            Else
                                mniTELObjektPfeilLoeschen.Visible = False
                            End If

                            Dim PointX1 As Point = GetXYfromLatLong(edTmp.CoordN, edTmp.CoordE)
                            Dim PosX As Integer = PointX1.X
                            PosX -= CInt(edTmp.IconImg.Width / 2)
                            Dim PointY1 As Point = GetXYfromLatLong(edTmp.CoordN, edTmp.CoordE)
                            Dim PosY As Integer = PointY1.Y
                            PosY -= CInt(edTmp.IconImg.Height / 2)
                            .Left = PosX
                            .Top = PosY

                            AddHandler edTmpPicBox.MouseDoubleClick, AddressOf eObjMouseDblClick
                            AddHandler edTmpPicBox.MouseHover, AddressOf eObjMouseHover
                            AddHandler edTmpPicBox.MouseDown, AddressOf eObjMouseDown
                            AddHandler edTmpPicBox.MouseMove, AddressOf eObjMouseMove
                            AddHandler edTmpPicBox.MouseUp, AddressOf eObjMouseUp
                        End With
                        eObjColl.Add(edTmpPicBox, edTmp.ID)
                    End If

                    Dim SendText As String
                    SendText = _
                        edTmp.ID & Delimiter2 & _
                        CInt(AktLat * 1000000).ToString & Delimiter2 & _
                        CInt(AktLon * 1000000).ToString & Delimiter2 & _
                        edTmp.IconFile.Replace(IconDir, "") & Delimiter2 & _
                        edTmp.Skalierung.ToString & Delimiter2 & _
                        edTmp.Drehung.ToString & Delimiter2 & _
                        edTmp.NameKurz & Delimiter2 & _
                        edTmp.Bemerkung & Delimiter2 & _
                        edTmp.URL

                    If EDAkt.Aktiv = 1 Then
                        FrmEDoku.SendeUpdate(61, SendText)
                    End If

                    mniKC_ZeichenZeigen.Checked = True
                    SetzeKontextMenuKarte()

                    ' Finds the open telephone-incident window whose Tag equals the marker ID.
                    ' Form.ToString starts with the type name, which the Contains check relies on.
                    ' That window is brought forward and given the coordinates with precision 2.
                    For Each fenster As Form In FrmTEL_MDI.MdiChildren
                        If fenster.Tag IsNot Nothing Then
                            If fenster.Tag.ToString = edTmp.ID Then
                                If fenster.ToString.Contains("FrmTEL_Einsatz") Then
                                    Dim FrmTEL_EinsatzTmp As FrmTEL_Einsatz = fenster
                                    FrmTEL_MDI.Show()
                                    FrmTEL_MDI.BringToFront()
                                    FrmTEL_EinsatzTmp.Show()
                                    FrmTEL_EinsatzTmp.BringToFront()
                                    FrmTEL_EinsatzTmp.Focus()
                                    FrmTEL_EinsatzTmp.SetzeKoordinaten(AktLat, AktLon, 2)
                                End If
                            End If
                        End If
                    Next

                    PbRefresh()
                    FrmTEL_MDI.BringToFront()

                End If
            End If


            'Objekte zeichnen
            If DragDropID >= 0 And DragDropID < 11 Then

                ' Creates a map object on layer DragDropID (0–10) and opens the object dialog
                ' preset with the drop position. A temporary copy keyed "OBJDRAGDROP" in
                ' ToDrawColl shows a preview while the modal dialog is open.
                Dim ObjPic As New PictureBox
                Dim ObjTMP As New ObjektClass

                ObjTMP.Layer = DragDropID
                ObjTMP.CoordN = AktLat
                ObjTMP.CoordE = AktLon

                FrmObjektInfo.cmbEbene.SelectedIndex = ObjTMP.Layer
                FrmObjektInfo.CoordE = ObjTMP.CoordE
                FrmObjektInfo.CoordN = ObjTMP.CoordN
                If FrmObjektInfo.lvwBilder.Items.Count > 0 Then
                    For x As Integer = 0 To FrmObjektInfo.lvwBilder.Items.Count - 1
                        FrmObjektInfo.lvwBilder.Items.Item(x).Selected = False
                    Next x

                    ' Selects the image row whose second column matches the new object's IconID
                    ' and records that row index as ImageID.
                    For x As Integer = 0 To FrmObjektInfo.lvwBilder.Items.Count - 1
                        If FrmObjektInfo.lvwBilder.Items.Item(x).SubItems(1).Text = ObjTMP.IconID.ToString Then
                            FrmObjektInfo.lvwBilder.Items.Item(x).Selected = True
                            FrmObjektInfo.ImageID = x
                        End If
                    Next x
                End If

                ' Removes any earlier preview first so the keyed Add cannot fail on a duplicate
                ' key.
                If ToDrawColl.Contains("OBJDRAGDROP") Then
                    ToDrawColl.Remove("OBJDRAGDROP")
                End If
                ToDrawColl.Add(ObjTMP, "OBJDRAGDROP")
                PbRefresh()


                ' Cancel removes the preview and leaves the handler without storing anything.
                If FrmObjektInfo.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                    If ToDrawColl.Contains("OBJDRAGDROP") Then
                        ToDrawColl.Remove("OBJDRAGDROP")
                        PbRefresh()
                    End If
                    Exit Sub
                End If
                ' Values read back from the dialog replace the preset ones, including layer,
                ' coordinates and icon.
                ObjTMP.TextKurz = FrmObjektInfo.txtTextKurz.Text
                ObjTMP.TextLang = FrmObjektInfo.txtTextLang.Text
                ObjTMP.URL = FrmObjektInfo.txtUrl.Text
                ObjTMP.Layer = FrmObjektInfo.cmbEbene.SelectedIndex
                ObjTMP.CoordE = FrmObjektInfo.CoordE
                ObjTMP.CoordN = FrmObjektInfo.CoordN
                ObjTMP.IconID = FrmObjektInfo.ImageID

                Dim Index As Integer
                ' The key is the count before adding, so with 12 objects the new one gets key
                ' "12". The picture box Tag holds the same key.
                Index = LColl.Count()
                LColl.Add(ObjTMP, Index.ToString)


                If ImageObj(ObjTMP.IconID) IsNot Nothing Then
                    With ObjPic
                        .BackColor = Color.Transparent
                        .Parent = PictureBox1
                        .Width = ImageObj(ObjTMP.IconID).Width
                        .Height = ImageObj(ObjTMP.IconID).Height
                        .Image = ImageObj(ObjTMP.IconID)
                        ' Created hidden; ShowObjekte is called further down.
                        .Visible = False
                        .Tag = Index.ToString

                        AddHandler ObjPic.MouseDoubleClick, AddressOf ObjDblClick
                        AddHandler ObjPic.MouseHover, AddressOf ObjMouseHover
                        AddHandler ObjPic.MouseDown, AddressOf ObjMouseDown
                        AddHandler ObjPic.MouseMove, AddressOf ObjMouseMove
                        AddHandler ObjPic.MouseUp, AddressOf ObjMouseUp

                        ObjColl.Add(ObjPic)

                    End With
                End If

                If ToDrawColl.Contains("OBJDRAGDROP") Then
                    ToDrawColl.Remove("OBJDRAGDROP")
                End If
                ' Objects are written to Objekte.txt only in admin mode.
                If AdminModus > 0 Then
                    SaveObjekte("Objekte.txt", False)
                End If
                ShowObjekte()
                PbRefresh()

            End If
            'unbedingt reset von dragdropActive!!!


            DragDropActive = False
            ' Clearing the ID stops a later drop from repeating this drop's action.
            DragDropID = -1
        Catch ex As Exception
            ' Exceptions are logged with a short prefix and not rethrown, so a failed drop leaves
            ' the form running.
            ErrLogWrite("PB1dragdrop:" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a bitmap the size of the picture box with the loading tile on a 256-pixel grid,
    ''' indices 0 to TileMax inclusive. TileMax (3,2) draws 4×3 = 12 tiles covering 1024×768 pixels,
    ''' and any part outside the bitmap is clipped.
    ''' </summary>
    Private Sub MapPaintLoading(ByRef pb As PictureBox)
        'Paint the map
        Dim tmpMap As New Bitmap(pb.Width, pb.Height)
        Using g As Graphics = Graphics.FromImage(tmpMap)
            'draw the tiles
            For x As Integer = 0 To TileMax.X
                For y As Integer = 0 To TileMax.Y
                    g.DrawImage(My.Resources.LoadingTile, x * 256, y * 256)
                Next
            Next
        End Using
        ' The picture box shows the placeholder bitmap.
        pb.Image = tmpMap
    End Sub

    Public Sub MapPaint()
        ' Parameterless overload that paints the main map picture box.
        MapPaint(PictureBox1)
    End Sub


End Class
