Partial Class frmStandardPrintDesign
    Inherits System.Windows.Forms.Form

End Class
