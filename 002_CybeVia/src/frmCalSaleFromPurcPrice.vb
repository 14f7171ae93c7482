' Loads the sale-price-from-purchase settings from GlobalConstant.ConfInventoryVij into the
' dialog's controls when the form loads, and copies the edited values back when the user saves.
' The caller must set the four Enable fields before the form loads. Load reads each of them,
' together with the matching feature's MaintainSalePrice setting, to decide which price-update
' targets the list offers. The chosen target and that feature's count of price fields decide which
' of txtSP1 to txtSP3 are shown. Load and the txtPricetoUpdate change handler apply that same
' rule. Yes/No boxes go through MasterTrueFalse2YesNo on load and MasterYesNo2TrueFalse on save,
' and list choices are stored as indexes or numeric codes.
Imports System.Windows.Forms
''' <summary>
''' Settings dialog for GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet. Values are written back
''' only through cmdSave_Click (Ok, F2 or Alt+S); Esc and the X label close without writing
''' anything.
''' </summary>
Public Class frmCalSaleFromPurcPrice
    ''' <summary>
    ''' These are read only in Load, so they must be set before the form is shown. Each one,
    ''' combined with the same feature's MaintainSalePrice setting, adds that feature to the
    ''' price-update list. Left at their default of False, only Item Master is offered.
    ''' </summary>
    Public EnableParameter As Boolean
    Public EnableSerialno As Boolean
    Public EnableBatch As Boolean
    Public EnableMRP As Boolean
    ''' <summary>
    ''' Reads every control and writes its value straight into the shared settings, then closes the
    ''' form. Nothing is validated here. txtSP2, txtSP3 and txtMRP are written even while hidden, so
    ''' a hidden box still carries whatever value Load put in it.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Turns the Yes/No text back into a Boolean, the reverse of the MasterTrueFalse2YesNo call
        ' used in Load.
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.SalePriceCalAfterSave = MasterYesNo2TrueFalse(txtWindowSalePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.EnableSalePriceCalMaturVach = MasterYesNo2TrueFalse(txtManufSalePrice.TextBox1.Text)
        ' Both indexes follow the order in which Load adds the items. For PickProfitValueFrom, 0
        ' is Item Group Master, 1 is Item Master and 2 is Account Master. For ProfitBasis, 0 is
        ' Percentage and 1 is Absolute. Reordering those Items.Add calls changes what every stored
        ' index means.
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PickProfitValueFrom = txtPickProfitValueForm.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis = txtProfitBasis.ListBox1.SelectedIndex
        ' PriceUpdate is mapped from the text, not from the list index, because the list's
        ' contents depend on the Enable flags. With only Serial No enabled, Serial No sits at
        ' index 1; with Parameter enabled as well, it moves to index 2. The codes are Item Master
        ' 0, Serial No 1, Parameter 2, MRP Feature 3 and Batch No 4. Text that matches none of
        ' them leaves the previous code unchanged.
        If txtPricetoUpdate.TextBox1.Text = "Item Master" Then GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 0
        If txtPricetoUpdate.TextBox1.Text = "Serial No" Then GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 1
        If txtPricetoUpdate.TextBox1.Text = "Parameter" Then GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 2
        If txtPricetoUpdate.TextBox1.Text = "MRP Feature" Then GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 3
        If txtPricetoUpdate.TextBox1.Text = "Batch No" Then GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 4
        ' The SP and MRP defaults are written from the displayed text, which Load filled through
        ' KPCurrencyFormat with 2 decimals. A value the user leaves untouched is therefore saved
        ' as that formatted text.
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1 = txtSP1.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2 = txtSP2.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3 = txtSP3.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.EnableMRPCalc = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueMRP = txtMRP.TextBox1.Text
        Me.Close()

    End Sub

    Private Sub frmConfigManufeature_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without writing anything, the same as clicking Label4.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Fills the lists first, shows defaults, overwrites them with the stored settings, and finally
    ''' sets which price boxes are visible. The lists must be filled before any stored index is
    ''' applied, because SelectedIndex can only point at an item that already exists.
    ''' </summary>
    Private Sub frmConfigManufeature_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Pick Profit Value from
        txtPickProfitValueForm.ListBox1.Items.Add("Item Group Master")
        txtPickProfitValueForm.ListBox1.Items.Add("Item Master")
        txtPickProfitValueForm.ListBox1.Items.Add("Account Master")
        ' Defaults that the stored values further down replace. Each TextBox1 mirrors its ListBox1
        ' so that the displayed text and the selection agree.
        txtPickProfitValueForm.ListBox1.Text = "Item Group Master"
        txtPickProfitValueForm.TextBox1.Text = "Item Group Master"
        'profit basis
        txtProfitBasis.ListBox1.Items.Add("Percentage")
        txtProfitBasis.ListBox1.Items.Add("Absolute")
        txtProfitBasis.ListBox1.SelectedIndex = 0
        txtProfitBasis.TextBox1.Text = "Percentage"
        'Price to be updated
        txtPricetoUpdate.ListBox1.Items.Add("Item Master") 'maintain price at item master    
        If EnableParameter = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            txtPricetoUpdate.ListBox1.Items.Add("Parameter") 'maintain price at parameter level    
        End If
        If EnableSerialno = True And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
            txtPricetoUpdate.ListBox1.Items.Add("Serial No") 'maintain price at serial no  
        End If
        If EnableBatch = True And GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
            txtPricetoUpdate.ListBox1.Items.Add("Batch No") 'maintain price at batch no 
        End If
        If EnableMRP = True And GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
            txtPricetoUpdate.ListBox1.Items.Add("MRP Feature") 'maintain price at MRP level 
        End If

        txtPricetoUpdate.ListBox1.Text = "Item Master"
        txtPricetoUpdate.TextBox1.Text = "Item Master"
        txtWindowSalePrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.SalePriceCalAfterSave)
        txtManufSalePrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.EnableSalePriceCalMaturVach)

        ' Applies the stored index, then copies the resulting item text into the TextBox. A stored
        ' value outside 0 to 2 makes the ListBox raise an out-of-range error, because only three
        ' items were added.
        txtPickProfitValueForm.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PickProfitValueFrom
        txtPickProfitValueForm.TextBox1.Text = txtPickProfitValueForm.ListBox1.Text

        ' Restores the stored target only if that target was added to the list above. A disabled
        ' feature falls back to Item Master, so saving without changes then writes code 0. A code
        ' outside 0 to 4 keeps the Item Master default set just before.
        If GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 0 Then
            txtPricetoUpdate.ListBox1.Text = "Item Master"
            txtPricetoUpdate.TextBox1.Text = "Item Master"
        ElseIf GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 2 Then
            If EnableParameter = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                txtPricetoUpdate.ListBox1.Text = "Parameter"
                txtPricetoUpdate.TextBox1.Text = "Parameter"
            Else
                txtPricetoUpdate.ListBox1.Text = "Item Master"
                txtPricetoUpdate.TextBox1.Text = "Item Master"
            End If
        ElseIf GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 1 Then
            If EnableSerialno = True And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
                txtPricetoUpdate.ListBox1.Text = "Serial No"
                txtPricetoUpdate.TextBox1.Text = "Serial No"
            Else
                txtPricetoUpdate.ListBox1.Text = "Item Master"
                txtPricetoUpdate.TextBox1.Text = "Item Master"
            End If
        ElseIf GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 4 Then
            If EnableBatch = True And GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
                txtPricetoUpdate.ListBox1.Text = "Batch No"
                txtPricetoUpdate.TextBox1.Text = "Batch No"
            Else
                txtPricetoUpdate.ListBox1.Text = "Item Master"
                txtPricetoUpdate.TextBox1.Text = "Item Master"
            End If
        ElseIf GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate = 3 Then
            If EnableMRP = True And GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
                txtPricetoUpdate.ListBox1.Text = "MRP Feature"
                txtPricetoUpdate.TextBox1.Text = "MRP Feature"
            Else
                txtPricetoUpdate.ListBox1.Text = "Item Master"
                txtPricetoUpdate.TextBox1.Text = "Item Master"
            End If
        End If
        ' The stored defaults are shown formatted to 2 decimals by KPCurrencyFormat.
        txtSP1.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1, 2)
        txtSP2.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2, 2)
        txtSP3.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3, 2)
        ' Same index rule as PickProfitValueFrom: a stored value other than 0 or 1 makes the
        ' two-item ListBox raise an out-of-range error.
        txtProfitBasis.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
        txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text

        KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.EnableMRPCalc)
        txtMRP.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueMRP, 2)
        ' The MRP default box and Label10 appear only when the flag text is exactly "Y". The same
        ' rule is applied again in KpTextBox1_Text_Change while the user edits.
        If KpTextBox1.TextBox1.Text = "Y" Then
            txtMRP.Visible = True
            Label10.Enabled = True
        Else
            txtMRP.Visible = False
            Label10.Enabled = False
        End If

        ' Same visibility rule as txtPricetoUpdate_Text_Change, run here for the restored target.
        ' Item Master shows only txtSP1. Every other target shows as many boxes as its feature's
        ' price-field count and enables the matching labels. For example, Batch No with PriceFld =
        ' 2 shows txtSP1 and txtSP2, hides txtSP3 and disables Label7. A count other than 1, 2 or
        ' 3 leaves visibility as it was.
        If txtPricetoUpdate.ListBox1.Text = "Item Master" Then
            Label5.Enabled = True
            Label6.Enabled = False
            Label7.Enabled = False
            txtSP1.Visible = True
            txtSP2.Visible = False
            txtSP3.Visible = False
        ElseIf txtPricetoUpdate.ListBox1.Text = "Serial No" Then
            ' The count is read from a different field for each feature: Serial No and Parameter
            ' use NumberofPriceFld, Batch No uses PriceFld, and MRP Feature uses NoofSalePriceFld.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        ElseIf txtPricetoUpdate.ListBox1.Text = "Parameter" Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        ElseIf txtPricetoUpdate.ListBox1.Text = "Batch No" Then
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        ElseIf txtPricetoUpdate.ListBox1.Text = "MRP Feature" Then
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        End If
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Re-applies the price-box visibility whenever the chosen target changes, using the ListBox
    ''' text. Keep this in step with the matching block at the end of Load. If they differ, the
    ''' boxes shown when the form opens will not match those shown after the user picks a target.
    ''' </summary>
    Private Sub txtPricetoUpdate_Text_Change(sender As Object, e As EventArgs) Handles txtPricetoUpdate.Text_Change
        If txtPricetoUpdate.ListBox1.Text = "Item Master" Then
            Label5.Enabled = True
            Label6.Enabled = False
            Label7.Enabled = False
            txtSP1.Visible = True
            txtSP2.Visible = False
            txtSP3.Visible = False
        ElseIf txtPricetoUpdate.ListBox1.Text = "Serial No" Then
            ' A count of 1 shows only txtSP1, 2 adds txtSP2 and 3 adds txtSP3. Label5, Label6 and
            ' Label7 are enabled in the same pattern, one for each visible box.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        ElseIf txtPricetoUpdate.ListBox1.Text = "Parameter" Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        ElseIf txtPricetoUpdate.ListBox1.Text = "Batch No" Then
            ' Batch No is the only target whose count comes from PriceFld rather than a
            ' NumberofPriceFld-style field.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        ElseIf txtPricetoUpdate.ListBox1.Text = "MRP Feature" Then
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                Label5.Enabled = True
                Label6.Enabled = False
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = False
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = False
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = False
            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                Label5.Enabled = True
                Label6.Enabled = True
                Label7.Enabled = True
                txtSP1.Visible = True
                txtSP2.Visible = True
                txtSP3.Visible = True
            End If
        End If
    End Sub

    Private Sub KpTextBox1_Load(sender As Object, e As EventArgs) Handles KpTextBox1.Load

    End Sub

    ''' <summary>
    ''' Keeps the MRP default box in step with the Yes/No text as the user edits it. Any text other
    ''' than exactly "Y" hides txtMRP and disables Label10, but its value is still saved.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change(sender As Object, e As EventArgs) Handles KpTextBox1.Text_Change
        If KpTextBox1.TextBox1.Text = "Y" Then
            txtMRP.Visible = True
            Label10.Enabled = True
        Else
            txtMRP.Visible = False
            Label10.Enabled = False
        End If

    End Sub
End Class
