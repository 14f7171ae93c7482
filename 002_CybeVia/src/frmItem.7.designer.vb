Partial Class frmItem
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtAltPurPrice As CybeVia.KPTextBox
    Friend WithEvents txtAltMRPPrice As CybeVia.KPTextBox
    Friend WithEvents txtAltMinSale As CybeVia.KPTextBox
    Friend WithEvents txtSalePrice As CybeVia.KPTextBox
    Friend WithEvents txtPurPrice As CybeVia.KPTextBox
    Friend WithEvents txtMRPPrice As CybeVia.KPTextBox
    Friend WithEvents txtMinSale As CybeVia.KPTextBox
    Friend WithEvents txtSelfPrice As CybeVia.KPTextBox
    Friend WithEvents txtPurAppOn As CybeVia.KPListDefault
    Friend WithEvents txtMultiPricePur As CybeVia.KPTextBox
    Friend WithEvents txtMultiPriceSale As CybeVia.KPTextBox
    Friend WithEvents txtDefUnitPur As CybeVia.KPListDefault
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents txtPurCompMarkUp As CybeVia.KPTextBox
    Friend WithEvents txtSaleStrucMarkUp As CybeVia.KPTextBox
    Friend WithEvents txtSaleCompMarkUp As CybeVia.KPTextBox
    Friend WithEvents txtDefUnitSale As CybeVia.KPListDefault
    Friend WithEvents txtUnit As CybeVia.KPListBox
    Friend WithEvents txtAltUnit As CybeVia.KPListBox
    Friend WithEvents txtSubUnit As CybeVia.KPListBox
    Friend WithEvents txtSubConType As CybeVia.KPListDefault
    Friend WithEvents txtConType As CybeVia.KPListDefault
    Friend WithEvents txtOpAltStk As CybeVia.KPTextBox
    Friend WithEvents txtOpSubQty As CybeVia.KPTextBox
    Friend WithEvents txtSubConFact As CybeVia.KPTextBox
    Friend WithEvents txtConFact As CybeVia.KPTextBox
    Friend WithEvents txtStkValue As CybeVia.KPTextBox
    Friend WithEvents txtPurStrucMarkUp As CybeVia.KPTextBox
    Friend WithEvents txtSaleAppOn As CybeVia.KPListDefault
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents KpGroup4 As CybeVia.KPGroup
    Friend WithEvents txtStkQty As CybeVia.KPTextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtTMPSU As CybeVia.KPTextBox
End Class
