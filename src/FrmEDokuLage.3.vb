' Shows the entries of EDAkt.Abschnitte on the form and in its context menus. AbschnitteRefresh
' first moves itself onto the UI thread. When EDAkt.Aktiv is above zero, it splits entries 0 to 5
' into four label fields each and collapses the table columns of empty entries. It then gives the
' controls of each entry a shared "index: name" Tag and colour, fills menu items for entries 0 to
' 6, and builds the message-type menu items from edVorgabenMeldungsTyp. Layout is suspended for
' the whole update, and UpdatePatienten always runs last.
Partial Public Class FrmEDokuLage
    Inherits System.Windows.Forms.Form


    Private Sub AbschnitteRefresh()

        ' When called from a worker thread, the method re-enters itself through the delegate on
        ' the UI thread. Exit Sub stops the calling thread's pass, so the body runs only once and
        ' only on the UI thread. Invoke waits until that UI-thread pass has finished.
        If InvokeRequired Then Invoke(New delAbschnitteRefresh(AddressOf AbschnitteRefresh)) : Exit Sub

        ' SuspendLayout is paired with the ResumeLayout below, which sits outside the If. The pair
        ' stays balanced even when nothing is refreshed, and the column-width changes are laid out
        ' once rather than per assignment.
        SuspendLayout()

        ' When Aktiv is zero or less, every label, Tag, colour and menu item keeps its previous
        ' value, and only ResumeLayout and UpdatePatienten run.
        If EDAkt.Aktiv > 0 Then

            ' edChangedAbschn is cleared at the start of every refresh that reads EDAkt.
            edChangedAbschn = 0

            ' The starting value of 20 is always overwritten by the If block further down before
            ' AHeight is used as the width of column 4.
            Dim AHeight As Integer = 20

            ' Each entry is split by GetElem, with Delimiter2 as the separator argument, into
            ' elements 0 to 3, which fill the Name, Info, Leiter and Funk labels in that order.
            ' Each result is trimmed, so later emptiness checks see no padding.
            lblA0Name.Text = GetElem(EDAkt.Abschnitte(0), 0, CStr(Delimiter2)).Trim
            lblA0Info.Text = GetElem(EDAkt.Abschnitte(0), 1, CStr(Delimiter2)).Trim
            lblA0Leiter.Text = GetElem(EDAkt.Abschnitte(0), 2, CStr(Delimiter2)).Trim
            lblA0Funk.Text = GetElem(EDAkt.Abschnitte(0), 3, CStr(Delimiter2)).Trim

            ' Entries 1 to 5 follow the same pattern. Abschnitte must hold at least seven
            ' elements, because the menu items below also read index 6.
            lblA1Name.Text = GetElem(EDAkt.Abschnitte(1), 0, CStr(Delimiter2)).Trim
            lblA1Info.Text = GetElem(EDAkt.Abschnitte(1), 1, CStr(Delimiter2)).Trim
            lblA1Leiter.Text = GetElem(EDAkt.Abschnitte(1), 2, CStr(Delimiter2)).Trim
            lblA1Funk.Text = GetElem(EDAkt.Abschnitte(1), 3, CStr(Delimiter2)).Trim

            lblA2Name.Text = GetElem(EDAkt.Abschnitte(2), 0, CStr(Delimiter2)).Trim
            lblA2Info.Text = GetElem(EDAkt.Abschnitte(2), 1, CStr(Delimiter2)).Trim
            lblA2Leiter.Text = GetElem(EDAkt.Abschnitte(2), 2, CStr(Delimiter2)).Trim
            lblA2Funk.Text = GetElem(EDAkt.Abschnitte(2), 3, CStr(Delimiter2)).Trim

            lblA3Name.Text = GetElem(EDAkt.Abschnitte(3), 0, CStr(Delimiter2)).Trim
            lblA3Info.Text = GetElem(EDAkt.Abschnitte(3), 1, CStr(Delimiter2)).Trim
            lblA3Leiter.Text = GetElem(EDAkt.Abschnitte(3), 2, CStr(Delimiter2)).Trim
            lblA3Funk.Text = GetElem(EDAkt.Abschnitte(3), 3, CStr(Delimiter2)).Trim

            lblA4Name.Text = GetElem(EDAkt.Abschnitte(4), 0, CStr(Delimiter2)).Trim
            lblA4Info.Text = GetElem(EDAkt.Abschnitte(4), 1, CStr(Delimiter2)).Trim
            lblA4Leiter.Text = GetElem(EDAkt.Abschnitte(4), 2, CStr(Delimiter2)).Trim
            lblA4Funk.Text = GetElem(EDAkt.Abschnitte(4), 3, CStr(Delimiter2)).Trim

            lblA5Name.Text = GetElem(EDAkt.Abschnitte(5), 0, CStr(Delimiter2)).Trim
            lblA5Info.Text = GetElem(EDAkt.Abschnitte(5), 1, CStr(Delimiter2)).Trim
            lblA5Leiter.Text = GetElem(EDAkt.Abschnitte(5), 2, CStr(Delimiter2)).Trim
            lblA5Funk.Text = GetElem(EDAkt.Abschnitte(5), 3, CStr(Delimiter2)).Trim

            ' Columns 0 to 3 of tlpZeileA15 belong to entries 1 to 4 (entry 0 has no column here).
            ' A column collapses to width 0 when its entry's name is empty and gets width 20
            ' otherwise. For example, an empty lblA3Name sets ColumnStyles(2).Width to 0.
            If lblA1Name.Text.Trim = "" Then
                tlpZeileA15.ColumnStyles(0).Width = 0
            Else
                tlpZeileA15.ColumnStyles(0).Width = 20
            End If
            If lblA2Name.Text.Trim = "" Then
                tlpZeileA15.ColumnStyles(1).Width = 0
            Else
                tlpZeileA15.ColumnStyles(1).Width = 20
            End If
            If lblA3Name.Text.Trim = "" Then
                tlpZeileA15.ColumnStyles(2).Width = 0
            Else
                tlpZeileA15.ColumnStyles(2).Width = 20
            End If
            If lblA4Name.Text.Trim = "" Then
                tlpZeileA15.ColumnStyles(3).Width = 0
            Else
                tlpZeileA15.ColumnStyles(3).Width = 20
            End If

            ' Column 4, for entry 5, follows a different rule from the others: it depends on Funk,
            ' Leiter and the counters rather than on the name. An entry 5 with an empty name but
            ' CountFzgA5 = 2 still gets width 20. Or does not short-circuit, so all four tests are
            ' always evaluated.
            If lblA5Funk.Text.Trim <> "" Or lblA5Leiter.Text.Trim <> "" Or CountFzgA5 > 0 Or CountMeldA5 > 0 Then
                AHeight = 20
            Else
                AHeight = 0
            End If
            tlpZeileA15.ColumnStyles(4).Width = AHeight

            ' The lblFzg labels mirror the already trimmed names, so they are empty exactly when
            ' the Name label is empty.
            lblFzgA0.Text = lblA0Name.Text
            lblFzgA1.Text = lblA1Name.Text
            lblFzgA2.Text = lblA2Name.Text
            lblFzgA3.Text = lblA3Name.Text
            lblFzgA4.Text = lblA4Name.Text
            lblFzgA5.Text = lblA5Name.Text

            ' Every control of one entry gets the same Tag string, whose index before the colon
            ' identifies the entry even when its name is empty. For example, entry 2 named "Nord"
            ' gives "2: Nord" on flpFzgA2, lblA2Name, lblA2Info and lblFzgA2, while an unnamed
            ' entry 3 gives "3: ".
            flpFzgA0.Tag = "0: " & lblFzgA0.Text
            flpFzgA1.Tag = "1: " & lblFzgA1.Text
            flpFzgA2.Tag = "2: " & lblFzgA2.Text
            flpFzgA3.Tag = "3: " & lblFzgA3.Text
            flpFzgA4.Tag = "4: " & lblFzgA4.Text
            flpFzgA5.Tag = "5: " & lblFzgA5.Text

            lblA0Name.Tag = "0: " & lblFzgA0.Text
            lblA1Name.Tag = "1: " & lblFzgA1.Text
            lblA2Name.Tag = "2: " & lblFzgA2.Text
            lblA3Name.Tag = "3: " & lblFzgA3.Text
            lblA4Name.Tag = "4: " & lblFzgA4.Text
            lblA5Name.Tag = "5: " & lblFzgA5.Text

            lblA0Info.Tag = "0: " & lblFzgA0.Text
            lblA1Info.Tag = "1: " & lblFzgA1.Text
            lblA2Info.Tag = "2: " & lblFzgA2.Text
            lblA3Info.Tag = "3: " & lblFzgA3.Text
            lblA4Info.Tag = "4: " & lblFzgA4.Text
            lblA5Info.Tag = "5: " & lblFzgA5.Text

            lblFzgA0.Tag = "0: " & lblFzgA0.Text
            lblFzgA1.Tag = "1: " & lblFzgA1.Text
            lblFzgA2.Tag = "2: " & lblFzgA2.Text
            lblFzgA3.Tag = "3: " & lblFzgA3.Text
            lblFzgA4.Tag = "4: " & lblFzgA4.Text
            lblFzgA5.Tag = "5: " & lblFzgA5.Text

            ' The Fzg label and the Name label of each entry share the colour from the matching
            ' edFarbeAbschn field, so both show the same colour for that entry.
            lblFzgA0.BackColor = edFarbeAbschn0
            lblFzgA1.BackColor = edFarbeAbschn1
            lblFzgA2.BackColor = edFarbeAbschn2
            lblFzgA3.BackColor = edFarbeAbschn3
            lblFzgA4.BackColor = edFarbeAbschn4
            lblFzgA5.BackColor = edFarbeAbschn5

            lblA0Name.BackColor = edFarbeAbschn0
            lblA1Name.BackColor = edFarbeAbschn1
            lblA2Name.BackColor = edFarbeAbschn2
            lblA3Name.BackColor = edFarbeAbschn3
            lblA4Name.BackColor = edFarbeAbschn4
            lblA5Name.BackColor = edFarbeAbschn5

            ' The menu covers seven entries (0 to 6), one more than the labels. Its texts are read
            ' again from Abschnitte rather than copied from the labels.
            mniFzgAbschnitt0.Text = GetElem(EDAkt.Abschnitte(0), 0, CStr(Delimiter2)).Trim
            mniFzgAbschnitt1.Text = GetElem(EDAkt.Abschnitte(1), 0, CStr(Delimiter2)).Trim
            mniFzgAbschnitt2.Text = GetElem(EDAkt.Abschnitte(2), 0, CStr(Delimiter2)).Trim
            mniFzgAbschnitt3.Text = GetElem(EDAkt.Abschnitte(3), 0, CStr(Delimiter2)).Trim
            mniFzgAbschnitt4.Text = GetElem(EDAkt.Abschnitte(4), 0, CStr(Delimiter2)).Trim
            mniFzgAbschnitt5.Text = GetElem(EDAkt.Abschnitte(5), 0, CStr(Delimiter2)).Trim
            mniFzgAbschnitt6.Text = GetElem(EDAkt.Abschnitte(6), 0, CStr(Delimiter2)).Trim

            ' Menu Tags use the same "index: name" form as the label Tags, so entry 6 yields "6: "
            ' followed by its name.
            mniFzgAbschnitt0.Tag = "0: " & mniFzgAbschnitt0.Text
            mniFzgAbschnitt1.Tag = "1: " & mniFzgAbschnitt1.Text
            mniFzgAbschnitt2.Tag = "2: " & mniFzgAbschnitt2.Text
            mniFzgAbschnitt3.Tag = "3: " & mniFzgAbschnitt3.Text
            mniFzgAbschnitt4.Tag = "4: " & mniFzgAbschnitt4.Text
            mniFzgAbschnitt5.Tag = "5: " & mniFzgAbschnitt5.Text
            mniFzgAbschnitt6.Tag = "6: " & mniFzgAbschnitt6.Text

            ' A menu item stays visible only when its entry has a non-empty name. Unnamed entries
            ' therefore cannot be picked from the menu, and each refresh can hide or reveal an
            ' item again.
            If mniFzgAbschnitt0.Text.Trim.Length > 0 Then
                mniFzgAbschnitt0.Visible = True
            Else
                mniFzgAbschnitt0.Visible = False
            End If
            If mniFzgAbschnitt1.Text.Trim.Length > 0 Then
                mniFzgAbschnitt1.Visible = True
            Else
                mniFzgAbschnitt1.Visible = False
            End If
            If mniFzgAbschnitt2.Text.Trim.Length > 0 Then
                mniFzgAbschnitt2.Visible = True
            Else
                mniFzgAbschnitt2.Visible = False
            End If
            If mniFzgAbschnitt3.Text.Trim.Length > 0 Then
                mniFzgAbschnitt3.Visible = True
            Else
                mniFzgAbschnitt3.Visible = False
            End If
            If mniFzgAbschnitt4.Text.Trim.Length > 0 Then
                mniFzgAbschnitt4.Visible = True
            Else
                mniFzgAbschnitt4.Visible = False
            End If
            If mniFzgAbschnitt5.Text.Trim.Length > 0 Then
                mniFzgAbschnitt5.Visible = True
            Else
                mniFzgAbschnitt5.Visible = False
            End If
            If mniFzgAbschnitt6.Text.Trim.Length > 0 Then
                mniFzgAbschnitt6.Visible = True
            Else
                mniFzgAbschnitt6.Visible = False
            End If

            ' Only a value containing ";" is split. A single type without a semicolon, or an empty
            ' setting, falls back to the three default items below. For example, "A;B;C" gives
            ' UBound 2, so items 0 to 2 show A, B and C while items 3 and 4 are hidden. Elements
            ' beyond index 4 are ignored.
            If edVorgabenMeldungsTyp.Contains(";") Then
                Dim MTyp() As String = Split(edVorgabenMeldungsTyp, ";")
                ' Split always returns at least one element, so item 0 is shown in all four menus.
                ' An empty segment, as in "A;;B" or a trailing ";", still produces a visible item
                ' with empty text.
                mniFzgMeldungAn0.Text = MTyp(0)
                mniFzgMeldungAn0.Visible = True
                mniFzgMeldungVon0.Text = MTyp(0)
                mniFzgMeldungVon0.Visible = True
                mniAbschnMeldungAn0.Text = MTyp(0)
                mniAbschnMeldungAn0.Visible = True
                mniAbschnMeldungVon0.Text = MTyp(0)
                mniAbschnMeldungVon0.Visible = True
                ' Each further Fzg item n is shown only when MTyp has an element n, that is when
                ' UBound(MTyp) is at least n. Otherwise the item is hidden, so items left over
                ' from a longer earlier list disappear.
                If UBound(MTyp) > 0 Then
                    mniFzgMeldungAn1.Text = MTyp(1)
                    mniFzgMeldungAn1.Visible = True
                    mniFzgMeldungVon1.Text = MTyp(1)
                    mniFzgMeldungVon1.Visible = True
                Else
                    mniFzgMeldungAn1.Visible = False
                    mniFzgMeldungVon1.Visible = False
                End If
                If UBound(MTyp) > 1 Then
                    mniFzgMeldungAn2.Text = MTyp(2)
                    mniFzgMeldungAn2.Visible = True
                    mniFzgMeldungVon2.Text = MTyp(2)
                    mniFzgMeldungVon2.Visible = True
                Else
                    mniFzgMeldungAn2.Visible = False
                    mniFzgMeldungVon2.Visible = False
                End If
                If UBound(MTyp) > 2 Then
                    mniFzgMeldungAn3.Text = MTyp(3)
                    mniFzgMeldungAn3.Visible = True
                    mniFzgMeldungVon3.Text = MTyp(3)
                    mniFzgMeldungVon3.Visible = True
                Else
                    mniFzgMeldungAn3.Visible = False
                    mniFzgMeldungVon3.Visible = False
                End If
                If UBound(MTyp) > 3 Then
                    mniFzgMeldungAn4.Text = MTyp(4)
                    mniFzgMeldungAn4.Visible = True
                    mniFzgMeldungVon4.Text = MTyp(4)
                    mniFzgMeldungVon4.Visible = True
                Else
                    mniFzgMeldungAn4.Visible = False
                    mniFzgMeldungVon4.Visible = False
                End If
                ' The Abschn menus repeat the same UBound tests, so their An and Von items always
                ' match the Fzg items in count and text.
                If UBound(MTyp) > 0 Then
                    mniAbschnMeldungAn1.Text = MTyp(1)
                    mniAbschnMeldungAn1.Visible = True
                    mniAbschnMeldungVon1.Text = MTyp(1)
                    mniAbschnMeldungVon1.Visible = True
                Else
                    mniAbschnMeldungAn1.Visible = False
                    mniAbschnMeldungVon1.Visible = False
                End If
                If UBound(MTyp) > 1 Then
                    mniAbschnMeldungAn2.Text = MTyp(2)
                    mniAbschnMeldungAn2.Visible = True
                    mniAbschnMeldungVon2.Text = MTyp(2)
                    mniAbschnMeldungVon2.Visible = True
                Else
                    mniAbschnMeldungAn2.Visible = False
                    mniAbschnMeldungVon2.Visible = False
                End If
                If UBound(MTyp) > 2 Then
                    mniAbschnMeldungAn3.Text = MTyp(3)
                    mniAbschnMeldungAn3.Visible = True
                    mniAbschnMeldungVon3.Text = MTyp(3)
                    mniAbschnMeldungVon3.Visible = True
                Else
                    mniAbschnMeldungAn3.Visible = False
                    mniAbschnMeldungVon3.Visible = False
                End If
                If UBound(MTyp) > 3 Then
                    mniAbschnMeldungAn4.Text = MTyp(4)
                    mniAbschnMeldungAn4.Visible = True
                    mniAbschnMeldungVon4.Text = MTyp(4)
                    mniAbschnMeldungVon4.Visible = True
                Else
                    mniAbschnMeldungAn4.Visible = False
                    mniAbschnMeldungVon4.Visible = False
                End If
            Else
                ' The default list sets three types, Lage, Info and Auftrag, in all four menus and
                ' hides items 3 and 4. This keeps the menus identical to a configured list of
                ' three.
                mniFzgMeldungAn0.Text = "Lage"
                mniFzgMeldungAn0.Visible = True
                mniFzgMeldungAn1.Text = "Info"
                mniFzgMeldungAn1.Visible = True
                mniFzgMeldungAn2.Text = "Auftrag"
                mniFzgMeldungAn2.Visible = True
                mniFzgMeldungAn3.Visible = False
                mniFzgMeldungAn4.Visible = False
                mniFzgMeldungVon0.Text = "Lage"
                mniFzgMeldungVon0.Visible = True
                mniFzgMeldungVon1.Text = "Info"
                mniFzgMeldungVon1.Visible = True
                mniFzgMeldungVon2.Text = "Auftrag"
                mniFzgMeldungVon2.Visible = True
                mniFzgMeldungVon3.Visible = False
                mniFzgMeldungVon4.Visible = False
                mniAbschnMeldungAn0.Text = "Lage"
                mniAbschnMeldungAn0.Visible = True
                mniAbschnMeldungAn1.Text = "Info"
                mniAbschnMeldungAn1.Visible = True
                mniAbschnMeldungAn2.Text = "Auftrag"
                mniAbschnMeldungAn2.Visible = True
                mniAbschnMeldungAn3.Visible = False
                mniAbschnMeldungAn4.Visible = False
                mniAbschnMeldungVon0.Text = "Lage"
                mniAbschnMeldungVon0.Visible = True
                mniAbschnMeldungVon1.Text = "Info"
                mniAbschnMeldungVon1.Visible = True
                mniAbschnMeldungVon2.Text = "Auftrag"
                mniAbschnMeldungVon2.Visible = True
                mniAbschnMeldungVon3.Visible = False
                mniAbschnMeldungVon4.Visible = False

            End If

        End If

        ' Runs in every case, including when Aktiv is zero or less, so the SuspendLayout above is
        ' always released.
        ResumeLayout()

        ' UpdatePatienten runs after every refresh, whether or not EDAkt was active. Thanks to the
        ' Invoke at the top, it always runs on the UI thread.
        UpdatePatienten()

    End Sub

End Class
