Partial Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As Global.CybeVia.KPListBox
    Friend WithEvents txtNumber As Global.CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As Global.CybeVia.KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblClose As Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As PictureBox
    Friend WithEvents lblp As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblGrdAmt As Label
    Friend WithEvents ItemImage As PictureBox
    Friend WithEvents lblLastMRP As System.Windows.Forms.Label
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtDate As KPText
    Friend WithEvents KpText2 As KPText
End Class
