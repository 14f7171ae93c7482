' Drives part of the item group master form's behaviour: it rearranges the sale-price entry
' controls, opens the parameter column dialog, and fills or replaces field values from keys and
' nested dialogs. The profit-basis handler picks formula boxes or value boxes from the basis text.
' How many boxes it shows (one to three) comes from the calculation type and the matching
' price-field count in GlobalConstant.ConfInventoryVij. The under-group handlers open another
' frmItmGrp as a modal child in add or modify mode. The child hands the chosen group name back
' through the shared GlobalConstant.Master_F3 and Master_AltM strings, which are read after the
' child closes and then reset to empty. Several Load handlers have empty bodies.
Partial Public Class frmItmGrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the captions and the set of visible price inputs. The basis text picks the kind of
    ''' input: formula boxes (txtFormula, txtFormula1, txtFormula2) or value boxes (txtValues,
    ''' txtValues2, txtValues3). The price-field count N for the current calculation type sets how
    ''' many are used: the first N labels are enabled and the first N boxes of that kind are shown.
    ''' Every box of the other kind is hidden. If txtSPCalConfig is not "Y", the calculation type
    ''' matches no branch, or the count is not 1, 2 or 3, only the captions change and visibility
    ''' stays as before. Example: "Batch Based" with PriceFld = 2 and basis "Formula" enables
    ''' Label33 and Label19, shows txtFormula and txtFormula1, and hides the rest.
    ''' </summary>
    Private Sub txtProfitBasis_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfitBasis.Text_Change
        ' Only the exact text "Formula" takes this branch. Any other text, including an empty box,
        ' falls to the Else branch and switches to value entry.
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            Label33.Text = "Formula 1"
            Label19.Text = "Formula 2"
            Label37.Text = "Formula 3"
            ' "Item Based" reads no configured count and is treated as one price field, so only
            ' the first label and txtFormula are active.
            If txtcalType.TextBox1.Text = "Item Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False
                txtValues.Visible = False
                txtValues2.Visible = False
                txtValues3.Visible = False
                txtFormula.Visible = True
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            ElseIf txtcalType.TextBox1.Text = "Serial No Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Serial-number pricing takes its count from udtInvSerialNoDet.NumberofPriceFld.
                ' With a count of 2, Label33 and Label19 are enabled and txtFormula plus
                ' txtFormula1 are shown.
                If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If
            ElseIf txtcalType.TextBox1.Text = "Parameter Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Parameter pricing follows the same 1/2/3 pattern, using
                ' udtInvParameterDet.NumberofPriceFld as the count.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If
            ElseIf txtcalType.TextBox1.Text = "MRP Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' MRP pricing reads its count from udtInvMRPDet.NoofSalePriceFld. The field name
                ' differs from the other types, but the three cases match them.
                If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If
            ElseIf txtcalType.TextBox1.Text = "Batch Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Batch pricing uses udtInvBatchDet.PriceFld. A value of 3 enables all three
                ' labels and shows all three formula boxes.
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If
            ElseIf txtcalType.TextBox1.Text = "Bundle Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Bundle pricing uses udtInvBundleDet.BundlePriceFld as its count. As in every
                ' branch, the value boxes stay hidden while the basis is "Formula".
                If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If
            End If
        Else
            ' Value entry mirrors the formula branch, with the same labels retitled. The first N
            ' value boxes are shown and all formula boxes are hidden, where N is the same per-type
            ' count as above.
            Label33.Text = "Value for Sale Price 1"
            Label19.Text = "Value for Sale Price 2"
            Label37.Text = "Value for Sale Price 3"
            ' "Item Based" again means a single field, so only txtValues is shown and only Label33
            ' is enabled.
            If txtcalType.TextBox1.Text = "Item Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False
                txtValues.Visible = True
                txtValues2.Visible = False
                txtValues3.Visible = False
                txtFormula.Visible = False
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            ElseIf txtcalType.TextBox1.Text = "Serial No Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Example: NumberofPriceFld = 2 shows txtValues and txtValues2, leaves txtValues3
                ' hidden, and disables Label37.
                If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf txtcalType.TextBox1.Text = "Parameter Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Parameter-based value entry uses the same count field as its formula-branch
                ' counterpart, so switching basis keeps the number of active rows unchanged.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf txtcalType.TextBox1.Text = "MRP Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' MRP value entry keys on NoofSalePriceFld, as in the formula branch.
                If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf txtcalType.TextBox1.Text = "Batch Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Batch value entry keys on PriceFld, as in the formula branch.
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            ElseIf txtcalType.TextBox1.Text = "Bundle Based" And txtSPCalConfig.TextBox1.Text = "Y" Then
                ' Bundle value entry keys on BundlePriceFld. A count outside 1 to 3 leaves the
                ' boxes exactly as they were before this handler ran.
                If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True
                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the parameter column dialog, but only when the parameter configuration is "Columner".
    ''' The parameter-config change handler hides this button for any other value, so the guard here
    ''' repeats that rule for clicks.
    ''' </summary>
    Private Sub cmdParaConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdParaConfig.Click
        If TxtParamterConfig.TextBox1.Text = "Columner" Then
            ' EnterKey_NotValid is set to True before the dialog opens and is not set back within
            ' this handler.
            EnterKey_NotValid = True
            ' Val reads the leading number from the text, and CInt then rounds it. Non-numeric
            ' text gives 0, "2abc" gives 2, and "3.6" becomes 4.
            frmParameterColumnConfig.ParameterNo = CInt(Val(txtNoOfParameter.TextBox1.Text))
            ' A parameter name is passed only when its entry type is "Predefined". For other entry
            ' types, the matching P property is not assigned in this handler.
            If txtEntryType1.TextBox1.Text = "Predefined" Then frmParameterColumnConfig.P1 = txtParameter1.TextBox1.Text
            If txtEntryType2.TextBox1.Text = "Predefined" Then frmParameterColumnConfig.P2 = txtParameter2.TextBox1.Text
            If txtEntryType3.TextBox1.Text = "Predefined" Then frmParameterColumnConfig.P3 = txtParameter3.TextBox1.Text
            If txtEntryType4.TextBox1.Text = "Predefined" Then frmParameterColumnConfig.P4 = txtParameter4.TextBox1.Text
            If txtEntryType5.TextBox1.Text = "Predefined" Then frmParameterColumnConfig.P5 = txtParameter5.TextBox1.Text
            ' The dialog receives ModMasterCode, the code of the group this form is editing, as
            ' its group code.
            frmParameterColumnConfig.GrpCode = ModMasterCode
            ' Shown modally, so the following lines run only after the dialog closes. The form is
            ' then disposed and focus moves to Button3.
            frmParameterColumnConfig.ShowDialog()
            frmParameterColumnConfig.Dispose()
            Button3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Empty handler; the control's Load event causes no action here.
    ''' </summary>
    Private Sub TxtParamterConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtParamterConfig.Load
    End Sub

    ''' <summary>
    ''' Keeps cmdParaConfig visible only while the configuration reads exactly "Columner". That is
    ''' the same condition the click handler checks before opening the dialog.
    ''' </summary>
    Private Sub TxtParamterConfig_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtParamterConfig.Text_Change
        If TxtParamterConfig.TextBox1.Text = "Columner" Then
            cmdParaConfig.Visible = True
        Else
            cmdParaConfig.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Empty handler; no setup is done when this control loads.
    ''' </summary>
    Private Sub txtEnableBCN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableBCN.Load
    End Sub

    ''' <summary>
    ''' txtUBCBatch is shown only when txtEnableBCN is itself visible and reads "Y". A hidden flag
    ''' control keeps txtUBCBatch hidden whatever its text says.
    ''' </summary>
    Private Sub txtEnableBCN_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableBCN.Text_Change
        If txtEnableBCN.Visible = True Then
            If txtEnableBCN.TextBox1.Text = "Y" Then
                txtUBCBatch.Visible = True
                ' Turning the flag on also hides the parameter configuration control. The Else
                ' branches here do not make it visible again.
                TxtParamterConfig.Visible = False
            Else
                txtUBCBatch.Visible = False
            End If
        Else
            txtUBCBatch.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Pressing F7 in an empty name box copies in the name of the item group with the highest code.
    ''' If the box holds any non-blank text, the key does nothing.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Trim means a box holding only spaces counts as empty, so F7 overwrites those spaces.
        If e.KeyCode = Windows.Forms.Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim GetRS As ADODB.Recordset
            GetRS = New ADODB.Recordset
            GetRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The query filters Master1 by the item-group master type and orders by code
            ' descending. TOP 1 then picks the group with the largest code.
            GetRS = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1 " & " where  mastertype =" & ConstMasters.ItemGroup & " order by code desc ", 1)
            ' When no item group exists, the recordset is empty and the name box stays blank.
            If GetRS.RecordCount > 0 Then
                txtName.TextBox1.Text = GetRS.Fields("Name").Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty handler; the under-group control needs no setup on load.
    ''' </summary>
    Private Sub txtUnderGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnderGrp.Load
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens a new item group in add mode; Alt+M or Ctrl+M opens the typed group for
    ''' modification. Both check the user's permission first and open a second frmItmGrp modally.
    ''' Each reads a shared global afterwards to pick up the chosen group name.
    ''' </summary>
    Private Sub txtUnderGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnderGrp.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt) Then
            ' Without add rights, the key is ignored and no dialog appears.
            If Not ConfUserControl.MasterDetails.ItemGroup_Add Then Exit Sub
            Dim Frm As frmItmGrp
            Frm = New frmItmGrp
            Frm.Master_F3New = True
            ' Master_F3 is cleared before the child opens. An empty value afterwards then means
            ' the child produced no new group name, not an old value left over from earlier.
            GlobalConstant.Master_F3 = ""
            Frm.KpBackScreen1.lblTitle.Text = "Item Group  Master - Add"
            Frm.ShowDialog(Me)
            Frm.Dispose()
            ' A blank Master_F3 means the child returned no name, so the under-group field stays
            ' unchanged.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is reduced to just the returned name and selected, so the text box and list
            ' agree on the new parent group.
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = GlobalConstant.Master_F3
            ' Both shared strings are reset once used, so a later F3 or modify read does not pick
            ' up this name.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
        ' This is a separate If, not ElseIf, but it keys on M, so no key press can match both
        ' blocks.
        If (e.Alt = True And e.KeyCode = Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = Windows.Forms.Keys.M) Then
            If Not ConfUserControl.MasterDetails.ItemGroup_Modify Then Exit Sub
            Dim ModifyFrm As frmItmGrp
            ModifyFrm = New frmItmGrp
            ModifyFrm.KpBackScreen1.lblTitle.Text = "Modify Item Group Master"
            ' The group to modify is found from the name currently in the under-group box. Its
            ' resolved code is passed as ModMasterCode to the child form.
            ModifyFrm.ModMasterCode = C_MS.MasterName2Code(txtUnderGrp.TextBox1.Text, ConstMasters.ItemGroup, 0)
            ModifyFrm.ShowDialog(Me)
            ModifyFrm.Dispose()
            ' Master_AltM is read after the child closes. A blank value leaves the field
            ' unchanged; a non-blank one replaces the list and text with the possibly renamed
            ' group.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtUnderGrp.ListBox1.Items.Clear()
            txtUnderGrp.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtUnderGrp.ListBox1.SelectedIndex = 0
            txtUnderGrp.TextBox1.Text = GlobalConstant.Master_AltM
            ' Cleared after use so the next modify starts from an empty value, as the add branch
            ' does.
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Empty handler; the profit basis control's Load event is not used here.
    ''' </summary>
    Private Sub txtProfitBasis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfitBasis.Load
    End Sub

    ''' <summary>
    ''' Empty handler; nothing happens when the calculation type control loads.
    ''' </summary>
    Private Sub txtcalType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcalType.Load
    End Sub

    ''' <summary>
    ''' Empty handler; loading the purchase price basis control causes no action.
    ''' </summary>
    Private Sub txtPurcPriceBasis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurcPriceBasis.Load
    End Sub

    ''' <summary>
    ''' Empty handler; the round-off control's Load event is not used here.
    ''' </summary>
    Private Sub txtRoundOff_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRoundOff.Load
    End Sub

    ''' <summary>
    ''' Empty handler; nothing is done when this control loads.
    ''' </summary>
    Private Sub txtMaxChar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxChar1.Load
    End Sub
End Class
