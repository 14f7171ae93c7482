<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOpnJobCardOpening
    Inherits System.Windows.Forms.Form
End Class
