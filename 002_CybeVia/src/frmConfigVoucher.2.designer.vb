Partial Class frmConfigVoucher
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents SeriesTV As System.Windows.Forms.TreeView
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdModify As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabNumber As System.Windows.Forms.TabPage
    Friend WithEvents TabConfiguration As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents txtSpcEnding As KPTextBox
    Friend WithEvents lblSpcEnd As System.Windows.Forms.Label
    Friend WithEvents txtStartingNo As KPTextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents txtSuffix As KPTextBox
    Friend WithEvents lblSufix As System.Windows.Forms.Label
    Friend WithEvents txtPrefix As KPTextBox
    Friend WithEvents lblPrfix As System.Windows.Forms.Label
    Friend WithEvents txtYearSeparator As KPTextBox
    Friend WithEvents lblYrSep As System.Windows.Forms.Label
    Friend WithEvents txtEmbYear As KPListDefault
    Friend WithEvents lblEmbYr As System.Windows.Forms.Label
    Friend WithEvents txtRenumFreq As KPListDefault
    Friend WithEvents lblFrequecy As System.Windows.Forms.Label
    Friend WithEvents txtDuplicateVch As KPListDefault
    Friend WithEvents lblDupVch As System.Windows.Forms.Label
    Friend WithEvents txtBlankVchNum As KPListDefault
    Friend WithEvents lblBlankVch As System.Windows.Forms.Label
    Friend WithEvents txtNumberType As KPListDefault
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPaddChr As KPTextBox
    Friend WithEvents lblPadding As System.Windows.Forms.Label
    Friend WithEvents txtTotalLen As KPTextBox
    Friend WithEvents lblTotLen As System.Windows.Forms.Label
    Friend WithEvents txtFixLength As KPTextBox
    Friend WithEvents lblzfixLen As System.Windows.Forms.Label
    Friend WithEvents txtMaintainBook As KPTextBox
    Friend WithEvents lblMaintBook As System.Windows.Forms.Label
    Friend WithEvents txtWarningMsg As KPTextBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents txtWarningLeft As KPTextBox
    Friend WithEvents lblWarnLeft As System.Windows.Forms.Label
    Friend WithEvents txtEndNo As KPTextBox
    Friend WithEvents lblEndNo As System.Windows.Forms.Label
    Friend WithEvents KpGroup2 As KPGroup
    Friend WithEvents lblVchSeries As System.Windows.Forms.Label
    Friend WithEvents txtBookSize As KPTextBox
    Friend WithEvents lblBookSize As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblZeroValue As System.Windows.Forms.Label
    Friend WithEvents lblItmSorting As System.Windows.Forms.Label
    Friend WithEvents lblSkipItm As System.Windows.Forms.Label
    Friend WithEvents lblItmMrp As System.Windows.Forms.Label
    Friend WithEvents lblSepBilling As System.Windows.Forms.Label
    Friend WithEvents lblItmMark As System.Windows.Forms.Label
    Friend WithEvents lblItmDiscount As System.Windows.Forms.Label
    Friend WithEvents lblItemDescr As System.Windows.Forms.Label
    Friend WithEvents lblAddFld As System.Windows.Forms.Label
    Friend WithEvents txtInputTransport As KPTextBox
    Friend WithEvents txtPOSData As KPTextBox
    Friend WithEvents txtPromptCopy As KPTextBox
#End Region
End Class
