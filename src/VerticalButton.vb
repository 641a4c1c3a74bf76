''' <summary>
''' Button that draws an extra caption, set through VerticalText, rotated by 90 degrees and centred
''' on the control.
''' </summary>
Public Class VerticalButton
    Inherits Button
    Private Fmt As New Drawing.StringFormat With {
        .Alignment = Drawing.StringAlignment.Center,
        .LineAlignment = Drawing.StringAlignment.Center
    }
    Private _VerticalText As String
    Public WriteOnly Property VerticalText As String
        Set(value As String)
            _VerticalText = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        ' The base paint runs first; then the origin moves to the right edge and the drawing
        ' turns, so the layout rectangle swaps width and height to fit the rotated button.
        pevent.Graphics.TranslateTransform(Me.Width, 0)
        pevent.Graphics.RotateTransform(90)
        pevent.Graphics.DrawString(_VerticalText, Me.Font, New SolidBrush(Me.ForeColor), New Rectangle(0, 0, Me.Height, Me.Width), Fmt)

    End Sub
End Class
