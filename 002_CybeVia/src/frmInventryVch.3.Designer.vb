Partial Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Friend WithEvents AccImage As System.Windows.Forms.PictureBox
    Friend WithEvents cmdTaxF4 As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateDiscount As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents lblStk As System.Windows.Forms.Label
    Friend WithEvents lblNotionalAmt As System.Windows.Forms.Label
    Friend WithEvents lblNetTaxAmt As System.Windows.Forms.Label
    Friend WithEvents lblAllQty As System.Windows.Forms.Label
    Friend WithEvents lblNetTotal As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblAmt As System.Windows.Forms.Label
    Friend WithEvents ListPriceOn As CybeVia.KPListDefault
    Friend WithEvents lblSalesAcc As System.Windows.Forms.Label
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents ListMaster As CybeVia.KPListBox
    Friend WithEvents txtItemBarcode As CybeVia.KPTextBarcode
    Friend WithEvents RefList As System.Windows.Forms.ListBox
    Friend WithEvents txtRefList As System.Windows.Forms.TextBox
    Friend WithEvents ListMC As CybeVia.KPListBox
    Friend WithEvents txtDescription As CybeVia.KPTextBox
    Friend WithEvents txtNumber As CybeVia.KPTextBox
    Friend WithEvents ListBSMaster As CybeVia.KPListBox
    Friend WithEvents txtBunNumeric As CybeVia.KPTextBox
    Friend WithEvents TaxList As System.Windows.Forms.ListView
    Friend WithEvents RefListParaAdjust As System.Windows.Forms.ListBox
    Friend WithEvents txtParaAdjust As System.Windows.Forms.TextBox
    Friend WithEvents txtParaOpen As CybeVia.KPTextBox
    Friend WithEvents txtParaPredifine As CybeVia.KPListBox
    Friend WithEvents txtMode As CybeVia.KPListDefault
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtPriceCate As CybeVia.KPListDefault
    Friend WithEvents txtFindIDPostion As CybeVia.KPListDefault
End Class
