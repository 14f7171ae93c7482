Partial Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

End Class
