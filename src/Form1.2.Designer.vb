Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlp1 As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents tlpEinsatzText As TableLayoutPanel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents tlpFzg As TableLayoutPanel
    Friend WithEvents lblFzg9 As Label
    Friend WithEvents lblFzg8 As Label
    Friend WithEvents lblFzg7 As Label
    Friend WithEvents lblFzg6 As Label
    Friend WithEvents lblFzg5 As Label
    Friend WithEvents lblFzg4 As Label
    Friend WithEvents lblFzg3 As Label
    Friend WithEvents lblFzg2 As Label
    Friend WithEvents lblFzg1 As Label
    Friend WithEvents lblFzg0 As Label
    Friend WithEvents lblFzg10 As Label
    Friend WithEvents lblFzg11 As Label
    Friend WithEvents grpKartentyp As GroupBox
    Friend WithEvents btnMapType3 As Button
    Friend WithEvents btnMapTypeR As Button
    Friend WithEvents btnMapTypeH As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblZoom As Label
    Friend WithEvents btnZoomP As Button
    Friend WithEvents btnZoomM As Button
    Friend WithEvents lblText As Label
    Friend WithEvents lblStichwort As Label
    Friend WithEvents lblOrtStrasse As Label
End Class
