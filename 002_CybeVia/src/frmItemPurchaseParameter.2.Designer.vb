Partial Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLotNarration As KPTextBox
    Friend WithEvents txtDate2 As KPTextBox
    Friend WithEvents ListSupplier As KPListBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents lblSubQty As System.Windows.Forms.Label
    Friend WithEvents lblAltQty As System.Windows.Forms.Label
    Friend WithEvents lblMainQty As System.Windows.Forms.Label
    Friend WithEvents lblOpnStk As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents txtParaOpen As KPTextBox
    Friend WithEvents txtParaPredifine As KPListBox
    Friend WithEvents txtNumber As KPTextBox
    Friend WithEvents KpGridW1 As KPGridW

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
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtDate As KPText
    Friend WithEvents KpText2 As KPText
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
