Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    Friend WithEvents KpGroup1 As KPGroup
    Friend WithEvents txtName As KPTextBox
    Friend WithEvents txtAlias As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPrintName As KPTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGrpName As KPListBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabAddress As System.Windows.Forms.TabPage
    Friend WithEvents txtWhatsappNo As KPTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtTeleNo As KPTextBox
    Friend WithEvents txtCountry As KPListBox
    Friend WithEvents txtState As KPListBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As KPTextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtContactPerson As KPTextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TabPanInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtIECode As KPTextBox
    Friend WithEvents txtGST As KPTextBox
    Friend WithEvents lblGSTTINUIN As System.Windows.Forms.Label
    Friend WithEvents lblGSTCategory As System.Windows.Forms.Label
    Friend WithEvents txtCSTTINNo As KPTextBox
    Friend WithEvents lblTinCSTNo As System.Windows.Forms.Label
    Friend WithEvents txtAadhar As KPTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtWard As KPTextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtPan As KPTextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtWebSite As KPTextBox
    Friend WithEvents txtMob1 As KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TabNotes As System.Windows.Forms.TabPage
    Friend WithEvents TabAccOptFld As System.Windows.Forms.TabPage
    Friend WithEvents AccImage As System.Windows.Forms.PictureBox
    Friend WithEvents txtAdd4 As KPTextBox
    Friend WithEvents txtAdd3 As KPTextBox
    Friend WithEvents txtAdd2 As KPTextBox

End Class
