' Part of a tabbed form that keeps party-wise sale prices, discounts and markups. Pickers for item
' group and item respond to keys: Enter arms a shared tmpCheckValidate flag, F3 or Alt+C opens a
' master form to add an entry, and Alt+M or Ctrl+M opens it to modify the typed entry. Names come
' back through GlobalConstant.Master_F3 or Master_AltM and are written into the picker. When the
' flag is armed, the item group Validated handler loads the matching PartyPriceStracture row into
' the tab 4 fields. On each tab change, focus moves to the new tab and VisibleGrid matches grid
' columns to that tab's input boxes.
Imports GALRAZO
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter only sets the flag, and the lookup itself runs later in the Validated handler. The add
    ''' and modify branches first check the user's ItemGroup rights and quietly do nothing if the
    ''' right is missing.
    ''' </summary>
    Private Sub txtTab4ItemGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab4ItemGrp.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        ElseIf e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the add right, the keystroke is ignored and no dialog opens.
            If ConfUserControl.MasterDetails.ItemGroup_Add = False Then Exit Sub
            frmItmGrp.Master_F3New = True
            ' The shared result fields are cleared before the dialog opens, so the empty check
            ' after it can tell a cancelled add from a leftover name left by an earlier dialog.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_F3_Category = ""
            GlobalConstant.Master_F3_HSNCode = ""
            frmItmGrp.ShowDialog(Me)
            frmItmGrp.Dispose()
            ' An empty result means the user closed the dialog without saving, so the picker keeps
            ' its current text.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The picker list is replaced by the one new name and that entry is selected, so the
            ' list selection and TextBox1 both show the new group.
            txtTab4ItemGrp.ListBox1.Items.Clear()
            txtTab4ItemGrp.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtTab4ItemGrp.ListBox1.SelectedIndex = 0
            txtTab4ItemGrp.TextBox1.Text = GlobalConstant.Master_F3
            ' The shared field is cleared once it has been used, so the next dialog starts from an
            ' empty result.
            GlobalConstant.Master_F3 = ""
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ItemGroup_Modify = False Then Exit Sub
            frmItmGrp.KpBackScreen1.lblTitle.Text = "Modify Item Group Master"
            ' The typed name is turned into a code with the same MasterName2Code arguments (5, 0)
            ' that the Validated lookup uses for ItemGroup, so the dialog edits the same group
            ' that the lookup would query.
            frmItmGrp.ModMasterCode = C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0)
            frmItmGrp.ShowDialog(Me)
            frmItmGrp.Dispose()
            ' Master_AltM carries the name as it stands after the edit. When it is empty, nothing
            ' was changed and the picker is left as it is.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtTab4ItemGrp.ListBox1.Items.Clear()
            txtTab4ItemGrp.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtTab4ItemGrp.ListBox1.SelectedIndex = 0
            txtTab4ItemGrp.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' This runs only after Enter has armed tmpCheckValidate in the picker. Leaving the box by
    ''' mouse or Tab does no lookup. The handler does not clear the flag itself.
    ''' </summary>
    Private Sub txtTab4ItemGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab4ItemGrp.Validated

        If tmpCheckValidate = False Then Exit Sub
        Dim tmpRec As adodb.Recordset
        Dim tmpRecMate As adodb.Recordset
        Dim ii As Integer
        Dim st As String
        tmpRec = New adodb.Recordset
        tmpRec.CursorLocation = adodb.CursorLocationEnum.adUseClient
        tmpRecMate = New adodb.Recordset
        tmpRecMate.CursorLocation = adodb.CursorLocationEnum.adUseClient
        ' The key is the tab 4 date (converted by SetDateString_2_DateDDMM, then getLongDate), the
        ' party group code (kind 1), the item group code (kind 5), the form's tmpVchtype, and Type
        ' = 4 for this tab's records. All values are joined directly into the SQL text.
        st = "SELECT *  FROM PartyPriceStracture where Dated = " & GlobalConstant.C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(txtTab4Date.TextBox1.Text, False)) & " and PartyGrp = " & GlobalConstant.C_MS.MasterName2Code(txtTab4PartyGrp.TextBox1.Text, 1, 0) & "  and ItemGrp = " & GlobalConstant.C_MS.MasterName2Code(txtTab4ItemGrp.TextBox1.Text, 5, 0) & " and VchType = " & tmpVchtype & " and Type = 4 "
        tmpRec = C_EQ.RunSqlQueryReturn(st, 0)
        ii = 0
        ' Every field is reset before reading, so a key with no stored row shows zeros and not the
        ' values from the previous lookup. For example, with an empty result EOF is true at once,
        ' the loop is skipped, and the reset values are what the user sees.
        txtTab4MRP.TextBox1.Text = "0.00"
        txtTab4SalePrice.TextBox1.Text = "0.00"
        txtTab4AltPrice.TextBox1.Text = "0.00"
        txtTab4SubPrice.TextBox1.Text = "0.00"
        ' Discount and markup use a five-part plus-joined text. The zero form here matches that
        ' layout.
        txtTab4Discount.TextBox1.Text = "0+0+0+0+0"
        txtTab4Markup.TextBox1.Text = "0+0+0+0+0"
        txtTab4Notional.TextBox1.Text = "0.00"
        ' Each row overwrites the same fields, so if the key matches two rows, the second row's
        ' values are the ones left on screen.
        Do While tmpRec.EOF = False
            ' Money fields go through KPCurrencyFormat with 2 decimals. Discount and markup below
            ' are copied as raw text.
            txtTab4MRP.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpRec.Fields("MRP").Value, 2)
            txtTab4SalePrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpRec.Fields("SalePrice").Value, 2)
            txtTab4AltPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpRec.Fields("AltPrice").Value, 2)
            txtTab4SubPrice.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpRec.Fields("SubPrice").Value, 2)
            txtTab4Discount.TextBox1.Text = tmpRec.Fields("CompDiscount").Value
            txtTab4Markup.TextBox1.Text = tmpRec.Fields("CompMarkup").Value
            txtTab4Notional.TextBox1.Text = GlobalConstant.KPCurrencyFormat(tmpRec.Fields("Notional").Value, 2)
            ii = ii + 1
            tmpRec.MoveNext()
        Loop
        ' The recordset is closed only after the loop, once every row has been read.
        tmpRec.Close()

    End Sub

    ''' <summary>
    ''' Only one tab name can match, so at most one branch runs. Each branch focuses the tab's date
    ''' box when it is enabled and otherwise the first party box, then refreshes grid columns. Tabs
    ''' 4 and 6 focus a party group box, not a party box.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        If TabControl1.SelectedTab.Name = "TabPage1" Then
            If txtTab1Date.Enabled = True Then
                txtTab1Date.Focus()
            Else
                txtTab1Party.Focus()
            End If
            VisibleGrid()
        End If

        If TabControl1.SelectedTab.Name = "TabPage2" Then
            If txtTab2Date.Enabled = True Then
                txtTab2Date.Focus()
            Else
                txtTab2Party.Focus()
            End If
            VisibleGrid()
        End If

        If TabControl1.SelectedTab.Name = "TabPage3" Then
            If txtTab3Date.Enabled = True Then
                txtTab3Date.Focus()
            Else
                txtTab3Party.Focus()
            End If
            VisibleGrid()
        End If

        If TabControl1.SelectedTab.Name = "TabPage4" Then
            If txtTab4Date.Enabled = True Then
                txtTab4Date.Focus()
            Else
                txtTab4PartyGrp.Focus()
            End If
            VisibleGrid()
        End If

        If TabControl1.SelectedTab.Name = "TabPage5" Then
            If txtTab5Date.Enabled = True Then
                txtTab5Date.Focus()
            Else
                txtTab5Party.Focus()
            End If
            VisibleGrid()
        End If

        If TabControl1.SelectedTab.Name = "TabPage6" Then
            If txtTab6Date.Enabled = True Then
                txtTab6Date.Focus()
            Else
                txtTab6PartyGrp.Focus()
            End If
            VisibleGrid()
        End If

    End Sub
    ''' <summary>
    ''' Only grids 1 to 4 are changed here. The date column follows whether the tab's date box is
    ''' Enabled, and each price, discount, markup and notional column follows whether the matching
    ''' text box is Visible. Each column has one If for each state, so a column hidden earlier is
    ''' shown again once its box becomes visible. For example, hiding txtTab2MRP hides the MRP
    ''' column of KpGridW2, and showing the box again brings the column back on the next call.
    ''' </summary>
    Private Sub VisibleGrid() 'hidden element when read only
        If txtTab1Date.Enabled = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_Date).Visible = False
        End If

        If txtTab2Date.Enabled = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_Date).Visible = False
        End If
        If txtTab3Date.Enabled = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_Date).Visible = False
        End If
        If txtTab4Date.Enabled = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_Date).Visible = False
        End If

        If txtTab1Date.Enabled = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_Date).Visible = True
        End If

        If txtTab2Date.Enabled = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_Date).Visible = True
        End If
        If txtTab3Date.Enabled = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_Date).Visible = True
        End If
        If txtTab4Date.Enabled = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_Date).Visible = True
        End If

        '==================================================================================
        If txtTab1MRP.Visible = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_MRP).Visible = False
        End If

        If txtTab2MRP.Visible = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_MRP).Visible = False
        End If
        If txtTab3MRP.Visible = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_MRP).Visible = False
        End If
        If txtTab4MRP.Visible = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_MRP).Visible = False
        End If

        If txtTab1MRP.Visible = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_MRP).Visible = True
        End If

        If txtTab2MRP.Visible = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_MRP).Visible = True
        End If
        If txtTab3MRP.Visible = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_MRP).Visible = True
        End If
        If txtTab4MRP.Visible = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_MRP).Visible = True
        End If

        '==================================================================================
        If txtTab1SalePrice.Visible = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = False
        End If
        If txtTab2SalePrice.Visible = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = False
        End If
        If txtTab3SalePrice.Visible = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = False
        End If
        If txtTab4SalePrice.Visible = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = False
        End If

        If txtTab1SalePrice.Visible = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = True
        End If
        If txtTab2SalePrice.Visible = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = True
        End If
        If txtTab3SalePrice.Visible = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = True
        End If
        If txtTab4SalePrice.Visible = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_SalePurPrice).Visible = True
        End If
        '==================================================================================
        If txtTab1AltPrice.Visible = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_AltPrice).Visible = False
        End If
        If txtTab2AltPrice.Visible = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_AltPrice).Visible = False
        End If
        If txtTab3AltPrice.Visible = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_AltPrice).Visible = False
        End If
        If txtTab4AltPrice.Visible = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_AltPrice).Visible = False
        End If
        If txtTab1AltPrice.Visible = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_AltPrice).Visible = True
        End If
        If txtTab2AltPrice.Visible = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_AltPrice).Visible = True
        End If
        If txtTab3AltPrice.Visible = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_AltPrice).Visible = True
        End If
        If txtTab4AltPrice.Visible = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_AltPrice).Visible = True
        End If
        '==================================================================================
        If txtTab1SubPrice.Visible = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_SubPrice).Visible = False
        End If
        If txtTab2SubPrice.Visible = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_SubPrice).Visible = False
        End If
        If txtTab3SubPrice.Visible = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_SubPrice).Visible = False
        End If
        If txtTab4SubPrice.Visible = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_SubPrice).Visible = False
        End If

        If txtTab1SubPrice.Visible = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_SubPrice).Visible = True
        End If
        If txtTab2SubPrice.Visible = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_SubPrice).Visible = True
        End If
        If txtTab3SubPrice.Visible = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_SubPrice).Visible = True
        End If
        If txtTab4SubPrice.Visible = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_SubPrice).Visible = True
        End If
        '==================================================================================
        If txtTab1Discount.Visible = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_Discount).Visible = False
        End If
        If txtTab2Discount.Visible = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_Discount).Visible = False
        End If
        If txtTab3Discount.Visible = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_Discount).Visible = False
        End If
        If txtTab4Discount.Visible = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_Discount).Visible = False
        End If

        If txtTab1Discount.Visible = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_Discount).Visible = True
        End If
        If txtTab2Discount.Visible = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_Discount).Visible = True
        End If
        If txtTab3Discount.Visible = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_Discount).Visible = True
        End If
        If txtTab4Discount.Visible = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_Discount).Visible = True
        End If

        '==================================================================================
        If txtTab1Markup.Visible = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_Markup).Visible = False
        End If
        If txtTab2Markup.Visible = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_Markup).Visible = False
        End If
        If txtTab3Markup.Visible = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_Markup).Visible = False
        End If
        If txtTab4Markup.Visible = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_Markup).Visible = False
        End If

        If txtTab1Markup.Visible = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_Markup).Visible = True
        End If
        If txtTab2Markup.Visible = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_Markup).Visible = True
        End If
        If txtTab3Markup.Visible = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_Markup).Visible = True
        End If
        If txtTab4Markup.Visible = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_Markup).Visible = True
        End If
        '==================================================================================
        If txtTab1Notional.Visible = False Then
            KpGridW1.Grid.Columns.Item(KpGrid_Notional).Visible = False
        End If
        If txtTab2Notional.Visible = False Then
            KpGridW2.Grid.Columns.Item(KpGrid_Notional).Visible = False
        End If
        If txtTab3Notional.Visible = False Then
            KpGridW3.Grid.Columns.Item(KpGrid_Notional).Visible = False
        End If
        If txtTab4Notional.Visible = False Then
            KpGridW4.Grid.Columns.Item(KpGrid_Notional).Visible = False
        End If

        If txtTab1Notional.Visible = True Then
            KpGridW1.Grid.Columns.Item(KpGrid_Notional).Visible = True
        End If
        If txtTab2Notional.Visible = True Then
            KpGridW2.Grid.Columns.Item(KpGrid_Notional).Visible = True
        End If
        If txtTab3Notional.Visible = True Then
            KpGridW3.Grid.Columns.Item(KpGrid_Notional).Visible = True
        End If
        If txtTab4Notional.Visible = True Then
            KpGridW4.Grid.Columns.Item(KpGrid_Notional).Visible = True
        End If
        '==================================================================================
    End Sub
    ''' <summary>
    ''' Setting the selection background to white when a cell loses focus stops the last selected
    ''' cell of grid 1 from staying highlighted.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Does the same for grid 2: the selection background is set to white on cell focus loss.
    ''' </summary>
    Private Sub KpGridW2_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW2.Grid_CellLostFocus
        KpGridW2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridW2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW2.Load

    End Sub

    ''' <summary>
    ''' Does the same for grid 3.
    ''' </summary>
    Private Sub KpGridW3_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW3.Grid_CellLostFocus
        KpGridW3.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub


    Private Sub KpGridW3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW3.Load

    End Sub

    ''' <summary>
    ''' Does the same for grid 4.
    ''' </summary>
    Private Sub KpGridW4_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW4.Grid_CellLostFocus
        KpGridW4.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridW4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW4.Load

    End Sub

    ''' <summary>
    ''' When the form has more than four tabs, this button moves to the page at index 5 (the sixth
    ''' tab) and does not save. On a form with four tabs or fewer, it saves at once through
    ''' cmdSave_Click.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If TabControl1.TabCount > 4 Then
            TabControl1.SelectTab(5)
        Else
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Saves by passing its own sender and arguments to cmdSave_Click.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        cmdSave_Click(sender, e)
    End Sub

    Private Sub KpListBox6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemParGrpParameter.Load

    End Sub

    ''' <summary>
    ''' tmpCheckValidate is shared by the pickers. Clearing it on focus means an Enter pressed in
    ''' another picker cannot set off a lookup here until Enter is pressed in this box.
    ''' </summary>
    Private Sub txtItemParGrpParameter_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemParGrpParameter.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' This mirrors the item group picker but works on the item master. It uses the Item_Add and
    ''' Item_Modify rights and code kind 6.
    ''' </summary>
    Private Sub txtItemParGrpParameter_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemParGrpParameter.Text_KeyDown
        Dim i As Integer
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        ElseIf e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the item add right, the key does nothing.
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            ' Before the dialog opens, only Master_F3 is cleared. The item group path also clears
            ' the category and HSN fields.
            GlobalConstant.Master_F3 = ""
            ' The dialog title is set here so the shared item form opens labelled for adding.
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty result means no item was saved, so the picker keeps its text.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            ' The list is reduced to the new item and that entry is selected, so the list and the
            ' text agree.
            txtItemParGrpParameter.ListBox1.Items.Clear()
            txtItemParGrpParameter.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtItemParGrpParameter.ListBox1.SelectedIndex = 0
            txtItemParGrpParameter.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            ' After a successful add, CompInfo.EnterKey_GridList is raised. The item group picker
            ' does not set this flag.
            CompInfo.EnterKey_GridList = True
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The typed item name is resolved to its code with kind 6 before the modify dialog
            ' opens.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtItemParGrpParameter.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            ' An empty Master_AltM means the modify dialog returned no name, so the picker is left
            ' unchanged.
            If GlobalConstant.Master_AltM = "" Then Exit Sub
            txtItemParGrpParameter.ListBox1.Items.Clear()
            txtItemParGrpParameter.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtItemParGrpParameter.ListBox1.SelectedIndex = 0
            txtItemParGrpParameter.TextBox1.Text = GlobalConstant.Master_AltM
            ' The shared modify result is cleared after use so the next dialog does not see it.
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
End Class
