Partial Class FrmEDokuEinheiten
    Inherits System.Windows.Forms.Form

End Class
