<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMC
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

    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents txtSalesAcc As CybeVia.KPListBox
    Friend WithEvents txtPurAccount As CybeVia.KPListBox
    Friend WithEvents txtStkTransfer As CybeVia.KPListBox
    Friend WithEvents txtName As CybeVia.KPTextBox
    Friend WithEvents txtAlias As CybeVia.KPTextBox
    Friend WithEvents txtPrintName As CybeVia.KPTextBox
    Friend WithEvents txtGrpName As CybeVia.KPListBox
    Friend WithEvents txtStkAccount As CybeVia.KPListBox
    Friend WithEvents txtRefBalSheet As CybeVia.KPTextBox
    Friend WithEvents lblStkTransfer As System.Windows.Forms.Label
    Friend WithEvents lblPurAcc As System.Windows.Forms.Label
    Friend WithEvents lblSaleAcc As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblStkAcc As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAdd4 As CybeVia.KPTextBox
    Friend WithEvents txtAdd2 As CybeVia.KPTextBox
    Friend WithEvents txtAdd1 As CybeVia.KPTextBox
    Friend WithEvents txtAdd3 As CybeVia.KPTextBox
    Friend WithEvents TabOptFld As System.Windows.Forms.TabPage
    Friend WithEvents lblOp20 As System.Windows.Forms.Label
    Friend WithEvents lblOp19 As System.Windows.Forms.Label
    Friend WithEvents lblOp18 As System.Windows.Forms.Label
    Friend WithEvents lblOp17 As System.Windows.Forms.Label
    Friend WithEvents lblOp16 As System.Windows.Forms.Label
    Friend WithEvents lblOp15 As System.Windows.Forms.Label
    Friend WithEvents lblOp14 As System.Windows.Forms.Label
    Friend WithEvents lblOp13 As System.Windows.Forms.Label
    Friend WithEvents lblOp12 As System.Windows.Forms.Label
    Friend WithEvents lblOp11 As System.Windows.Forms.Label
    Friend WithEvents lblOp10 As System.Windows.Forms.Label
    Friend WithEvents lblOp9 As System.Windows.Forms.Label
    Friend WithEvents lblOp8 As System.Windows.Forms.Label
    Friend WithEvents lblOp7 As System.Windows.Forms.Label
    Friend WithEvents lblOp6 As System.Windows.Forms.Label
    Friend WithEvents lblOp5 As System.Windows.Forms.Label
    Friend WithEvents lblOp4 As System.Windows.Forms.Label
    Friend WithEvents lblOp3 As System.Windows.Forms.Label
    Friend WithEvents lblOp2 As System.Windows.Forms.Label
    Friend WithEvents lblOp1 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents txtOp20 As CybeVia.KPTextBox
    Friend WithEvents txtOp19 As CybeVia.KPTextBox
    Friend WithEvents txtOp18 As CybeVia.KPTextBox
    Friend WithEvents txtOp17 As CybeVia.KPTextBox
    Friend WithEvents txtOp16 As CybeVia.KPTextBox
    Friend WithEvents txtOp15 As CybeVia.KPTextBox
    Friend WithEvents txtOp14 As CybeVia.KPTextBox
    Friend WithEvents txtOp13 As CybeVia.KPTextBox
    Friend WithEvents txtOp12 As CybeVia.KPTextBox
    Friend WithEvents txtOp11 As CybeVia.KPTextBox
    Friend WithEvents txtOp10 As CybeVia.KPTextBox
    Friend WithEvents txtOp9 As CybeVia.KPTextBox
    Friend WithEvents txtOp8 As CybeVia.KPTextBox
    Friend WithEvents txtOp7 As CybeVia.KPTextBox
    Friend WithEvents txtOp6 As CybeVia.KPTextBox
    Friend WithEvents txtOp5 As CybeVia.KPTextBox
    Friend WithEvents txtOp4 As CybeVia.KPTextBox
    Friend WithEvents txtOp3 As CybeVia.KPTextBox
    Friend WithEvents txtOp2 As CybeVia.KPTextBox
    Friend WithEvents txtOp1 As CybeVia.KPTextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents LM11 As CybeVia.KPListBox
    Friend WithEvents LM12 As CybeVia.KPListBox
    Friend WithEvents LM13 As CybeVia.KPListBox
    Friend WithEvents LM14 As CybeVia.KPListBox
    Friend WithEvents LM15 As CybeVia.KPListBox
    Friend WithEvents LM16 As CybeVia.KPListBox
    Friend WithEvents LM17 As CybeVia.KPListBox
    Friend WithEvents LM18 As CybeVia.KPListBox
    Friend WithEvents LM19 As CybeVia.KPListBox
    Friend WithEvents LM20 As CybeVia.KPListBox
    Friend WithEvents LM1 As CybeVia.KPListBox
    Friend WithEvents LM10 As CybeVia.KPListBox
    Friend WithEvents LM9 As CybeVia.KPListBox
    Friend WithEvents LM8 As CybeVia.KPListBox
    Friend WithEvents LM7 As CybeVia.KPListBox
    Friend WithEvents LM6 As CybeVia.KPListBox
    Friend WithEvents LM5 As CybeVia.KPListBox
    Friend WithEvents LM4 As CybeVia.KPListBox
    Friend WithEvents LM3 As CybeVia.KPListBox
    Friend WithEvents LM2 As CybeVia.KPListBox
    Friend WithEvents txtBillRefGrp As CybeVia.KPListBox
    Friend WithEvents lblCrDPur As System.Windows.Forms.Label
    Friend WithEvents lblCrDsale As System.Windows.Forms.Label
    Friend WithEvents txtCrSaleDays As CybeVia.KPTextBox
    Friend WithEvents txtCrDaysPur As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSpcBillRefGrp As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KpGroup3 As CybeVia.KPGroup
    Friend WithEvents txtAccStkYesNo As CybeVia.KPTextBox
    Friend WithEvents txtEnableBinNo As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LblCheckListDetail As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPinCode As CybeVia.KPTextBox
    Friend WithEvents txtStation As CybeVia.KPTextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtState As CybeVia.KPListBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
End Class
