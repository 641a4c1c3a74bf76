Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class FrmTEL_Master
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

    ''' <summary>
    ''' Win32 list-view message and header format values, passed straight to SendMessage by the
    ''' helpers below.
    ''' </summary>
    Friend Const LVM_SETCOLUMN As UInt32 = 4122
    Friend Const LVCFMT_IMAGE As Integer = 2048

    '110417
    Private WithEvents pdEinsatz As Printing.PrintDocument

    Friend Shared Function ListView_GetItem(ByVal hwnd As IntPtr, ByRef lvi As LVITEM) As Boolean
        ' lvi goes ByRef so the control can fill in iImage on a read; any nonzero result counts as
        ' success.
        Return (SendMessage(hwnd, LVM_GETITEM, IntPtr.Zero, lvi) <> 0)
    End Function

    Friend Shared Function ListView_SetItem(ByVal hwnd As IntPtr, ByRef lvi As LVITEM) As Boolean
        Return (SendMessage(hwnd, LVM_SETITEM, IntPtr.Zero, lvi) <> 0)
    End Function

    Friend Shared Sub ListView_SetColHeadImageIndex(ByVal hwnd As IntPtr, ByVal Colindex As Integer, ByVal imageIndex As Integer)
        ' The control applies only the fields named in mask, so the zeroed width, text and order
        ' fields are ignored unless mask names them.
        Dim lvc As New LVCOLUMN With {.mask = 17, .fmt = LVCFMT_IMAGE, .iImage = imageIndex, .pszText = New IntPtr(0), .cchTextMax = 0, .cx = 0, .iSubitem = 0, .iOrder = 0}

        ' CUInt throws an OverflowException for a negative Colindex. The send's result is
        ' discarded, so a failed header update goes unnoticed.
        SendMessage(hwnd, LVM_SETCOLUMN, CUInt(Colindex), lvc)
    End Sub

    Friend Shared Sub ListView_SetSubItemImageIndex(ByVal hwnd As IntPtr, ByVal index As Integer, ByVal subItemIndex As Integer, ByVal imageIndex As Integer)
        ' subItem picks the column cell, with 0 being the row's main item. Only iImage carries a
        ' value to set.
        Dim item As New LVITEM With {.iItem = index, .subItem = subItemIndex, .iImage = imageIndex, .mask = 2}

        ' The success result is dropped here, so a bad index fails silently.
        ListView_SetItem(hwnd, item)
    End Sub

    '*** Gibt den Index des aktuell zugeordneten Icons zurück (-1, wenn das Item nicht gelesen werden kann)
    Friend Shared Function ListView_GetSubItemImageIndex(ByVal hwnd As IntPtr, ByVal index As Integer, ByVal subItemIndex As Integer) As Integer
        ' mask is set before the call so the control knows which field to return in iImage.
        Dim item As New LVITEM With {.iItem = index, .subItem = subItemIndex, .mask = 2}

        If ListView_GetItem(hwnd, item) Then
            Return item.iImage
        Else
            Return -1
        End If
    End Function

#End Region

    Private Sub FrmTEL_Master_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

End Class
