Partial Class FrmTEL_Einsatz
    Inherits System.Windows.Forms.Form

End Class
