Partial Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    Friend WithEvents KpBackScreen1 As KPBackScreen

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CmdDefHeader As System.Windows.Forms.Button
    Friend WithEvents txtLandScape As CybeVia.KPTextBox
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtEnableDesc2 As CybeVia.KPTextBox
    Friend WithEvents txtEnableDesc1 As CybeVia.KPTextBox
    Friend WithEvents txtEnableStaturary As CybeVia.KPTextBox
    Friend WithEvents txtEnableMobile As CybeVia.KPTextBox
    Friend WithEvents txtEnableAdd2 As CybeVia.KPTextBox
    Friend WithEvents txtEnableAdd1 As CybeVia.KPTextBox
    Friend WithEvents txtTopCenterHeading As CybeVia.KPListDefault
    Friend WithEvents EnableTopRight As CybeVia.KPTextBox
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents EnableTopCenter As CybeVia.KPTextBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents EnableTopLeft As CybeVia.KPTextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents txtOuterBox As CybeVia.KPTextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyDes2 As CybeVia.KPTextBox
    Friend WithEvents txtCompanyDes1 As CybeVia.KPTextBox
    Friend WithEvents txtCompanyName As CybeVia.KPTextBox
    Friend WithEvents txtAdd2 As CybeVia.KPTextBox
    Friend WithEvents txtAdd1 As CybeVia.KPTextBox
    Friend WithEvents txtMobile As CybeVia.KPTextBox
    Friend WithEvents txtStaturaryDetails As CybeVia.KPTextBox
    Friend WithEvents txtTopLeftCaption As CybeVia.KPTextBox
    Friend WithEvents txtFixedTax As CybeVia.KPTextBox
    Friend WithEvents txtInvcopytype As CybeVia.KPTextBox
    Friend WithEvents cmdCopyType As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle1 As System.Windows.Forms.Button
    Friend WithEvents txtTopLogoLeft As CybeVia.KPTextBox
    Friend WithEvents txtLogoPath1 As CybeVia.KPTextBox
    Friend WithEvents cmdLogoBrowse1 As System.Windows.Forms.Button
    Friend WithEvents txtHeightLogo1 As CybeVia.KPTextBox
    Friend WithEvents txtWidthLogo1 As CybeVia.KPTextBox
    Friend WithEvents txtTopRightLogo As CybeVia.KPTextBox
    Friend WithEvents txtLogoPath2 As CybeVia.KPTextBox
    Friend WithEvents cmdLogoBrowse2 As System.Windows.Forms.Button
    Friend WithEvents txtHeightLogo2 As CybeVia.KPTextBox
    Friend WithEvents txtWidthLogo2 As CybeVia.KPTextBox
    Friend WithEvents txtPrePrinted As CybeVia.KPTextBox
    Friend WithEvents txtNoLineSkip As CybeVia.KPTextBox
    Friend WithEvents cmdFontStyle2 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle4 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle5 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle6 As System.Windows.Forms.Button
    Friend WithEvents cmdFontStyle7 As System.Windows.Forms.Button
End Class
