<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
End Class
