Partial Class frmBSundry2
    Inherits System.Windows.Forms.Form

End Class
