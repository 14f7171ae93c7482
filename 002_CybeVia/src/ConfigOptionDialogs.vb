' Small configuration dialogs opened from the feature-option and voucher-configuration screens.
' Each edits fields of the configuration held in memory on OK; the calling screen saves it.
Friend Module ConfigDialogLayout
    ' Next free row of a dialog, counted from the controls already on it (a caption and a box each).
    Private Function NextTop(Frm As Form) As Integer
        ' Starts at 12 and moves below the lowest control already on the form, plus a 6 px gap.
        ' For example, a box ending at 40 puts the next row at 46; an empty form starts at 12.
        Dim Top As Integer = 12
        ' Every control counts, labels included, so a caption and its box are treated as one row.
        For Each C As Control In Frm.Controls
            Top = Math.Max(Top, C.Bottom + 6)
        Next
        Return Top
    End Function

    Friend Function AddYesNo(Frm As Form, Caption As String, Value As Boolean) As CheckBox
        ' Check boxes span the full 420 px row, and the caption is the box's own text.
        Dim Box As New CheckBox With {.Text = Caption, .Checked = Value, .Left = 16, .Top = NextTop(Frm), .Width = 420}
        Frm.Controls.Add(Box)
        Return Box
    End Function

    Friend Function AddList(Frm As Form, Caption As String, Items As String(), Index As Integer) As ComboBox
        Dim Top As Integer = NextTop(Frm)
        ' The caption sits 3 px lower than the box on the same row, and the box starts at 240.
        Frm.Controls.Add(New Label With {.Text = Caption, .Left = 16, .Top = Top + 3, .Width = 220})
        Dim Box As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Left = 240, .Top = Top, .Width = 196}
        Box.Items.AddRange(Items)
        ' An index outside the list falls back to the first item, so 5 with three items selects 0.
        ' An empty list is left with no selection.
        If Items.Length > 0 Then Box.SelectedIndex = If(Index >= 0 And Index < Items.Length, Index, 0)
        Frm.Controls.Add(Box)
        Return Box
    End Function

    Friend Function AddText(Frm As Form, Caption As String, Value As String) As TextBox
        Dim Top As Integer = NextTop(Frm)
        Frm.Controls.Add(New Label With {.Text = Caption, .Left = 16, .Top = Top + 3, .Width = 220})
        Dim Box As New TextBox With {.Text = Value, .Left = 240, .Top = Top, .Width = 196}
        Frm.Controls.Add(Box)
        Return Box
    End Function

    ' OK runs Save, Cancel or Esc closes unchanged, F2 is OK; the dialog is sized to its rows.
    Friend Sub AddButtons(Frm As Form, Title As String, Save As EventHandler)
        ' The buttons sit 6 px further down than a normal row, below everything added before this
        ' call.
        Dim Top As Integer = NextTop(Frm) + 6
        Dim Ok As New Button With {.Text = "OK", .Left = 260, .Top = Top, .Width = 85}
        ' Cancel carries DialogResult.Cancel, so it closes a modal dialog without running Save.
        Dim Cancel As New Button With {.Text = "Cancel", .Left = 351, .Top = Top, .Width = 85, .DialogResult = DialogResult.Cancel}
        ' OK has no DialogResult, so Save must close the form itself.
        AddHandler Ok.Click, Save
        Frm.Controls.AddRange(New Control() {Ok, Cancel})
        Frm.Text = Title
        Frm.CancelButton = Cancel
        ' KeyPreview lets the form see F2 even while a check box or list has the focus, and
        ' CancelButton maps Esc to Cancel.
        Frm.KeyPreview = True
        AddHandler Frm.KeyDown, Sub(s, e) If e.KeyCode = Keys.F2 Then Ok.PerformClick()
        Frm.FormBorderStyle = FormBorderStyle.FixedDialog
        Frm.MaximizeBox = False : Frm.MinimizeBox = False
        Frm.StartPosition = FormStartPosition.CenterParent
        ' A width of 452 gives the 420 px rows a 16 px margin on each side; the height leaves 36
        ' px for the buttons below Top.
        Frm.ClientSize = New Size(452, Top + 36)
    End Sub
End Module

''' <summary>
''' Each of these dialogs reads its flags from the global configuration on load and writes them
''' straight back into the same fields when OK is pressed.
''' </summary>
Public Class frmConfigBinStock
    Inherits Form
    Private chkInOutward, chkInwardEmpty As CheckBox
    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The values are only read here, to set the boxes' initial state.
        With GlobalConstant.ConfInventoryVij.udtInvBinDet
            chkInOutward = AddYesNo(Me, "Show Bin Stock in Inward / Outward Vouchers", .EnableBinStkINOutwardVch)
            chkInwardEmpty = AddYesNo(Me, "Show only Empty Bins in Inward Vouchers", .EnableBinStkInWardEmpty)
        End With
        AddButtons(Me, "Bin Configuration", AddressOf Save)
        MyBase.OnLoad(e)
    End Sub
    Private Sub Save(sender As Object, e As EventArgs)
        ' The boxes exist only from OnLoad onward, so Save relies on the form having loaded.
        GlobalConstant.ConfInventoryVij.udtInvBinDet.EnableBinStkINOutwardVch = chkInOutward.Checked
        GlobalConstant.ConfInventoryVij.udtInvBinDet.EnableBinStkInWardEmpty = chkInwardEmpty.Checked
        Close()
    End Sub
