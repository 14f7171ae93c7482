Partial Class frmMC
    Inherits System.Windows.Forms.Form

End Class
