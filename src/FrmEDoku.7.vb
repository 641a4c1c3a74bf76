' Keeps four fixed-size string lists of a record (Einheiten, Personal, Patienten, Material) up to
' date one entry at a time. Each entry is a Delimiter2-separated string whose first field is its
' key. Every method looks for the slot holding that key, or else the first empty slot, and then
' stores the trimmed entry there or clears the slot. The plain methods act only on EDAkt while it
' is active and can pass each change to SendeUpdate. The Other methods apply the same change to a
' record passed in, without sending, sorting or noting pending keys.
Partial Public Class FrmEDoku
    Inherits Form

    ''' <summary>
    ''' Adds, replaces or removes one unit entry in EDAkt. It is the only method here that also
    ''' records field 3 of the entry and re-sorts the list afterwards.
    ''' </summary>
    Public Sub EinheitenUpdate(ByVal S As String, Optional ByVal SendUpdate As Boolean = False, Optional ByVal Action As String = "+")
        Dim EL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If EDAkt.Aktiv > 0 And S.Trim <> "" Then
            EL = -1
            PS = -1
            ' The key is field 0 of S, so an entry is replaced in place rather than added twice.
            ' For example, "K1" plus Delimiter2 plus "new" overwrites the stored "K1" entry.
            p = GetElem(S, 0, Delimiter2)
            ' LBound and UBound require the Einheiten array to be allocated.
            For i = LBound(EDAkt.Einheiten) To UBound(EDAkt.Einheiten)
                If GetElem(EDAkt.Einheiten(i), 0, Delimiter2) = p Then
                    EL = i
                    Exit For
                End If
                ' Only empty slots seen before a match count, because the loop exits on the match.
                ' In [a, Nothing, K1], PS is 1 and EL is 2.
                If EDAkt.Einheiten(i) Is Nothing And PS < 0 Then PS = i
            Next
            ' With no match, the first empty slot is used. If the array is full and holds no
            ' match, EL stays -1 and the list is left unchanged, but the timestamp and pending key
            ' below are still recorded.
            If EL < 0 And PS >= 0 Then EL = PS
            If EL >= 0 Then
                If Action = "-" Then
                    ' The message is sent before the slot is cleared, so its payload is the stored
                    ' entry, not S. If the key is absent but a slot is empty, that empty slot is
                    ' the target, so Nothing is sent and nothing is cleared.
                    If SendUpdate Then SendeUpdate(42, EDAkt.Einheiten(EL), "-")
                    EDAkt.Einheiten(EL) = Nothing
                Else
                    Dim A As String = "+"
                    EDAkt.Einheiten(EL) = S.Trim
                    ' The send flag is "+" only when the key was found with no empty slot before
                    ' it. Using an empty slot, or finding the key after one, gives "&".
                    If PS < 0 Then A = "+" Else A = "&"
                    If SendUpdate Then SendeUpdate(42, EDAkt.Einheiten(EL), A)
                    Dim tmp As String = ""
                    tmp = GetElem(EDAkt.Einheiten(EL), 3, Delimiter2)
                    If tmp IsNot Nothing Then
                        ' The Contains check keeps each field-3 value in edEinhFMSColl only once,
                        ' since the value is also used as its own key.
                        If edEinhFMSColl.Contains(tmp) = False Then edEinhFMSColl.Add(tmp, tmp)
                    End If
                End If
            End If
            UpdateTimestamp(EDAkt.EID, edChangedEinhColl)
            ' Sorting after every change moves entries. Slot indexes are therefore not stable
            ' between calls, and the next search rescans the whole array.
            Array.Sort(EDAkt.Einheiten, AddressOf CompareSpecial)
            edChangedPersEinh = 1
            ' edChangedPersEinhF builds up a Delimiter-terminated list of keys touched since it
            ' was last cleared. The substring test skips keys that are already listed.
            If edChangedPersEinhF.Contains(p & Delimiter) = False Then edChangedPersEinhF &= p & Delimiter
        End If
    End Sub
    ''' <summary>
    ''' Applies the same slot rule to lEins. There is no check of Aktiv, no send, no sort and no
    ''' field-3 or pending-key bookkeeping.
    ''' </summary>
    Public Sub EinheitenUpdateOther(ByVal S As String, ByRef lEins As EDokuClass, Optional ByVal Action As String = "+")
        Dim EL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If S.Trim <> "" Then
            EL = -1
            PS = -1
            p = GetElem(S, 0, Delimiter2)
            For i = LBound(lEins.Einheiten) To UBound(lEins.Einheiten)
                If GetElem(lEins.Einheiten(i), 0, Delimiter2) = p Then
                    EL = i
                    Exit For
                End If
                If lEins.Einheiten(i) Is Nothing And PS < 0 Then PS = i
            Next
            If EL < 0 And PS >= 0 Then EL = PS
            If EL >= 0 Then
                If Action = "-" Then
                    lEins.Einheiten(EL) = Nothing
                Else
                    lEins.Einheiten(EL) = S.Trim
                End If
            End If
            ' The EID is stamped whenever S is not blank, even if no slot was free.
            UpdateTimestamp(lEins.EID, edChangedEinhColl)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as EinheitenUpdate for the Personal list, with SendeUpdate code 43. The list is
    ''' not sorted, so positions stay where they were placed.
    ''' </summary>
    Public Sub PersonalUpdate(ByVal S As String, Optional ByVal SendUpdate As Boolean = False, Optional ByVal Action As String = "+")
        Dim PL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If EDAkt.Aktiv > 0 And S.Trim <> "" Then
            PL = -1
            PS = -1
            p = GetElem(S, 0, Delimiter2)
            For i = LBound(EDAkt.Personal) To UBound(EDAkt.Personal)
                If GetElem(EDAkt.Personal(i), 0, Delimiter2) = p Then
                    PL = i
                    Exit For
                End If
                If EDAkt.Personal(i) Is Nothing AndAlso PS < 0 Then PS = i
            Next
            If PL < 0 And PS >= 0 Then PL = PS
            If PL >= 0 Then
                If Action = "-" Then
                    ' The entry is sent before it is cleared, so the message carries the old
                    ' stored value.
                    If SendUpdate Then SendeUpdate(43, EDAkt.Personal(PL), "-")
                    EDAkt.Personal(PL) = Nothing
                Else
                    Dim A As String = "+"
                    EDAkt.Personal(PL) = S.Trim
                    If PS < 0 Then A = "+" Else A = "&"
                    If SendUpdate Then SendeUpdate(43, EDAkt.Personal(PL), A)
                End If
            End If
            UpdateTimestamp(EDAkt.EID, edChangedPersColl)
            edChangedPersEinh = 1
            ' Personal keys are collected in edChangedPersEinhP, apart from the unit keys. Both
            ' share the edChangedPersEinh flag.
            If edChangedPersEinhP.Contains(p & Delimiter) = False Then edChangedPersEinhP &= p & Delimiter
        End If
    End Sub
    ''' <summary>
    ''' Applies the Personal slot rule to lEins without sending. The EID is stamped into
    ''' edChangedPersColl.
    ''' </summary>
    Public Sub PersonalUpdateOther(ByVal S As String, ByRef lEins As EDokuClass, Optional ByVal Action As String = "+")
        Dim PL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If S.Trim <> "" Then
            PL = -1
            PS = -1
            p = GetElem(S, 0, Delimiter2)
            For i = LBound(lEins.Personal) To UBound(lEins.Personal)
                If GetElem(lEins.Personal(i), 0, Delimiter2) = p Then
                    PL = i
                    Exit For
                End If
                If lEins.Personal(i) Is Nothing AndAlso PS < 0 Then PS = i
            Next
            If PL < 0 And PS >= 0 Then PL = PS
            If PL >= 0 Then
                If Action = "-" Then
                    lEins.Personal(PL) = Nothing
                Else
                    lEins.Personal(PL) = S.Trim
                End If
            End If
            UpdateTimestamp(lEins.EID, edChangedPersColl)
        End If
    End Sub
    ''' <summary>
    ''' Same flow for the Patienten list, with code 46. Unlike units and personnel, no change flag
    ''' or pending-key string is updated, only edChangedPatColl.
    ''' </summary>
    Public Sub PatientenUpdate(ByVal S As String, Optional ByVal SendUpdate As Boolean = False, Optional ByVal Action As String = "+")
        Dim PL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If EDAkt.Aktiv > 0 And S.Trim <> "" Then
            PL = -1
            PS = -1
            p = GetElem(S, 0, Delimiter2)
            For i = LBound(EDAkt.Patienten) To UBound(EDAkt.Patienten)
                If GetElem(EDAkt.Patienten(i), 0, Delimiter2) = p Then
                    PL = i
                    Exit For
                End If
                If EDAkt.Patienten(i) Is Nothing AndAlso PS < 0 Then PS = i
            Next
            If PL < 0 And PS >= 0 Then PL = PS
            If PL >= 0 Then
                If Action = "-" Then
                    If SendUpdate Then SendeUpdate(46, EDAkt.Patienten(PL), "-")
                    EDAkt.Patienten(PL) = Nothing
                Else
                    Dim A As String = "+"
                    EDAkt.Patienten(PL) = S.Trim
                    ' A is chosen from PS after the store, with the same rule as for units. A key
                    ' found after an empty slot still gives "&".
                    If PS < 0 Then A = "+" Else A = "&"
                    If SendUpdate Then SendeUpdate(46, EDAkt.Patienten(PL), A)
                End If
            End If
            UpdateTimestamp(EDAkt.EID, edChangedPatColl)
        End If
    End Sub
    ''' <summary>
    ''' Applies the Patienten slot rule to lEins. The EID is stamped into edChangedPatColl even when
    ''' nothing was stored.
    ''' </summary>
    Public Sub PatientenUpdateOther(ByVal S As String, ByRef lEins As EDokuClass, Optional ByVal Action As String = "+")
        Dim PL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If S.Trim <> "" Then
            PL = -1
            PS = -1
            p = GetElem(S, 0, Delimiter2)
            For i = LBound(lEins.Patienten) To UBound(lEins.Patienten)
                If GetElem(lEins.Patienten(i), 0, Delimiter2) = p Then
                    PL = i
                    Exit For
                End If
                If lEins.Patienten(i) Is Nothing AndAlso PS < 0 Then PS = i
            Next
            If PL < 0 And PS >= 0 Then PL = PS
            If PL >= 0 Then
                If Action = "-" Then
                    lEins.Patienten(PL) = Nothing
                Else
                    lEins.Patienten(PL) = S.Trim
                End If
            End If
            UpdateTimestamp(lEins.EID, edChangedPatColl)
        End If
    End Sub
    ''' <summary>
    ''' Same flow for the Material list, with code 44. No timestamp, change flag or pending key is
    ''' recorded, so only the array and the optional message change.
    ''' </summary>
    Public Sub MaterialUpdate(ByVal S As String, Optional ByVal SendUpdate As Boolean = False, Optional ByVal Action As String = "+")
        Dim PL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If EDAkt.Aktiv > 0 And S.Trim <> "" Then
            PL = -1
            PS = -1
            p = GetElem(S, 0, Delimiter2)
            For i = LBound(EDAkt.Material) To UBound(EDAkt.Material)
                If GetElem(EDAkt.Material(i), 0, Delimiter2) = p Then
                    PL = i
                    Exit For
                End If
                If EDAkt.Material(i) Is Nothing AndAlso PS < 0 Then PS = i
            Next
            If PL < 0 And PS >= 0 Then PL = PS
            If PL >= 0 Then
                If Action = "-" Then
                    If SendUpdate Then SendeUpdate(44, EDAkt.Material(PL), "-")
                    EDAkt.Material(PL) = Nothing
                Else
                    Dim A As String = "+"
                    EDAkt.Material(PL) = S.Trim
                    ' "+" means the key was matched before any empty slot. "&" means an empty slot
                    ' was reached first.
                    If PS < 0 Then A = "+" Else A = "&"
                    If SendUpdate Then SendeUpdate(44, EDAkt.Material(PL), A)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the Material slot rule to lEins. It is the only Other method that stamps no EID, so
    ''' nothing outside lEins.Material changes.
    ''' </summary>
    Public Sub MaterialUpdateOther(ByVal S As String, ByRef lEins As EDokuClass, Optional ByVal Action As String = "+")
        Dim PL As Integer
        Dim PS As Integer
        Dim i As Integer
        Dim p As String

        If S.Trim <> "" Then
            PL = -1
            PS = -1
            p = GetElem(S, 0, Delimiter2)
            For i = LBound(lEins.Material) To UBound(lEins.Material)
                If GetElem(lEins.Material(i), 0, Delimiter2) = p Then
                    PL = i
                    Exit For
                End If
                If lEins.Material(i) Is Nothing AndAlso PS < 0 Then PS = i
            Next
            If PL < 0 And PS >= 0 Then PL = PS
            If PL >= 0 Then
                If Action = "-" Then
                    lEins.Material(PL) = Nothing
                Else
                    lEins.Material(PL) = S.Trim
                End If
            End If
        End If
    End Sub
End Class