End Class

''' <summary>
''' Options for a material centre on each item line in vouchers, and for showing that centre's
''' stock.
''' </summary>
Public Class frmConfigMultiGodown
    Inherits Form
    Private chkItemMC, chkItemMCStk As CheckBox
    Protected Overrides Sub OnLoad(e As EventArgs)
        With GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet
            chkItemMC = AddYesNo(Me, "Material Centre at Item Level in Vouchers", .EnableItemLevelMC)
            chkItemMCStk = AddYesNo(Me, "Show Item Stock of the Material Centre at Item Level", .EnableItemLevelMCStkShow)
        End With
        AddButtons(Me, "Multi Godown Configuration", AddressOf Save)
        MyBase.OnLoad(e)
    End Sub
    Private Sub Save(sender As Object, e As EventArgs)
        GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = chkItemMC.Checked
        GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMCStkShow = chkItemMCStk.Checked
        Close()
    End Sub
End Class

''' <summary>
''' Turns accounting on for each of the three pure inventory voucher kinds.
''' </summary>
Public Class frmConfigPureInv
    Inherits Form
    Private chkMatIssue, chkMatRece, chkStkTrans As CheckBox
    Protected Overrides Sub OnLoad(e As EventArgs)
        With GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet
            chkMatIssue = AddYesNo(Me, "Accounting in Material Issue to Party", .EnablePureInvMatIssue)
            chkMatRece = AddYesNo(Me, "Accounting in Material Received from Party", .EnablePureInvMatRece)
            chkStkTrans = AddYesNo(Me, "Accounting in Stock Transfer", .EnablePureInvStkTrans)
        End With
        AddButtons(Me, "Accounting in Pure Inventory Vouchers", AddressOf Save)
        MyBase.OnLoad(e)
    End Sub
    Private Sub Save(sender As Object, e As EventArgs)
        GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = chkMatIssue.Checked
        GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece = chkMatRece.Checked
        GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvStkTrans = chkStkTrans.Checked
        Close()
    End Sub
End Class

''' <summary>
''' Credit limit options; this dialog works on the accounts configuration rather than the inventory
''' one.
''' </summary>
Public Class frmConfigCreditLimit
    Inherits Form
    ' Whether sale orders are enabled on the feature screen; the order option is offered only then.
    Public tmpSOProcess As Boolean
    Private chkAdditional, chkGroup, chkOrder As CheckBox
    Protected Overrides Sub OnLoad(e As EventArgs)
        With GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet
            chkAdditional = AddYesNo(Me, "Enable Additional Credit Limit", .EnableAdditionalLimit)
            chkGroup = AddYesNo(Me, "Enable Credit Limit on Account Groups", .EnableCreditLmtGrp)
            If tmpSOProcess Then chkOrder = AddYesNo(Me, "Check Credit Limit in Sale Orders", .EnableCreditLmtOrd)
        End With
        AddButtons(Me, "Credit Limit Configuration", AddressOf Save)
        MyBase.OnLoad(e)
    End Sub
    Private Sub Save(sender As Object, e As EventArgs)
        GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet.EnableAdditionalLimit = chkAdditional.Checked
        GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet.EnableCreditLmtGrp = chkGroup.Checked
        ' When the order box was not shown, AndAlso avoids touching it and False is stored, so
        ' saving with sale orders off clears this option.
        GlobalConstant.ConfAcctVij.udtAccountCreditLmtConfigDet.EnableCreditLmtOrd = chkOrder IsNot Nothing AndAlso chkOrder.Checked
        Close()
    End Sub
End Class

' Zero-value checks of the voucher series being configured (NewGlobalConstant.ConfVoucherSeries).
Public Class frmConfigZeroValueValidate
    Inherits Form
    Private chkQty, chkPrice, chkAmount As CheckBox
    Protected Overrides Sub OnLoad(e As EventArgs)
        With NewGlobalConstant.ConfVoucherSeries.udtConfigZeroValid
            chkQty = AddYesNo(Me, "Don't allow Zero Quantity", .ZeroItemMainQty)
            chkPrice = AddYesNo(Me, "Don't allow Zero Price", .ZeroItemMainPrice)
            chkAmount = AddYesNo(Me, "Don't allow Zero Amount", .ZeroItemMainAmount)
        End With
        AddButtons(Me, "Zero Value Validation", AddressOf Save)
        MyBase.OnLoad(e)
    End Sub
    Private Sub Save(sender As Object, e As EventArgs)
        ' All three checks are written every time OK is pressed, whichever ones changed.
        NewGlobalConstant.ConfVoucherSeries.udtConfigZeroValid.ZeroItemMainQty = chkQty.Checked
        NewGlobalConstant.ConfVoucherSeries.udtConfigZeroValid.ZeroItemMainPrice = chkPrice.Checked
        NewGlobalConstant.ConfVoucherSeries.udtConfigZeroValid.ZeroItemMainAmount = chkAmount.Checked
        Close()
    End Sub
End Class
