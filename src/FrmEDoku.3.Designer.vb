Partial Class FrmEDoku
    Inherits System.Windows.Forms.Form

End Class
