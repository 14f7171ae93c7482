' Shows, hides, enables or refills the controls that depend on the feature-option form's Y/N
' setting boxes, and a few buttons move between tab pages. Most Text_Change handlers do nothing
' until the form-level FirstTimeActive flag is True. The Text_KeyDown handlers act mainly on Enter
' and often call the matching button's Click handler. The discount rules exist in both a
' Text_Change and a Text_KeyDown version, which must be kept in step. The parameter switch
' rebuilds the price-list and numbering-basis lists from the shared inventory configuration, and
' the item-size validator queries through C_EQ, rolling the choice back when a matching series is
' found in MasterAddFldDesc.
Imports ADODB

Partial Public Class frmFeatureOption
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Buttons 3, 5, 7 and 9 only switch tab pages by zero-based index, so reordering pages in the
    ''' designer changes where they lead.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        TabControl1.SelectTab(0)
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        TabControl2.SelectTab(0)
    End Sub
    ''' <summary>
    ''' Goes to the second page of TabControl1 and also puts TabControl2 back on its first page.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        TabControl1.SelectTab(1)
        TabControl2.SelectTab(0)
    End Sub
    ''' <summary>
    ''' Index 3 is the fourth page of TabControl1.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        TabControl1.SelectTab(3)
    End Sub
    Private Sub txtEnableDiscount_Load(sender As Object, e As EventArgs)
    End Sub

    Private Sub txtEnableDiscount_Text_Change(sender As Object, e As EventArgs) Handles txtEnableDiscount.Text_Change
        ' While the form-level FirstTimeActive flag is False, text assigned to this box does not
        ' update any dependent control.
        If FirstTimeActive = False Then Exit Sub

        ' Only the exact text "Y" counts as enabled. Any other text, including "N" or empty, falls
        ' to the Else branch and disables everything discount-related.
        If txtEnableDiscount.TextBox1.Text = "Y" Then
            ' When sale prices are party-item wise, the sale discount structure option is hidden
            ' and forced to "N", so a stale "Y" cannot stay active under that pricing mode.
            ' Otherwise the structure box is shown only if its own flag is "Y".
            If SalePartyPriceItemWise.Checked = True Then
                Label198.Enabled = False : txtEnableSaleDiscStruc.Visible = False : txtSaleDiscStruc.Visible = False
                txtEnableSaleDiscStruc.TextBox1.Text = "N"
            Else
                Label198.Enabled = True : txtEnableSaleDiscStruc.Visible = True
                If txtEnableSaleDiscStruc.TextBox1.Text = "Y" Then
                    txtSaleDiscStruc.Visible = True
                Else
                    txtSaleDiscStruc.Visible = False
                End If
            End If

            ' Same rule for purchases, driven by PurPartyPriceItemWise and the purchase discount
            ' structure controls.
            If PurPartyPriceItemWise.Checked = True Then
                Label199.Enabled = False : txtEnablePurcDiscStruc.Visible = False : txtPurcDiscStruc.Visible = False
                txtEnablePurcDiscStruc.TextBox1.Text = "N"
            Else
                Label199.Enabled = True : txtEnablePurcDiscStruc.Visible = True
                If txtEnablePurcDiscStruc.TextBox1.Text = "Y" Then
                    txtPurcDiscStruc.Visible = True
                Else
                    txtPurcDiscStruc.Visible = False
                End If

            End If

            GroupBox4.Enabled = True
            GroupBox3.Enabled = True

            ' RadioButton3 and RadioButton4 are usable only when the matching multiple-price-list
            ' option is checked at the moment this handler runs.
            If SalePriceMultpleList.Checked = True Then
                RadioButton3.Enabled = True
            Else
                RadioButton3.Enabled = False
            End If
            If PurPriceMultpleList.Checked = True Then
                RadioButton4.Enabled = True
            Else
                RadioButton4.Enabled = False
            End If

            ' Unlike the Enter-key version in txtEnableDiscount_Text_KeyDown, this handler also
            ' toggles Label15 and txtEnableAccDiscRate, and hides CmdAccDiscount in the Else
            ' branch. Edits to one version should be checked against the other.
            Label15.Enabled = True
            txtEnableAccDiscRate.Visible = True
        Else

            Label198.Enabled = False : txtEnableSaleDiscStruc.Visible = False : txtSaleDiscStruc.Visible = False
            Label199.Enabled = False : txtEnablePurcDiscStruc.Visible = False : txtPurcDiscStruc.Visible = False

            Label15.Enabled = False
            txtEnableAccDiscRate.Visible = False : CmdAccDiscount.Visible = False
            GroupBox4.Enabled = False
            GroupBox3.Enabled = False
        End If

    End Sub

    Private Sub txtEnableMarkup_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtEnableMarkup_Text_Change(sender As Object, e As EventArgs) Handles txtEnableMarkup.Text_Change
        If FirstTimeActive = False Then Exit Sub
        ' Mirrors the discount rules for markup. Party-item-wise pricing hides the markup
        ' structure option and forces it to "N", RadioButton1 and RadioButton2 follow the
        ' multiple-price-list checkboxes, and any text other than "Y" disables GroupBox5 and
        ' GroupBox6 and hides all markup structure controls.
        If txtEnableMarkup.TextBox1.Text = "Y" Then
            If SalePartyPriceItemWise.Checked = True Then
                Label200.Enabled = False : txtEnableSaleMarkStruc.Visible = False : txtSaleMarkStruc.Visible = False
                txtEnableSaleMarkStruc.TextBox1.Text = "N"
            Else
                Label200.Enabled = True : txtEnableSaleMarkStruc.Visible = True
                If txtEnableSaleMarkStruc.TextBox1.Text = "Y" Then
                    txtSaleMarkStruc.Visible = True
                Else
                    txtSaleMarkStruc.Visible = False
                End If
            End If

            If PurPartyPriceItemWise.Checked = True Then
                Label201.Enabled = False : txtEnablePurcMarkStruc.Visible = False : txtPurcMarkStruc.Visible = False
                txtEnablePurcMarkStruc.TextBox1.Text = "N"
            Else
                Label201.Enabled = True : txtEnablePurcMarkStruc.Visible = True
                If txtEnablePurcMarkStruc.TextBox1.Text = "Y" Then
                    txtPurcMarkStruc.Visible = True
                Else
                    txtPurcMarkStruc.Visible = False
                End If
            End If


            GroupBox5.Enabled = True
            GroupBox6.Enabled = True

            If SalePriceMultpleList.Checked = True Then
                RadioButton1.Enabled = True
            Else
                RadioButton1.Enabled = False
            End If
            If PurPriceMultpleList.Checked = True Then
                RadioButton2.Enabled = True
            Else
                RadioButton2.Enabled = False
            End If
        Else

            GroupBox5.Enabled = False
            GroupBox6.Enabled = False

            Label200.Enabled = False : txtEnableSaleMarkStruc.Visible = False : txtSaleMarkStruc.Visible = False
            Label201.Enabled = False : txtEnablePurcMarkStruc.Visible = False : txtPurcMarkStruc.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Has no Handles clause, so this declaration does not attach it to any event; its body only
    ''' checks FirstTimeActive.
    ''' </summary>
    Private Sub txtEnableNotional_Text_Change(sender As Object, e As EventArgs)
        If FirstTimeActive = False Then Exit Sub
    End Sub


    Private Sub txtParameter_Load(sender As Object, e As EventArgs) Handles txtEnableParameter.Load

    End Sub

    Private Sub txtParameter_Text_Change(sender As Object, e As EventArgs) Handles txtEnableParameter.Text_Change
        Dim RowIndex As Integer
        If FirstTimeActive = False Then Exit Sub
        ' With parameters on, both multi-price lists get seven entries, the last two
        ' parameter-wise. With them off, the same lists get only the first five, so indexes 5 and
        ' 6 exist only in the "Y" state.
        If txtEnableParameter.TextBox1.Text = "Y" Then
            txtSaleMultiPriceList.ListBox1.Items.Clear()
            txtPurcMultiPriceList.ListBox1.Items.Clear()
            txtSaleMultiPriceList.ListBox1.Items.Add("All")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Parameter Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Parameter  Wise")
            ' Selecting index 0 and writing "All" to both the list and TextBox1 keeps the
            ' composite control's visible text matching its list after the rebuild, dropping any
            ' earlier choice.
            txtSaleMultiPriceList.ListBox1.SelectedIndex = 0
            txtSaleMultiPriceList.ListBox1.Text = "All"
            txtSaleMultiPriceList.TextBox1.Text = "All"
            txtPurcMultiPriceList.ListBox1.Items.Add("All")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Parameter Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Parameter  Wise")
            txtPurcMultiPriceList.ListBox1.SelectedIndex = 0
            txtPurcMultiPriceList.ListBox1.Text = "All"
            txtPurcMultiPriceList.TextBox1.Text = "All"
            ' This entry is appended to the stock-update list without clearing the list first. The
            ' "N" branch removes it again by searching for its text.
            txtBSheetStkUpdate.ListBox1.Items.Add("Stock Status-Parameter wise")

            cmdParameter.Visible = True
            ' The numbering-basis list always starts with the two plain voucher options, then
            ' gains parameter combinations according to the configured NumberofParameter.
            txtBaseOn.ListBox1.Items.Clear()
            txtBaseOn.ListBox1.Items.Add("Vch No")
            txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias")
            If txtEnableParameter.TextBox1.Text = "Y" Then
                ' For n parameters (1 to 5), the list gains n "Item Alias + Param k" entries and,
                ' from n = 2, n - 1 "Param 1 + Param k" entries. For n = 3 that is 3 + 2 = 5
                ' extra, 7 in total. Any other count adds no parameter entries.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 3")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 3")

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 3")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 4")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 3")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 4")
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 1")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 2")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 3")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 4")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias + Param 5")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 2")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 3")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 4")
                    txtBaseOn.ListBox1.Items.Add("Vch No + Param 1 + Param 5")
                End If

                ' "LotNo" is appended last, after any parameter entries, and only when lot numbers
                ' are maintained in the shared inventory configuration.
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
                    txtBaseOn.ListBox1.Items.Add("LotNo")
                End If
            End If

        Else
            txtSaleMultiPriceList.ListBox1.Items.Clear()
            txtPurcMultiPriceList.ListBox1.Items.Clear()
            txtSaleMultiPriceList.ListBox1.Items.Add("All")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtSaleMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")
            txtSaleMultiPriceList.ListBox1.SelectedIndex = 0
            txtSaleMultiPriceList.ListBox1.Text = "All"
            txtSaleMultiPriceList.TextBox1.Text = "All"
            txtPurcMultiPriceList.ListBox1.Items.Add("All")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party-Item Group Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Wise")
            txtPurcMultiPriceList.ListBox1.Items.Add("Party Group-Item Group Wise")
            txtPurcMultiPriceList.ListBox1.SelectedIndex = 0
            txtPurcMultiPriceList.ListBox1.Text = "All"
            txtPurcMultiPriceList.TextBox1.Text = "All"


            ' FindString returns the index of the first item whose text starts with the search
            ' text, ignoring case, or -1 when none does. Only that first match is removed.
            RowIndex = -1
            RowIndex = txtBSheetStkUpdate.ListBox1.FindString("Stock Status-Parameter wise")

            If RowIndex <> -1 Then
                txtBSheetStkUpdate.ListBox1.Items.RemoveAt(RowIndex)
            End If
            ' If the removed entry was the current choice, the box falls back to "Ask Me" so it
            ' does not show a value that is no longer in its list.
            If txtBSheetStkUpdate.TextBox1.Text = "Stock Status-Parameter wise" Then
                txtBSheetStkUpdate.ListBox1.Text = "Ask Me"
                txtBSheetStkUpdate.TextBox1.Text = "Ask Me"
            End If

            ' Hiding cmdParameter and leaving only the two plain voucher bases means no parameter
            ' or LotNo basis can be chosen while parameters are off.
            cmdParameter.Visible = False
            txtBaseOn.ListBox1.Items.Clear()
            txtBaseOn.ListBox1.Items.Add("Vch No")
            txtBaseOn.ListBox1.Items.Add("Vch No + Item Alias")

        End If
    End Sub

    Private Sub txtMRPWise_Load(sender As Object, e As EventArgs) Handles txtEnableMRPWise.Load

    End Sub

    Private Sub txtMRPWise_Text_Change(sender As Object, e As EventArgs) Handles txtEnableMRPWise.Text_Change
        If FirstTimeActive = False Then Exit Sub
        If txtEnableMRPWise.TextBox1.Text = "Y" Then
            ' Turning the option on shows cmdMRPWise and runs its Click handler at once with this
            ' event's sender and arguments, so its action follows straight after "Y" is entered.
            cmdMRPWise.Visible = True
            Call cmdMRPWise_Click(sender, e)

        Else
            cmdMRPWise.Visible = False

        End If

    End Sub

    Private Sub txtAccPureInv_Load(sender As Object, e As EventArgs) Handles txtEnableAccPureInv.Load

    End Sub


    Private Sub txtMultiGodown_Load(sender As Object, e As EventArgs) Handles txtEnableMultiGodown.Load

    End Sub

    Private Sub txtCreditLimit_Load(sender As Object, e As EventArgs) Handles txtEnableCreditLimit.Load

    End Sub

    Private Sub TabGeneral_Click(sender As Object, e As EventArgs) Handles TabGeneral.Click
    End Sub

    ''' <summary>
    ''' This handler has no FirstTimeActive check, so it also runs while that flag is False. Text
    ''' other than exactly "Y" or "N" leaves Button10, txtEnableShowVchAudit and Label68 as they
    ''' were.
    ''' </summary>
    Private Sub KpTextBox9_Text_Change(sender As Object, e As EventArgs) Handles txtEnableVchAudit.Text_Change
        If txtEnableVchAudit.TextBox1.Text = "Y" Then
            Button10.Visible = True
            txtEnableShowVchAudit.Visible = True
            Label68.Enabled = True
        ElseIf txtEnableVchAudit.TextBox1.Text = "N" Then
            Button10.Visible = False
            txtEnableShowVchAudit.Visible = False
            Label68.Enabled = False

        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Shows the default instance of frmConfigVchAudit modally, then disposes it, so the next
        ' use of the form name builds a fresh instance with its fields reset.
        frmConfigVchAudit.ShowDialog(Me)
        frmConfigVchAudit.Dispose()

    End Sub

    Private Sub Label34_Click(sender As Object, e As EventArgs) Handles Label34.Click

    End Sub

    Private Sub txtItemSizeSelect_Load(sender As Object, e As EventArgs) Handles txtItemSizeSelect.Load

    End Sub

    Private Sub txtItemSizeSelect_Text_Change(sender As Object, e As EventArgs) Handles txtItemSizeSelect.Text_Change
        If FirstTimeActive = False Then Exit Sub

    End Sub

    Private Sub txtItemSizeSelect_Validated(sender As Object, e As EventArgs) Handles txtItemSizeSelect.Validated
        Dim rsEntry As New ADODB.Recordset
        Dim rsEntry1 As New ADODB.Recordset
        Dim strDataPair As String
        Dim Sqlstmt As String
        Dim RecCount As Integer = 0
        Dim UsedAnywhere As Boolean = False

        Dim udtConfInventory As MasterStuctures.udtConfigInventory

        rsEntry = New ADODB.Recordset
        rsEntry1 = New ADODB.Recordset
        rsEntry.CursorLocation = CursorLocationEnum.adUseClient
        RecCount = 0
        UsedAnywhere = False

        ' Each choice maps to the AddDesType values it checks. "Not Required" checks 0 then 1,
        ' "Item Add. Field" checks 1, "Item Desc. Field" checks 0, and "Both Field" checks none,
        ' so that choice is always accepted.
        If txtItemSizeSelect.TextBox1.Text = "Not Required" Then

            ' The subquery takes only the first mastercode in MasterAddFldDesc with the given
            ' AddDesType and PickItemInfo = -1, so at most one series name and alias is reported
            ' even when several match.
            Sqlstmt = " select name ,alias from master1 where code  = ( SELECT top 1 mastercode FROM MasterAddFldDesc where AddDesType = " & 0 & " and  PickItemInfo = " & -1 & " )"
            rsEntry = C_EQ.RunSqlQueryReturn(Sqlstmt, 1)
            ' Any returned row counts as a match. Name "Sales" with alias "S1" is formatted as "(
            ' Sales - S1 Voucher )", and control jumps to TakeAction.
            If rsEntry.RecordCount > 0 Then
                strDataPair = "( " & rsEntry.Fields("name").Value & " - " & rsEntry.Fields("alias").Value & " Voucher )"
                UsedAnywhere = True
                GoTo TakeAction
            Else
                ' The first recordset is closed before rsEntry is reused for the AddDesType 1
                ' query.
                If rsEntry.State = 1 Then rsEntry.Close()

                Sqlstmt = " select name ,alias from master1 where code  = ( SELECT top 1 mastercode FROM MasterAddFldDesc where  AddDesType = " & 1 & " and  PickItemInfo = " & -1 & " )"
                rsEntry = C_EQ.RunSqlQueryReturn(Sqlstmt, 1)
                If rsEntry.RecordCount > 0 Then
                    strDataPair = "( " & rsEntry.Fields("name").Value & " - " & rsEntry.Fields("alias").Value & " Voucher )"
                    UsedAnywhere = True
                    GoTo TakeAction
                End If
            End If
        ElseIf txtItemSizeSelect.TextBox1.Text = "Item Add. Field" Then
            If rsEntry.State = 1 Then rsEntry.Close()

            Sqlstmt = " select name ,alias from master1 where code  = ( SELECT top 1 mastercode FROM MasterAddFldDesc where  AddDesType = " & 1 & " and  PickItemInfo = " & -1 & " )"
            rsEntry = C_EQ.RunSqlQueryReturn(Sqlstmt, 1)
            If rsEntry.RecordCount > 0 Then
                strDataPair = "( " & rsEntry.Fields("name").Value & " - " & rsEntry.Fields("alias").Value & " Voucher )"
                UsedAnywhere = True
                GoTo TakeAction
            End If
        ElseIf txtItemSizeSelect.TextBox1.Text = "Item Desc. Field" Then

            Sqlstmt = " select name ,alias from master1 where code  = ( SELECT top 1 mastercode FROM MasterAddFldDesc where  AddDesType = " & 0 & " and  PickItemInfo = " & -1 & " )"
            rsEntry = C_EQ.RunSqlQueryReturn(Sqlstmt, 1)
            If rsEntry.RecordCount > 0 Then
                strDataPair = "( " & rsEntry.Fields("name").Value & " - " & rsEntry.Fields("alias").Value & " Voucher )"
                UsedAnywhere = True
                GoTo TakeAction
            End If

        ElseIf txtItemSizeSelect.TextBox1.Text = "Both Field" Then


        End If

        ' Reached when nothing matched or the choice was "Both Field". The Exit Sub keeps
        ' execution from falling into TakeAction, so the new choice stands.
        If rsEntry.State = 1 Then rsEntry.Close()
        Exit Sub
