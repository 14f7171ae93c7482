''' <summary>
''' Lets the user pick one sale price column for an item, from price names held in the inventory
''' configuration for serial-number, batch, parameter or MRP pricing, plus a trailing Default entry.
''' The caller sets PriceListType and SaveItemMultiPriceLst before showing the form. Load fills
''' txtPricelst and a parallel txtFindIDPostion with the configured names and preselects the entry
''' given by SaveItemMultiPriceLst. While the form is open, edits in txtPricelst are mirrored into
''' txtFindIDPostion once the form has been activated. Saving writes the chosen index back to
''' SaveItemMultiPriceLst and sets CompInfo.YesNoClick to 1 before closing, so the caller can read
''' both after the form returns.
''' </summary>
Public Class frmVchBatchParaSrnoPriceLst

    ''' <summary>
    ''' Selects which configuration section Load reads: 1 for serial number, 2 for batch, 3 for
    ''' parameter and 4 for MRP. For any other value, no configured names are added, and the list
    ''' gets only the Default entry from the end of Load.
    ''' </summary>
    Public PriceListType As Integer
    Public SalePurType As Integer
    Public ItemMultiPriceLst As Integer
    ''' <summary>
    ''' Stays False through Load unless the caller sets it beforehand, and becomes True on the first
    ''' Activated event, which comes after Load. txtPricelst text changes are copied to
    ''' txtFindIDPostion only while it is True, so filling the list in Load does not trigger
    ''' copying.
    ''' </summary>
    Public FirstTimeActive As Boolean
    ''' <summary>
    ''' Serves as both input and output. On Load it is the index to preselect, and values of 3 or
    ''' more pick Default by its text. cmdSave overwrites it with the index chosen in txtPricelst.
    ''' </summary>
    Public SaveItemMultiPriceLst As Integer
    Dim ConfInv As udtConfigInventory
    Dim ConfMisc As udtConfigMisc
    ''' <summary>
    ''' Closes without saving, so SaveItemMultiPriceLst keeps its incoming value and this path does
    ''' not set CompInfo.YesNoClick.
    ''' </summary>
    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Activated fires each time the form gains focus. Only the first time changes anything, by
    ''' switching FirstTimeActive to True.
    ''' </summary>
    Private Sub frmVchMultiPriceLst_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If FirstTimeActive = True Then
        Else
            FirstTimeActive = True
        End If
    End Sub

    ''' <summary>
    ''' Escape cancels like lblClose, and F2 confirms like cmdSave. The form sees these keys while a
    ''' child control has focus only if its KeyPreview is on.
    ''' </summary>
    Private Sub frmVchMultiPriceLst_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Copies the chosen name into txtFindIDPostion, so its selection and text match the price
        ' list before the form closes.
        txtFindIDPostion.ListBox1.Text = txtPricelst.ListBox1.Text
        txtFindIDPostion.TextBox1.Text = txtFindIDPostion.ListBox1.Text

        ' This value is replaced in both branches below, so the result always comes from the
        ' selection in txtPricelst.
        SaveItemMultiPriceLst = txtFindIDPostion.ListBox1.SelectedIndex
        ' When the text is Default, reassigning it reselects that entry. Otherwise the text in
        ' TextBox1 is used to select the matching entry, so the index reflects what the box shows.
        ' For example, with the list Name1, Name2, Default, choosing Name2 gives 1 and choosing
        ' Default gives 2.
        If txtPricelst.ListBox1.Text = "Default" Then
            txtPricelst.ListBox1.Text = "Default"
            SaveItemMultiPriceLst = txtPricelst.ListBox1.SelectedIndex
        Else
            txtPricelst.ListBox1.Text = txtPricelst.TextBox1.Text
            SaveItemMultiPriceLst = txtPricelst.ListBox1.SelectedIndex
        End If
        ' Signals to the caller that the choice was confirmed. The Escape and lblClose paths leave
        ' this value alone.
        CompInfo.YesNoClick = 1
        Me.Close()

    End Sub
   
    Private Sub frmVchMultiPriceLst_Load(sender As Object, e As EventArgs) Handles Me.Load
        ConfInv = LoadConfigInventry(1)
        Dim ConfMisc3 As udtConfigMisc3
        ' Each of the four blocks runs only when its feature flag and its MaintainSalePrice
        ' setting are both True. It then shows txtPricelst and adds one to three configured names
        ' to both lists, according to the section's field count.
        If PriceListType = 1 Then
            lblTitle.Text = "Item Serial No Wise Price"
            If ConfInventoryVij.SerialNoWiseDetails And ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
                ConfMisc3 = LoadConfigMiscInfo3(7)
                txtPricelst.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)

                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2)

                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3)

                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3)
                End If
                ' Preselects the first name and mirrors it into TextBox1. FirstTimeActive is still
                ' False here, so any Text_Change raised by this does not sync txtFindIDPostion.
                txtPricelst.ListBox1.SelectedIndex = 0
                txtPricelst.TextBox1.Text = txtPricelst.ListBox1.Text
            End If
        End If

        ' Follows the same pattern as the serial number block, with the name count taken from
        ' PriceFld.
        If PriceListType = 2 Then
            lblTitle.Text = "Item Batch Wise Price"
            If ConfInventoryVij.EnableBatch And ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
                ConfMisc3 = LoadConfigMiscInfo3(7)
                txtPricelst.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2)

                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3)

                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3)
                End If
                txtPricelst.ListBox1.SelectedIndex = 0
                txtPricelst.TextBox1.Text = txtPricelst.ListBox1.Text
            End If

        End If

        ' Follows the same pattern, with the name count taken from NumberofPriceFld in the
        ' parameter settings.
        If PriceListType = 3 Then
            lblTitle.Text = "Item Parameter Wise Price"
            If ConfInventoryVij.ParameterDetails And ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                ConfMisc3 = LoadConfigMiscInfo3(7)
                txtPricelst.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3)
                End If
                txtPricelst.ListBox1.SelectedIndex = 0
                txtPricelst.TextBox1.Text = txtPricelst.ListBox1.Text
            End If
        End If
        ' Follows the same pattern, with the name count taken from NoofSalePriceFld in the MRP
        ' settings.
        If PriceListType = 4 Then
            lblTitle.Text = "Item MRP Wise Price"
            If ConfInventoryVij.MRPWiseDetails And ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
                ConfMisc3 = LoadConfigMiscInfo3(7)
                txtPricelst.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                    txtPricelst.ListBox1.Items.Clear()
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2)
                    txtPricelst.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2)
                    txtFindIDPostion.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3)
                End If
                txtPricelst.ListBox1.SelectedIndex = 0
                txtPricelst.TextBox1.Text = txtPricelst.ListBox1.Text
            End If
        End If


        ' These three checks set the literal captions Sale Price 1 to 3 for indexes 0 to 2. The
        ' index-based selection after Default is added then replaces them, so the shown text ends
        ' up as the configured name at that position.
        If SaveItemMultiPriceLst = 0 Then
            txtPricelst.TextBox1.Text = "Sale Price 1"
            txtPricelst.ListBox1.Text = "Sale Price 1"
        End If
        If SaveItemMultiPriceLst = 1 Then
            txtPricelst.TextBox1.Text = "Sale Price 2"
            txtPricelst.ListBox1.Text = "Sale Price 2"
        End If

        If SaveItemMultiPriceLst = 2 Then
            txtPricelst.TextBox1.Text = "Sale Price 3"
            txtPricelst.ListBox1.Text = "Sale Price 3"
        End If
        ' Default is appended after the configured names, so its index equals the number of names
        ' added: 1, 2 or 3, or 0 when no block added any.
        txtPricelst.ListBox1.Items.Add("Default")
        ' Indexes below 3 select by position, so with two configured names an incoming 2 lands on
        ' Default. Values of 3 or more select Default by its text, which matches the three-name
        ' layout where Default sits at index 3. The incoming value must name an existing position
        ' for the SelectedIndex assignment to succeed.
        If SaveItemMultiPriceLst < 3 Then
            txtPricelst.ListBox1.SelectedIndex = SaveItemMultiPriceLst
            txtPricelst.TextBox1.Text = txtPricelst.ListBox1.Text
        Else
            txtPricelst.ListBox1.Text = "Default"
            txtPricelst.TextBox1.Text = txtPricelst.ListBox1.Text
        End If
        
    End Sub

    Private Sub txtPriceCate_Load(sender As Object, e As EventArgs) Handles txtPricelst.Load

    End Sub

    ''' <summary>
    ''' Keeps txtFindIDPostion showing the same name as txtPricelst as the user changes it. This
    ''' happens only after the first activation, so the filling done in Load is not copied.
    ''' </summary>
    Private Sub txtPriceCate_Text_Change(sender As Object, e As EventArgs) Handles txtPricelst.Text_Change
        If FirstTimeActive = True Then
            txtFindIDPostion.ListBox1.Text = txtPricelst.ListBox1.Text
            txtFindIDPostion.TextBox1.Text = txtFindIDPostion.ListBox1.Text
        Else

        End If

    End Sub
   
End Class
