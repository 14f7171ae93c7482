<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventryVch
    Inherits System.Windows.Forms.Form

End Class
