Partial Class frmCreateCompany
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtSymbol As KPTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPayers As KPListDefault
    Friend WithEvents lblPayer As System.Windows.Forms.Label
    Friend WithEvents txtEduSheCess As KPTextBox
    Friend WithEvents lblEduSheTDS As System.Windows.Forms.Label
    Friend WithEvents txtTDSTCSCircle As KPTextBox
    Friend WithEvents txtTANNo As KPTextBox
    Friend WithEvents lblTDSTCScircle As System.Windows.Forms.Label
    Friend WithEvents lblTanNo As System.Windows.Forms.Label
    Friend WithEvents txtDealer As KPListDefault
    Friend WithEvents txtCurrFormat As KPListDefault
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents Next2 As System.Windows.Forms.Button
    Friend WithEvents Next3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSelectCompany As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtEnableCopyType As KPTextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents LstCopyType As KPListDefault
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtAuthentication As KPTextBox
    Friend WithEvents lblDirServer As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtDateType As KPListDefault
    Friend WithEvents txtDateFormat As KPListDefault
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents txtFYBeginB2 As KPDate
    Friend WithEvents txtBooksCommB2 As KPDate
    Friend WithEvents txtTIN As KPTextBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents txtIRDNorm As KPListDefault
End Class
