Partial Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLotNarration As CybeVia.KPTextBox
    Friend WithEvents txtDate2 As CybeVia.KPTextBox
    Friend WithEvents ListSupplier As CybeVia.KPListBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents KpGridW1 As CybeVia.KPGridW
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    Friend WithEvents PictureBottom As System.Windows.Forms.PictureBox
    Friend WithEvents lblp As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblGrdAmt As System.Windows.Forms.Label
    Friend WithEvents ItemImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblLastMRP As System.Windows.Forms.Label
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtDate As CybeVia.KPText
    Friend WithEvents KpText2 As CybeVia.KPText
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
