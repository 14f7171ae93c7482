<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdBack3 As System.Windows.Forms.Button
    Friend WithEvents TabSubHeader As System.Windows.Forms.TabPage
    Friend WithEvents cmdBack1 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents txtSubHeader As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ListDefault As System.Windows.Forms.ListBox
    Friend WithEvents ListPrintStyle As System.Windows.Forms.ListBox
    Friend WithEvents TreeCategory As System.Windows.Forms.TreeView
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents txtSubTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoMatic As System.Windows.Forms.TextBox
    Friend WithEvents txtEnableSubHeader As CybeVia.KPTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtSubHMultiPage As CybeVia.KPTextBox
    Friend WithEvents lblSkipHeader As System.Windows.Forms.Label
    Friend WithEvents txtLineSubHeader As CybeVia.KPTextBox
    Friend WithEvents lblLineSubHeader As System.Windows.Forms.Label
    Friend WithEvents txtResetEachGrp As CybeVia.KPTextBox
    Friend WithEvents cmdBack2 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtResetItmGrpTotal As CybeVia.KPListDefault
    Friend WithEvents txtResetItmGrpHead As CybeVia.KPListDefault
    Friend WithEvents txtPageCoding As System.Windows.Forms.TextBox
    Friend WithEvents txtBasisGrp As CybeVia.KPListDefault
    Friend WithEvents txtNatureFormat As CybeVia.KPListDefault
    Friend WithEvents TabItemDetail As System.Windows.Forms.TabPage
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents txtItemDetails As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtCarryOver As System.Windows.Forms.TextBox
    Friend WithEvents txtGrandTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtActionEachGrp As CybeVia.KPListDefault
    Friend WithEvents cmdBack4 As System.Windows.Forms.Button
    Friend WithEvents txtLineSkipTop As CybeVia.KPTextBox
    Friend WithEvents txtItmGrpBody As CybeVia.KPTextBox
    Friend WithEvents txtPrintNonBS As CybeVia.KPTextBox
    Friend WithEvents txtZeroAmtBS As CybeVia.KPTextBox
    Friend WithEvents txtZeroAmtLine As CybeVia.KPTextBox
    Friend WithEvents txtFooterLastPage As CybeVia.KPTextBox
    Friend WithEvents txtMaximumEntries As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents TabSubTotal As System.Windows.Forms.TabPage
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents TabBillSun As System.Windows.Forms.TabPage
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents txtBillSundry As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtNoLineSkip As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtSetPrintConfig As CybeVia.KPTextBox
    Friend WithEvents txtNoOfDoc As CybeVia.KPTextBox
    Friend WithEvents txtEjectInvoice As CybeVia.KPTextBox
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents txtFullBodySpc As CybeVia.KPTextBox
    Friend WithEvents lblTotalLine As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TabCarry As System.Windows.Forms.TabPage
    Friend WithEvents txtHeaderSetting As System.Windows.Forms.TextBox
    Friend WithEvents txtLineFooter As CybeVia.KPTextBox
    Friend WithEvents txtLineBody As CybeVia.KPTextBox
    Friend WithEvents txtLineHeader As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents txtLandScape As CybeVia.KPTextBox
    Friend WithEvents lblTotLen As System.Windows.Forms.Label
    Friend WithEvents txtDoubleBody As CybeVia.KPTextBox
    Friend WithEvents lblMaintBook As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblEndNo As System.Windows.Forms.Label
    Friend WithEvents txtOuterBox As CybeVia.KPTextBox
    Friend WithEvents lblSpcEnd As System.Windows.Forms.Label
    Friend WithEvents lblYrSep As System.Windows.Forms.Label
    Friend WithEvents lblEmbYr As System.Windows.Forms.Label
    Friend WithEvents lblFrequecy As System.Windows.Forms.Label
    Friend WithEvents lblDupVch As System.Windows.Forms.Label
    Friend WithEvents TabGrandTotal As System.Windows.Forms.TabPage
    Friend WithEvents lblBlankVch As System.Windows.Forms.Label
    Friend WithEvents TabHeader As System.Windows.Forms.TabPage
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TabBrought As System.Windows.Forms.TabPage
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents txtBroughtDown As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtFooterSetting As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCol As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSetting As System.Windows.Forms.TabPage
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
    Friend WithEvents TabFooter As System.Windows.Forms.TabPage
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents cmdPickColor As System.Windows.Forms.Button
    Friend WithEvents cmdCategorized As System.Windows.Forms.Button
    Friend WithEvents cmdSaveQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSavePrev As System.Windows.Forms.Button
    Friend WithEvents cmdAlphabetic As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
End Class
