''' <summary>
''' Designer-generated form class for the packing list voucher, with no members declared here.
''' </summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form

End Class
