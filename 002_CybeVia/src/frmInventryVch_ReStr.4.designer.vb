Partial Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtMatCent2 As KPListBox
    Friend WithEvents txtType2 As KPListDefault
    Friend WithEvents lblType2 As System.Windows.Forms.Label
    Friend WithEvents lblType3 As System.Windows.Forms.Label
    Friend WithEvents KpGridConsumed As KPGridW
    Friend WithEvents lblStk2 As System.Windows.Forms.Label
    Friend WithEvents lblNetTaxAmt2 As System.Windows.Forms.Label
    Friend WithEvents lblNotionalAmt2 As System.Windows.Forms.Label
    Friend WithEvents lblAllQty2 As System.Windows.Forms.Label
    Friend WithEvents lblQty2 As System.Windows.Forms.Label
    Friend WithEvents lblAmt2 As System.Windows.Forms.Label
    Friend WithEvents lblItmGenerated As System.Windows.Forms.Label
    Friend WithEvents lblItmConsumed As System.Windows.Forms.Label
    Friend WithEvents txtPriceCateConsumed As KPListDefault
    Friend WithEvents txtFindIDPostionConsumed As KPListDefault
    Friend WithEvents txtParaOpenConsumed As KPTextBox
    Friend WithEvents txtParaPredifineConsumed As KPListBox
    Friend WithEvents RefListParaAdjustConsumed As System.Windows.Forms.ListBox
    Friend WithEvents txtParaAdjustConsumed As System.Windows.Forms.TextBox
    Friend WithEvents txtNumberConsumed As KPTextBox
    Friend WithEvents txtDescriptionConsumed As KPTextBox
    Friend WithEvents ListMCConsumed As KPListBox
    Friend WithEvents RefListConsumed As System.Windows.Forms.ListBox
    Friend WithEvents txtRefListConsumed As System.Windows.Forms.TextBox
    Friend WithEvents txtItemBarcodeConsumed As KPTextBarcode
    Friend WithEvents ListPriceOnConsumed As KPListDefault
    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents cmdItemGenFirstRowAmt As System.Windows.Forms.Button
    Friend WithEvents lblBom As System.Windows.Forms.Label
    Friend WithEvents txtBomList As KPListBox
    Friend WithEvents lblBomQty As System.Windows.Forms.Label
    Friend WithEvents txtBomQty As KPTextBox
    Friend WithEvents txtBomUnit As KPTextBox
    Friend WithEvents lblBomUnit As System.Windows.Forms.Label
    Friend WithEvents lblJobID As System.Windows.Forms.Label
    Friend WithEvents lblJobProcess As System.Windows.Forms.Label
    Friend WithEvents txtJobID As KPTextBox
    Friend WithEvents txtJobProcess As KPListBox
    Friend WithEvents lblJobDueDate As System.Windows.Forms.Label
    Friend WithEvents txtParty2 As KPListBox
    Friend WithEvents lblParty2 As System.Windows.Forms.Label
    Friend WithEvents getFocus As System.Windows.Forms.TextBox
End Class
