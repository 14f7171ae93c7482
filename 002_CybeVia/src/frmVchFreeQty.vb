''' <summary>
''' Edits a free quantity for a voucher line through the shared tmpFreeQty, which Load reads into
''' the box and Save writes back. The caller sets the public fields (item, machine code, date,
''' voucher type, sign flag, balances) before showing the form. Validated forces the sign and format
''' of the entry, and Save may ask for confirmation of negative stock before storing and closing.
''' Escape closes without storing, so tmpFreeQty keeps its earlier value.
''' </summary>
Public Class frmVchFreeQty
    Public InventryVchtype As Long

    Public tmpItemName As String
    Public tmpItemCode As Long
    Public tmpMCCode As Long
    Public tmpDate As Date
    Public ModVchCode As Long

    Public ConfWarn_NegativeStk As Boolean
    Public getBal_StkBalance As Double
    Public MainStkBalance As Double
    ''' <summary>
    ''' When True, validation forces the entry negative; when False, it forces it positive.
    ''' </summary>
    Public tmpNegativeQty As Boolean

    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmVchFreeQty_KeyDown
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The balance is fetched on every save, but it is used only for debit and credit notes.
        Dim tmpBalStock As GALRAZO.MasterService.udtStkBalance = GlobalConstant.C_MS.GetStk_Balance(tmpItemCode, tmpMCCode, tmpDate, ModVchCode, 0, 0, False, 0)
        If InventryVchtype = Voucher_Type.Debit_Note Or InventryVchtype = Voucher_Type.Credit_Note Then
            ' Warns only when a positive quantity meets a negative fetched balance or overruns it.
            ' For example, MainStkBalance 8 plus 5 gives 13, which is more than a fetched 10, so
            ' it warns.
            If ConfWarn_NegativeStk And ((tmpBalStock.StkBalance < 0) Or (MainStkBalance + CDbl(txtFreeQty.TextBox1.Text) > tmpBalStock.MainStkBalance)) And CDbl(txtFreeQty.TextBox1.Text) > 0 Then
                ' Resetting to 0 makes closing the dialog without a choice count as No.
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Stock of item : " & tmpItemName & "  is going negative. Would you like to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                ' On No the form stays open and tmpFreeQty is left unchanged.
                If YesNoClick = 0 Then
                    txtFreeQty.Focus()
                    Exit Sub
                End If
            End If
        End If
        tmpFreeQty = CDbl(txtFreeQty.TextBox1.Text)
        Me.Close()
    End Sub

    Private Sub frmVchFreeQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtFreeQty.TextBox1.Text = tmpFreeQty
        EnterKey_NotValid = False
    End Sub

    Private Sub txtFreeQty_Load(sender As Object, e As EventArgs) Handles txtFreeQty.Load

    End Sub

    Private Sub txtFreeQty_Validated(sender As Object, e As EventArgs) Handles txtFreeQty.Validated
        ' Val reads the sign, so an entry of 3 with tmpNegativeQty True becomes -3, formatted to
        ' QtyDecimal places.
        If tmpNegativeQty And Val(txtFreeQty.TextBox1.Text) > 0 Then
            txtFreeQty.TextBox1.Text = KPQuantityFormat(txtFreeQty.TextBox1.Text * -1, ConfInventoryVij.QtyDecimal)
        ElseIf tmpNegativeQty = False And Val(txtFreeQty.TextBox1.Text) < 0 Then
            txtFreeQty.TextBox1.Text = KPQuantityFormat(txtFreeQty.TextBox1.Text * -1, ConfInventoryVij.QtyDecimal)
        Else
            txtFreeQty.TextBox1.Text = KPQuantityFormat(txtFreeQty.TextBox1.Text, ConfInventoryVij.QtyDecimal)
        End If
    End Sub
    ' Escape closes without saving; F2 saves as the Save button does.
    Private Sub frmVchFreeQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
End Class
