Partial Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtAltUnit As CybeVia.KPListBox
    Friend WithEvents lblMainUnit As System.Windows.Forms.Label
    Friend WithEvents txtMainUnit As CybeVia.KPListBox
    Friend WithEvents lblTaxCat As System.Windows.Forms.Label
    Friend WithEvents lblItemGrp As System.Windows.Forms.Label
    Friend WithEvents txtItemGrp As CybeVia.KPListBox
    Friend WithEvents txtTaxCategory As CybeVia.KPListBox
    Friend WithEvents lblNewItem As System.Windows.Forms.Label
    Friend WithEvents txtNewItem As CybeVia.KPTextBox
    Friend WithEvents lblNewParty As System.Windows.Forms.Label
    Friend WithEvents txtNewParty As CybeVia.KPTextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents txtDateNepali As CybeVia.KPDate
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents CmdImport As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BrowseFile As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtPath As CybeVia.KPTextBox
    Friend WithEvents txtStartRow As CybeVia.KPTextBox
    Friend WithEvents txtEndRow As CybeVia.KPTextBox
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents lblCreatePara As System.Windows.Forms.Label
    Friend WithEvents txtNewPara As CybeVia.KPTextBox
    Friend WithEvents lblNewUnit As System.Windows.Forms.Label
    Friend WithEvents txtNewUnit As CybeVia.KPTextBox
    Friend WithEvents lblNewItmGrp As System.Windows.Forms.Label
    Friend WithEvents txtNewItmGrp As CybeVia.KPTextBox
    Friend WithEvents lblMcGrp As System.Windows.Forms.Label
    Friend WithEvents txtMCGrp As CybeVia.KPListBox
    Friend WithEvents lblNewMC As System.Windows.Forms.Label
    Friend WithEvents txtNewMC As CybeVia.KPTextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOpenNew As CybeVia.KPTextBox
    Friend WithEvents lblAutoTax As System.Windows.Forms.Label
    Friend WithEvents txtAutoTax As CybeVia.KPTextBox
End Class