TakeAction:
        If rsEntry.State = 1 Then rsEntry.Close()
        If UsedAnywhere = True Then
            YesNoClick = 0

            ' The rejection message names the series found. The selection then goes back to the
            ' index stored in GlobalConstant.ConfInventoryVij.PickItemSizeInformation, TextBox1 is
            ' copied from the list so both agree, and focus returns to the box.
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Can't Change. " & "Setting are already configured in Series  " & strDataPair & " ."
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default frmMsgOk instance after the modal dialog means its image and
            ' texts are set anew on each use.
            frmMsgOk.Dispose()
            udtConfInventory = MasterStuctures.LoadConfigInventry(1)
            txtItemSizeSelect.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.PickItemSizeInformation
            txtItemSizeSelect.TextBox1.Text = txtItemSizeSelect.ListBox1.Text
            txtItemSizeSelect.Focus()
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtBillByBill_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableBillByBill.Text_KeyDown
        ' Enter with "Y" shows cmdBillByBill and runs its Click handler at once, passing the
        ' KeyEventArgs on as its EventArgs. Any other text just hides the button.
        If e.KeyCode = Keys.Enter Then
            If txtEnableBillByBill.TextBox1.Text = "Y" Then
                cmdBillByBill.Visible = True
                Call cmdBillByBill_Click(sender, e)
            Else
                cmdBillByBill.Visible = False
            End If
        End If
        ' Fires on any press of Shift alone, whatever key follows, and moves focus to
        ' txtEnableAccIntrestRate.
        If e.KeyCode = Keys.ShiftKey Then  ' ok for shift tab
            txtEnableAccIntrestRate.Focus()
        End If
    End Sub

    Private Sub txtCreditLimit_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableCreditLimit.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            If txtEnableCreditLimit.TextBox1.Text = "Y" Then
                ' Sets the shared EnterKey_NotValid flag before running cmdCrdLmt_Click. The
                ' multi-godown handler does the same, but txtSalesMan_Text_KeyDown does not.
                EnterKey_NotValid = True
                cmdCrdLmt.Visible = True
                Call cmdCrdLmt_Click(sender, e)
            Else
                cmdCrdLmt.Visible = False
            End If
        End If
    End Sub

    Private Sub txtSalesMan_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableSalesMan.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableSalesMan.TextBox1.Text = "Y" Then
                cmdSalesMan.Visible = True
                Call cmdSalesMan_Click(sender, e)
            Else
                cmdSalesMan.Visible = False
            End If

        End If
    End Sub

    Private Sub txtEnableAccImg_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableAccImg.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only shows or hides cmdBrowseAcc. Unlike the neighbouring handlers, it does not call
            ' the button's Click handler.
            If txtEnableAccImg.TextBox1.Text = "Y" Then
                cmdBrowseAcc.Visible = True
            Else
                cmdBrowseAcc.Visible = False
            End If
        End If
    End Sub

    Private Sub txtMultiGodown_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableMultiGodown.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableMultiGodown.TextBox1.Text = "Y" Then
                ' As in the credit-limit handler, EnterKey_NotValid is set before
                ' cmdMultiGodown_Click runs.
                EnterKey_NotValid = True
                cmdMultiGodown.Visible = True
                Call cmdMultiGodown_Click(sender, e)
            Else
                cmdMultiGodown.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter-key copy of the discount rules in txtEnableDiscount_Text_Change, without the
    ''' FirstTimeActive check, so it applies even while that flag is False. It does not touch
    ''' Label15, txtEnableAccDiscRate or CmdAccDiscount.
    ''' </summary>
    Private Sub txtEnableDiscount_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEnableDiscount.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtEnableDiscount.TextBox1.Text = "Y" Then
                If SalePartyPriceItemWise.Checked = True Then
                    Label198.Enabled = False : txtEnableSaleDiscStruc.Visible = False : txtSaleDiscStruc.Visible = False
                    txtEnableSaleDiscStruc.TextBox1.Text = "N"
                Else
                    Label198.Enabled = True : txtEnableSaleDiscStruc.Visible = True
                    If txtEnableSaleDiscStruc.TextBox1.Text = "Y" Then
                        txtSaleDiscStruc.Visible = True
                    Else
                        txtSaleDiscStruc.Visible = False
                    End If
                End If

                If PurPartyPriceItemWise.Checked = True Then
                    Label199.Enabled = False : txtEnablePurcDiscStruc.Visible = False : txtPurcDiscStruc.Visible = False
                    txtEnablePurcDiscStruc.TextBox1.Text = "N"
                Else
                    Label199.Enabled = True : txtEnablePurcDiscStruc.Visible = True
                    If txtEnablePurcDiscStruc.TextBox1.Text = "Y" Then
                        txtPurcDiscStruc.Visible = True
                    Else
                        txtPurcDiscStruc.Visible = False
                    End If


                End If

                GroupBox4.Enabled = True
                GroupBox3.Enabled = True

                If SalePriceMultpleList.Checked = True Then
                    RadioButton3.Enabled = True
                Else
                    RadioButton3.Enabled = False
                End If
                If PurPriceMultpleList.Checked = True Then
                    RadioButton4.Enabled = True
                Else
                    RadioButton4.Enabled = False
                End If

            Else
                GroupBox4.Enabled = False
                GroupBox3.Enabled = False

                Label198.Enabled = False : txtEnableSaleDiscStruc.Visible = False : txtSaleDiscStruc.Visible = False
                Label199.Enabled = False : txtEnablePurcDiscStruc.Visible = False : txtPurcDiscStruc.Visible = False
            End If
        End If
    End Sub

End Class
