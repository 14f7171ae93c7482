<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBSundry2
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

    Friend WithEvents TabRec As System.Windows.Forms.TabPage
    Friend WithEvents txtAdjPartyRec As CybeVia.KPTextBox
    Friend WithEvents txtSpcHereRec As CybeVia.KPListDefault
    Friend WithEvents txtSpcAccHeadRec As CybeVia.KPListBox
    Friend WithEvents txtAccAffectRec As CybeVia.KPTextBox
    Friend WithEvents txtOtherRec As CybeVia.KPListDefault
    Friend WithEvents txtAccPostOtherRec As CybeVia.KPListBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmdNextRec As System.Windows.Forms.Button
    Friend WithEvents lblSpcHereRec As System.Windows.Forms.Label
    Friend WithEvents lblSpcAccHeadRec As System.Windows.Forms.Label
    Friend WithEvents lblAdjPartyRec As System.Windows.Forms.Label
    Friend WithEvents lblAccPostOtherRec As System.Windows.Forms.Label
    Friend WithEvents lblOtherRec As System.Windows.Forms.Label
    Friend WithEvents lblAccAffectRec As System.Windows.Forms.Label
    Friend WithEvents txtAccAffectMI As CybeVia.KPTextBox
    Friend WithEvents txtOtherMI As CybeVia.KPListDefault
    Friend WithEvents txtAccPostOtherMI As CybeVia.KPListBox
    Friend WithEvents txtAdjPartyMI As CybeVia.KPTextBox
    Friend WithEvents txtSpcHereMI As CybeVia.KPListDefault
    Friend WithEvents txtSpcAccHeadMI As CybeVia.KPListBox
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdNextMI As System.Windows.Forms.Button
    Friend WithEvents lblSpcHereMI As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblSpcAccHeadMI As System.Windows.Forms.Label
    Friend WithEvents lblAdjPartyMI As System.Windows.Forms.Label
    Friend WithEvents lblAccPostOtherMI As System.Windows.Forms.Label
    Friend WithEvents lblOtherMI As System.Windows.Forms.Label
    Friend WithEvents txtAccMIPostover As CybeVia.KPTextBox
    Friend WithEvents TabMi As System.Windows.Forms.TabPage
    Friend WithEvents lblAccAffectMI As System.Windows.Forms.Label
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents KpGroup2 As CybeVia.KPGroup
    Friend WithEvents txtBSType As CybeVia.KPListDefault
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAdjPartyStk As CybeVia.KPTextBox
    Friend WithEvents txtSpcHereStk As CybeVia.KPListDefault
    Friend WithEvents txtSpcAccHeadStk As CybeVia.KPListBox
    Friend WithEvents txtAccAffectStk As CybeVia.KPTextBox
    Friend WithEvents txtOtherStk As CybeVia.KPListDefault
    Friend WithEvents txtAccPostOtherStk As CybeVia.KPListBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents cmdNextStk As System.Windows.Forms.Button
    Friend WithEvents lblSpcHereStk As System.Windows.Forms.Label
    Friend WithEvents lblSpcAccHeadStk As System.Windows.Forms.Label
    Friend WithEvents txtBSNature As CybeVia.KPListDefault
    Friend WithEvents txtSubTotalHeading As CybeVia.KPTextBox
    Friend WithEvents txtPrintName As CybeVia.KPTextBox
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents lblAdjPartyStk As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblAccPostOtherStk As System.Windows.Forms.Label
    Friend WithEvents lblOtherStk As System.Windows.Forms.Label
    Friend WithEvents lblAccAffectStk As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCGinSale As CybeVia.KPTextBox
    Friend WithEvents txtCGinPurc As CybeVia.KPTextBox
    Friend WithEvents txtCGinSTrans As CybeVia.KPTextBox
    Friend WithEvents txtCGinMI As CybeVia.KPTextBox
    Friend WithEvents txtCGinMR As CybeVia.KPTextBox
    Friend WithEvents TabStk As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TabAccAffect As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblPurAccPost As System.Windows.Forms.Label
    Friend WithEvents lblPurPartyAcc As System.Windows.Forms.Label
    Friend WithEvents lblAdjPurParty As System.Windows.Forms.Label
    Friend WithEvents lblAccHeadPur As System.Windows.Forms.Label
    Friend WithEvents lblSpcAccPurc As System.Windows.Forms.Label
    Friend WithEvents lblAdjPur As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblPostSaleOver As System.Windows.Forms.Label
    Friend WithEvents lblSaleAccPost As System.Windows.Forms.Label
    Friend WithEvents lblSalePartyAcc As System.Windows.Forms.Label
    Friend WithEvents lblAdjSaleParty As System.Windows.Forms.Label
    Friend WithEvents lblAccHeadSale As System.Windows.Forms.Label
    Friend WithEvents lblSpcAccSale As System.Windows.Forms.Label
    Friend WithEvents lblAdjSale As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAffSale As CybeVia.KPTextBox
    Friend WithEvents txtAdjSaleAmt As CybeVia.KPTextBox
    Friend WithEvents txtSpcSaleAcc As CybeVia.KPTextBox
    Friend WithEvents txtSaleHeadPost As CybeVia.KPListBox
    Friend WithEvents txtSpcPartyHere As CybeVia.KPTextBox
    Friend WithEvents txtAdjPartySale As CybeVia.KPTextBox
    Friend WithEvents txtPartyHeadPost As CybeVia.KPListBox
    Friend WithEvents txtPostOverSale As CybeVia.KPTextBox
    Friend WithEvents txtPurcHeadPost As CybeVia.KPListBox
    Friend WithEvents txtPartyHeadPurPost As CybeVia.KPListBox
    Friend WithEvents txtPostOverPurc As CybeVia.KPTextBox
    Friend WithEvents txtSpcPartyPurcHere As CybeVia.KPTextBox
    Friend WithEvents txtAdjPartyPurc As CybeVia.KPTextBox
    Friend WithEvents txtSpcPurcAcc As CybeVia.KPTextBox
    Friend WithEvents txtAdjPurcAmt As CybeVia.KPTextBox
    Friend WithEvents txtAffPurc As CybeVia.KPTextBox
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents txtRoffLimit As CybeVia.KPListDefault
    Friend WithEvents lblRoffType As System.Windows.Forms.Label
    Friend WithEvents txtAmtFedAs As CybeVia.KPListDefault
    Friend WithEvents txtPerOf As CybeVia.KPTextBox
    Friend WithEvents txtDefValue As CybeVia.KPTextBox
    Friend WithEvents txtPerAppOn As CybeVia.KPListDefault
    Friend WithEvents txtBSCaluOn As CybeVia.KPListDefault
    Friend WithEvents txtAccCalOn As CybeVia.KPListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPrvBSNo As CybeVia.KPTextBox
    Friend WithEvents txtConsBSAmt As CybeVia.KPTextBox
    Friend WithEvents txtBSRoffAmt As CybeVia.KPTextBox
    Friend WithEvents txtBSRoffNear As CybeVia.KPTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblBSNerTo As System.Windows.Forms.Label
    Friend WithEvents lblBSCalAcc As System.Windows.Forms.Label
    Friend WithEvents lblBSCalOn As System.Windows.Forms.Label
    Friend WithEvents lblPrvBS As System.Windows.Forms.Label
    Friend WithEvents lblConsBSAmt As System.Windows.Forms.Label
    Friend WithEvents lblPer As System.Windows.Forms.Label
    Friend WithEvents lblPerAppOn As System.Windows.Forms.Label
    Friend WithEvents lblPerOf As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TabAmtFedAs As System.Windows.Forms.TabPage
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCGinSProd As CybeVia.KPTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCGinSJrnl As CybeVia.KPTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCGinInternChallan As CybeVia.KPTextBox
    Friend WithEvents TxtSelMarkAmt4 As CybeVia.KPTextBox
    Friend WithEvents TxtSelMarkAmt5 As CybeVia.KPTextBox
    Friend WithEvents TxtSelNotionalAmt As CybeVia.KPTextBox
    Friend WithEvents TxtSelSurAmt As CybeVia.KPTextBox
    Friend WithEvents TxtSelAcessAmt As CybeVia.KPTextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TxtSelDiscAmt3 As CybeVia.KPTextBox
    Friend WithEvents TxtSelDiscAmt4 As CybeVia.KPTextBox
    Friend WithEvents TxtSelDiscAmt5 As CybeVia.KPTextBox
    Friend WithEvents TxtSelMarkAmt1 As CybeVia.KPTextBox
    Friend WithEvents TxtSelMarkAmt2 As CybeVia.KPTextBox
    Friend WithEvents TxtSelMarkAmt3 As CybeVia.KPTextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TxtSelDiscAmt1 As CybeVia.KPTextBox
    Friend WithEvents TxtSelDiscAmt2 As CybeVia.KPTextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TxtSelItmMrp As CybeVia.KPTextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TxtSelTaxAmt As CybeVia.KPTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtSelListAmt As CybeVia.KPTextBox
    Friend WithEvents KpGroup1 As CybeVia.KPGroup
End Class
