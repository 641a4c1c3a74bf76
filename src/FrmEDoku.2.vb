Partial Public Class FrmEDoku
    Inherits System.Windows.Forms.Form

End Class
