' Handles key and validation events for the party-wise price tab and for the list-by selectors of
' two other tabs. A form-level flag, tmpCheckValidate, is cleared when several fields gain focus
' and set when Return is pressed in them. Each Validated handler does its work only while the flag
' is set, so lookups fire when the user leaves a field with Enter. The party and item group fields
' can open the account or item group master dialog to add (F3 or Alt+C) or modify (Alt+M or
' Ctrl+M) a record, subject to user permissions, and pick up the saved name through shared
' GlobalConstant fields. Leaving the party or date field reloads the second grid with Type 2 price
' rows, while leaving the item group field fills single price boxes instead.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    Private Sub txtTab2Party_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab2Party.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            ' Arms the flag that txtTab2Party_Validated checks, so the grid reload runs only when
            ' the user leaves the party field with Enter.
            tmpCheckValidate = True
        End If

        ' F3 or Alt+C opens the account master in add mode, but only when the user's settings
        ' allow adding accounts.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            'Load Sub Control
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then
                Exit Sub
            End If
            ' Master_F3 is emptied before the dialog opens and read again after it closes. An
            ' empty value afterwards therefore means no new account name came back, and the field
            ' is left as it was.
            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me) ' Form activated
            ' The default instance is disposed after the modal dialog closes, so the next shortcut
            ' starts from a fresh form and not from leftover values.
            frmAccount.Dispose()

            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is cut down to the one returned name and that entry is selected, so the
            ' list and the text box agree. The shared field is then emptied so a stale name cannot
            ' be picked up by a later lookup.
            txtTab2Party.ListBox1.Items.Clear()
            txtTab2Party.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTab2Party.ListBox1.SelectedIndex = 0
            txtTab2Party.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        ' Alt+M or Ctrl+M opens the same dialog in modify mode for the account whose name is
        ' currently in the text box.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            'Load Sub Control
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The name is mapped to its master code with type argument 2, the same argument the
            ' grid query uses for the party. The dialog therefore opens the record that the query
            ' filters on.
            frmAccount.ModMasterCode = _
                GlobalConstant.C_MS.MasterName2Code(txtTab2Party.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me) ' Form activated
            frmAccount.Dispose()
            ' Modify results come back through Master_AltM rather than Master_F3. An empty value
            ' leaves the field untouched.
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            txtTab2Party.ListBox1.Items.Clear()
            txtTab2Party.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTab2Party.ListBox1.SelectedIndex = 0
            txtTab2Party.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Reloads the second grid with the Type 2 price rows stored for the chosen date, party and
    ''' voucher type.
    ''' </summary>
    Private Sub txtTab2Party_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Party.Validated
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        Dim TmpRs, RsTemp As New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TmpRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The date text is read in day-month order and converted by getLongDate before it is
        ' compared with Dated. The party name is mapped to its code with type 2. All values are
        ' joined straight into the SQL text.
        TmpRs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & _
        GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM( _
        txtTab2Date.TextBox1.Text, False)) & " and PartyCode = " & _
        GlobalConstant.C_MS.MasterName2Code(txtTab2Party.TextBox1.Text, 2, 0) & _
        " and VchType = " & tmpVchtype & " and Type =2 ", 0)
        Dim tmpRowIndex As Integer = 0

        ' The grid is sized to the record count before the loop, so every Rows(tmpRowIndex) the
        ' loop writes already exists. For example, three matching records fill rows 0, 1 and 2,
        ' and tmpRowIndex ends at 3.
        KpGridW2.Grid.RowCount = TmpRs.RecordCount
        While Not TmpRs.EOF
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Party).Value = _
            GlobalConstant.C_MS.MasterCode2Name(TmpRs.Fields("PartyCode").Value)
            ' The Item column shows the name of the record's ItemGrp code, not its ItemCode. Both
            ' codes are also stored in the code columns below.
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Item).Value = _
                GlobalConstant.C_MS.MasterCode2Name(TmpRs.Fields("ItemGrp").Value)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Date).Value = _
                Format(TmpRs.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_MRP).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("MRP").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_SalePurPrice).Value = _
                GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_AltPrice).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("AltPrice").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_SubPrice).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SubPrice").Value, 2)
            ' The compound discount and markup strings are copied as stored, with no currency
            ' formatting. The item group handler uses the same five-part "0+0+0+0+0" form as its
            ' default.
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Discount).Value = TmpRs.Fields("CompDiscount").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Markup).Value = TmpRs.Fields("CompMarkup").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Notional).Value = _
                GlobalConstant.KPCurrencyFormat(TmpRs.Fields("Notional").Value, 2)
            ' The Type cell is fixed at 2 to match the query's Type filter.
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Type).Value = 2

            ' Raw codes are kept next to the display names, so each row carries both the readable
            ' and the coded form of party and item.
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_PartyCode).Value = TmpRs.Fields("PartyCode").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_PartyGrpCode).Value = TmpRs.Fields("PartyGrp").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_ItemCode).Value = TmpRs.Fields("ItemCode").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_ItemGrpCode).Value = TmpRs.Fields("ItemGrp").Value

            tmpRowIndex = tmpRowIndex + 1
            TmpRs.MoveNext()
        End While
    End Sub

    Private Sub txtTab2Date_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab2Date.Load

    End Sub

    Private Sub txtTab2Date_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab2Date.Text_GotFocus
        ' Entering the date field disarms validation. Tabbing or clicking away later does not
        ' reload the grid unless Return was pressed here first.
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab2Date_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab2Date.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            tmpCheckValidate = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the same query and row filling as the party handler, so changing the date with Enter
    ''' refreshes the grid too. The query reads both the date and the party boxes.
    ''' </summary>
    Private Sub txtTab2Date_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2Date.Validated
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        Dim TmpRs, RsTemp As New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TmpRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        TmpRs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & _
        GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM( _
        txtTab2Date.TextBox1.Text, False)) & " and PartyCode = " & _
        GlobalConstant.C_MS.MasterName2Code(txtTab2Party.TextBox1.Text, 2, 0) & _
        " and VchType = " & tmpVchtype & " and Type =2 ", 0)
        Dim tmpRowIndex As Integer = 0

        KpGridW2.Grid.RowCount = TmpRs.RecordCount
        While Not TmpRs.EOF
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Party).Value = _
            GlobalConstant.C_MS.MasterCode2Name(TmpRs.Fields("PartyCode").Value)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Item).Value = _
                GlobalConstant.C_MS.MasterCode2Name(TmpRs.Fields("ItemGrp").Value)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Date).Value = _
                Format(TmpRs.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_MRP).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("MRP").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_SalePurPrice).Value = _
                GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_AltPrice).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("AltPrice").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_SubPrice).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SubPrice").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Discount).Value = TmpRs.Fields("CompDiscount").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Markup).Value = TmpRs.Fields("CompMarkup").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Notional).Value = _
                GlobalConstant.KPCurrencyFormat(TmpRs.Fields("Notional").Value, 2)
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_Type).Value = 2

            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_PartyCode).Value = TmpRs.Fields("PartyCode").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_PartyGrpCode).Value = TmpRs.Fields("PartyGrp").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_ItemCode).Value = TmpRs.Fields("ItemCode").Value
            KpGridW2.Grid.Rows(tmpRowIndex).Cells(KpGrid_ItemGrpCode).Value = TmpRs.Fields("ItemGrp").Value
            ' Sets a white selection background for the whole grid on every pass. It takes effect
            ' only when at least one record is returned.
            KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            tmpRowIndex = tmpRowIndex + 1
            TmpRs.MoveNext()
        End While
    End Sub

    Private Sub txtTab2ItemGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab2ItemGrp.Load

    End Sub

    Private Sub txtTab2ItemGrp_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab2ItemGrp.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Item group counterpart of the party key handler. It uses frmItmGrp, master type 5 and the
    ''' ItemGroup add and modify permissions.
    ''' </summary>
    Private Sub txtTab2ItemGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab2ItemGrp.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            tmpCheckValidate = True
        End If

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            'Load Sub Control
            If NewGlobalConstant.ConfUserControl.MasterDetails.ItemGroup_Add = False Then
                Exit Sub
            End If
            frmItmGrp.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            ' Category and HSN code are emptied along with Master_F3, so values left by an earlier
            ' add do not appear to belong to this dialog's result.
            GlobalConstant.Master_F3_Category = ""
            GlobalConstant.Master_F3_HSNCode = ""
            frmItmGrp.ShowDialog(Me) ' Form activated
            frmItmGrp.Dispose()

            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtTab2ItemGrp.ListBox1.Items.Clear()
            txtTab2ItemGrp.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTab2ItemGrp.ListBox1.SelectedIndex = 0
            txtTab2ItemGrp.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            'Load Sub Control
            If NewGlobalConstant.ConfUserControl.MasterDetails.ItemGroup_Modify = False Then
                Exit Sub
            End If
            frmItmGrp.KpBackScreen1.lblTitle.Text = "Modify Item Group Master"
            ' Type argument 5 is the same one the item group price query uses, so the dialog edits
            ' the group that the query looks up.
            frmItmGrp.ModMasterCode = _
                GlobalConstant.C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5, 0)
            frmItmGrp.ShowDialog(Me) ' Form activated
            frmItmGrp.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            txtTab2ItemGrp.ListBox1.Items.Clear()
            txtTab2ItemGrp.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTab2ItemGrp.ListBox1.SelectedIndex = 0
            txtTab2ItemGrp.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Fills the single-record price boxes for the chosen date, item group, party and voucher type,
    ''' rather than the grid.
    ''' </summary>
    Private Sub txtTab2ItemGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab2ItemGrp.Validated
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        Dim TmpRs As New ADODB.Recordset
        TmpRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The party is still read from the tab 2 party box, so the query narrows by party as well
        ' as by item group.
        TmpRs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & _
        GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM( _
        txtTab2Date.TextBox1.Text, False)) & " and ItemGrp = " & _
        GlobalConstant.C_MS.MasterName2Code(txtTab2ItemGrp.TextBox1.Text, 5, 0) & _
         "  and PartyCode = " & GlobalConstant.C_MS.MasterName2Code(txtTab2Party.TextBox1.Text, 2, 0) & " and VchType = " & _
        tmpVchtype & " and Type =2 ", 0)
        Dim tmpRowIndex As Integer = 0

        ' Defaults are reset before reading. When no row matches, the boxes show zeros rather than
        ' the previous group's prices.
        txtTab2MRP.TextBox1.Text = "0.00"
        txtTab2SalePrice.TextBox1.Text = "0.00"
        txtTab2AltPrice.TextBox1.Text = "0.00"
        txtTab2SubPrice.TextBox1.Text = "0.00"
        txtTab2Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab2Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab2Notional.TextBox1.Text = "0.00"

        ' If more than one row matches, each one overwrites the boxes, and the last row read is
        ' what remains.
        While Not TmpRs.EOF
            txtTab2MRP.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("MRP").Value, 2)
            txtTab2SalePrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice").Value, 2)
            txtTab2AltPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("AltPrice").Value, 2)
            txtTab2SubPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SubPrice").Value, 2)
            txtTab2Discount.TextBox1.Text = TmpRs.Fields("CompDiscount").Value
            txtTab2Markup.TextBox1.Text = TmpRs.Fields("CompMarkup").Value
            txtTab2Notional.TextBox1.Text = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("Notional").Value, 2)

            tmpRowIndex = tmpRowIndex + 1
            TmpRs.MoveNext()
        End While
    End Sub


    Private Sub KpTextBox6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpTextBox9_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpTextBox8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpTextBox7_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpTextBox10_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpListDefault1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpListBox8_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtTab3ListPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab3ListPer.Load

    End Sub

    ''' <summary>
    ''' Changing the list-per choice clears the chosen items, because a selection made under the
    ''' previous choice no longer applies.
    ''' </summary>
    Private Sub txtTab3ListPer_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab3ListPer.Text_Change
        txtTab3Items.TextBox1.Text = ""
    End Sub

    Private Sub txtTab3ListPer_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab3ListPer.Text_GotFocus
        ' Same Return-gated pattern as the tab 2 fields. Focus entry disarms the flag and Return
        ' arms it for the Validated handler below.
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab3ListPer_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab3ListPer.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            tmpCheckValidate = True
        End If
    End Sub

    Private Sub txtTab3ListPer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab3ListPer.Validated
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        ' The group picker appears only when the text is exactly "Group of Items", and focus moves
        ' there so a group can be chosen next. For any other choice it is hidden, but its text is
        ' not cleared.
        If txtTab3ListPer.TextBox1.Text = "Group of Items" Then
            txtTab3ItemGrp.Visible = True
            txtTab3ItemGrp.Focus()
        Else
            txtTab3ItemGrp.Visible = False
        End If
    End Sub

    Private Sub txtTab3ItemGrp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab3ItemGrp.Load

    End Sub

    Private Sub txtTab3ItemGrp_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab3ItemGrp.Text_Change
        ' Every text change publishes the group's master code (type 5) to the shared
        ' SelectVchItemGrp field. It also clears the item selection made under the old group.
        GlobalConstant.SelectVchItemGrp = GlobalConstant.C_MS.MasterName2Code(txtTab3ItemGrp.TextBox1.Text, 5, 0)
        txtTab3Items.TextBox1.Text = ""
    End Sub

    Private Sub txtTab5ListPer_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTab5ListPer.Text_GotFocus
        ' Tab 5's list-per field follows the same flag pattern as tab 3's.
        tmpCheckValidate = False
    End Sub

    Private Sub txtTab5ListPer_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab5ListPer.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            tmpCheckValidate = True
        End If
    End Sub

    Private Sub txtTab5ListPer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5ListPer.Validated
        If tmpCheckValidate = False Then
            Exit Sub
        End If
        ' Shows and focuses the tab 5 group picker only for "Group of Items" and hides it
        ' otherwise, mirroring the tab 3 handler.
        If txtTab5ListPer.TextBox1.Text = "Group of Items" Then
            txtTab5ItemGrp.Visible = True
            txtTab5ItemGrp.Focus()
        Else
            txtTab5ItemGrp.Visible = False
        End If
    End Sub

End Class
