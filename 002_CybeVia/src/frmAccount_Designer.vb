Partial Class frmAccount
    Inherits System.Windows.Forms.Form

End Class
