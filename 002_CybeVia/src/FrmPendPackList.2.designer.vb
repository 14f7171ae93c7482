<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPendPackList
    Inherits System.Windows.Forms.Form
End Class
