' Handles the item form's keyboard and change events on its custom input controls. Yes/no fields
' ("Y"/"N") show or hide the controls that depend on them, and several keys open modal dialogs
' whose result is put back into the calling control. Price fields are reformatted to the
' configured number of decimals. Opening alternate and sub quantities are derived from conversion
' factors. An item-category picker floats over the first column of a grid. Master_F3 and
' Master_AltM carry a dialog's new or renamed entry back to the caller, which clears them once it
' has used the value.
Imports GALRAZO
Imports System.Data.SqlClient
Imports System.Management
Imports System.IO.File
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form
#Region ".        variable Declaration        ."

#End Region

#Region ".        functions Used In This Form     ."

#End Region


#Region ".       LM4.Changing_F3_Value       ."
    ''' <summary>
    ''' One handler serves all nineteen LM controls. The target is chosen by the number Val reads
    ''' from the 4th and 5th characters of the active control's name, so "12" selects LM(12) and
    ''' "7x" selects LM(7). Key 113 (F2) is swallowed. Because VB's And/Or do not short-circuit, the
    ''' master-code lookup runs on every other key, not only on F3 or Alt+C.
    ''' </summary>
    Private Sub LM4_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LM10.Text_KeyDown, LM9.Text_KeyDown, LM8.Text_KeyDown, LM7.Text_KeyDown, LM6.Text_KeyDown, LM5.Text_KeyDown, LM4.Text_KeyDown, LM3.Text_KeyDown, LM2.Text_KeyDown, LM19.Text_KeyDown, LM18.Text_KeyDown, LM17.Text_KeyDown, LM16.Text_KeyDown, LM15.Text_KeyDown, LM14.Text_KeyDown, LM13.Text_KeyDown, LM12.Text_KeyDown, LM11.Text_KeyDown, LM1.Text_KeyDown
        If e.KeyCode = 113 Then
        ElseIf GlobalConstant.MasterString2Constant(LM(Val(Mid(ActiveControl.Name.ToArray, 4, 2))).ListLoadType.ToString) > 1000 And (e.KeyCode = 114 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' Master_F3 is emptied before the dialog, so an empty value afterwards means the
            ' dialog added nothing.
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Account Opt Feild - Add"
            ' The same master code that passed the >1000 test tells the dialog which kind of
            ' master to create.
            frmF3DefaultMaster.CreateF3MasterCode = GlobalConstant.MasterString2Constant(LM(Val(Mid(ActiveControl.Name.ToArray, 4, 2))).ListLoadType.ToString)
            frmF3DefaultMaster.ShowDialog(Me)
            ' Each call shows the dialog modally and disposes it as soon as it returns.
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced by the single new entry and selected, so the text and the
            ' selection agree.
            LM(Val(Mid(ActiveControl.Name.ToArray, 4, 2))).ListBox1.Items.Clear()
            LM(Val(Mid(ActiveControl.Name.ToArray, 4, 2))).ListBox1.Items.Add(Master_F3)
            LM(Val(Mid(ActiveControl.Name.ToArray, 4, 2))).ListBox1.SelectedIndex = 0
            LM(Val(Mid(ActiveControl.Name.ToArray, 4, 2))).TextBox1.Text = Master_F3
            ' Both globals are reset so a later handler does not mistake this value for its own
            ' dialog's result.
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

#End Region
#Region ".   Calling Setting Button     .        ."

    ''' <summary>
    ''' Does nothing until FirstTimeActive is True. Afterwards it reopens the critical-level dialog
    ''' and returns focus to the batch-details field.
    ''' </summary>
    Private Sub cmdBillByBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBillByBill.Click

        If FirstTimeActive = False Then Exit Sub
        frmCriticalLevel.ShowDialog(Me)
        frmCriticalLevel.Dispose()
        txtBatchDetails.Focus()

    End Sub
#End Region

    Private Sub txtSetCritical_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSetCritical.Load

    End Sub

    Private Sub txtSetCritical_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSetCritical.Text_Change

    End Sub

    ''' <summary>
    ''' Entering "Y" both reveals the button and opens the critical-level dialog at once. Any other
    ''' value hides the button so the dialog can no longer be reached.
    ''' </summary>
    Private Sub txtSetCritical_Text_Validate(ByVal sender As Object) Handles txtSetCritical.Text_Validate
        If txtSetCritical.TextBox1.Text = "Y" Then
            cmdBillByBill.Visible = True
            frmCriticalLevel.ShowDialog(Me)

            frmCriticalLevel.Dispose()
            txtBatchDetails.Focus()
        Else
            cmdBillByBill.Visible = False
        End If
    End Sub




    Private Sub txtStkValMethod_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The valuation field is visible only while the method flag reads exactly "Y".
    ''' </summary>
    Private Sub txtStkValMethod_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStkValMethod.Text_Change
        If txtStkValMethod.TextBox1.Text = "Y" Then
            txtStkValuation.Visible = True
        Else
            txtStkValuation.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sets up the shared price-list dialog before showing it. The sale screen passes SalePurType 9
    ''' and the purchase screen passes 2. The item name is copied in so the dialog can show which
    ''' item is being priced.
    ''' </summary>
    Private Sub cmdPriceListSale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPriceListSale.Click
        frmMPriceListMaster.SalePurType = 9
        frmMPriceListMaster.EnableDateWiseItemPricing = ConfInventoryVij.EnableDateWiseItemPricing
        frmMPriceListMaster.KpBackScreen1.lblTitle.Text = "Sale Multiple Price"


        frmMPriceListMaster.lblItemName.Text = "Item Name : " & txtName.TextBox1.Text
        frmMPriceListMaster.ShowDialog(Me)
        frmMPriceListMaster.Dispose()
        ' Focus goes to the first visible field in this order: the default-sale-price flag, then
        ' the multi-purchase-price flag, then Button2.
        If KpTextBox2.Visible = True Then
            KpTextBox2.Focus()
        ElseIf txtMultiPricePur.Visible = True Then
            txtMultiPricePur.Focus()
        Else
            Button2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The label and the default sale price field are enabled and visible only while the flag is
    ''' "Y".
    ''' </summary>
    Private Sub KpTextBox2_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox2.Text_Change
        If KpTextBox2.TextBox1.Text = "Y" Then
            Label23.Enabled = True
            txtDefaultSalePrice.Visible = True
        Else
            Label23.Enabled = False
            txtDefaultSalePrice.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' This is the purchase-side twin of the default sale price toggle.
    ''' </summary>
    Private Sub KpTextBox3_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox3.Text_Change
        If KpTextBox3.TextBox1.Text = "Y" Then
            Label24.Enabled = True
            txtDefaultPurchasePrice.Visible = True
        Else
            Label24.Enabled = False
            txtDefaultPurchasePrice.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' With "Y" the price-list button always appears. The default-sale-price flag and its label
    ''' appear only when the configured multi-price option equals 1. Any other value hides all
    ''' three.
    ''' </summary>
    Private Sub txtMultiPriceSale_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMultiPriceSale.Text_Change
        If txtMultiPriceSale.TextBox1.Text = "Y" Then
            cmdPriceListSale.Visible = True
            If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 Then
                Label25.Enabled = True
                KpTextBox2.Visible = True
            Else
                Label25.Enabled = False
                KpTextBox2.Visible = False
            End If
        Else
            cmdPriceListSale.Visible = False
            Label25.Enabled = False
            KpTextBox2.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' This is the same flow as the sale price list with SalePurType 2, but it has only one focus
    ''' fallback: KpTextBox3, else Button2.
    ''' </summary>
    Private Sub cmdPriceListPur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPriceListPur.Click
        frmMPriceListMaster.SalePurType = 2
        frmMPriceListMaster.EnableDateWiseItemPricing = ConfInventoryVij.EnableDateWiseItemPricing
        frmMPriceListMaster.KpBackScreen1.lblTitle.Text = "Purchase Multiple Price"


        frmMPriceListMaster.lblItemName.Text = "Item Name : " & txtName.TextBox1.Text
        frmMPriceListMaster.ShowDialog(Me)
        frmMPriceListMaster.Dispose()
        If KpTextBox3.Visible = True Then
            KpTextBox3.Focus()
        Else
            Button2.Focus()
        End If
    End Sub


    Private Sub txtMultiPriceSale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMultiPriceSale.Load

    End Sub

    ''' <summary>
    ''' Pressing Enter on a "Y" value opens the sale price list directly. The KeyEventArgs is passed
    ''' on as plain EventArgs.
    ''' </summary>
    Private Sub txtMultiPriceSale_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMultiPriceSale.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtMultiPriceSale.TextBox1.Text = "Y" Then
                cmdPriceListSale_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub txtMultiPricePur_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMultiPricePur.Load

    End Sub

    ''' <summary>
    ''' Acts as a save shortcut that does nothing while the main save button is disabled.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If cmdSave.Enabled = False Then Exit Sub
        Call cmdSave_Click(sender, e)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Tab indexes are zero-based, so 6 is the seventh tab and 7 the eighth.
        TabControl1.SelectTab(6)
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        TabControl1.SelectTab(7)
    End Sub

#Region ".									Grid-W1									."

    Private Sub KpGridW1_RegionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.RegionChanged

    End Sub
    ''' <summary>
    ''' A focused cell is highlighted in silver and reverts to white when focus leaves, so the
    ''' selection shows only while the grid is active.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' Typing a printable character in column 0 starts the category picker. Tab (9), Enter (13) and
    ''' Escape (27) are ignored so they keep their usual grid meaning. Other columns do nothing.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtitmCategory.TextBox1.Text = ""
            txtitmCategory.Visible = True
            txtitmCategory.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle is relative to the grid. Adding the grid's Left and Top
            ' places the picker exactly over the current cell in the form's coordinates.
            txtitmCategory.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtitmCategory.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

            txtitmCategory.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtitmCategory.Focus()
            ' The typed key becomes the picker's first character, and the caret is placed after it
            ' so further typing appends.
            txtitmCategory.TextBox1.Text = (e.KeyChar)
            txtitmCategory.TextBox1.SelectionStart = 1
            If txtitmCategory.ListBox1.Items.Count > 0 Then
                ' A space followed by a backspace leaves the text unchanged but sends real
                ' keystrokes through the picker, which only happens when its list already holds
                ' items.
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
            End If
        Else

        End If

    End Sub
    ''' <summary>
    ''' Escape clears the cell. F3 or Alt+C adds a category if the user has permission. Enter on an
    ''' empty column-0 cell opens the picker with no text, while Enter elsewhere moves to column 0
    ''' of the next row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.Escape Then
            KpGridW1.Grid.CurrentCell.Value = ""
        Else
            If e.KeyCode = 114 Or (e.KeyCode = Keys.C And e.Alt = True) Then

                ' Without add permission the handler exits here, so the Enter handling below is
                ' skipped for that keystroke too.
                If NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategory_Add = False Then Exit Sub

                frmItemCategory.Master_F3New = True
                Master_F3 = ""
                frmItemCategory.KpBackScreen1.lblTitle.Text = "Add Item Category Master"
                frmItemCategory.ShowDialog(Me)
                frmItemCategory.Dispose()
                If Master_F3 = "" Then Exit Sub

                txtitmCategory.ListBox1.Items.Clear()
                txtitmCategory.ListBox1.Items.Add(Master_F3)
                txtitmCategory.ListBox1.SelectedIndex = 0
                ' The new category goes straight into the current cell, not only into the picker.
                KpGridW1.Grid.CurrentCell.Value = Master_F3


                Master_F3 = ""
                Master_AltM = ""

            End If
            ' Len of an empty or unset cell value is 0, which is what selects the open-picker
            ' path.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = 13 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
                txtitmCategory.TextBox1.Text = ""
                txtitmCategory.TextBox1.SelectionStart = 1
                txtitmCategory.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtitmCategory.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top

                txtitmCategory.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtitmCategory.Visible = True
                txtitmCategory.Focus()
                txtitmCategory.TextBox1.Text = ""
                txtitmCategory.TextBox1.SelectionStart = 1
                ' This is the same space-then-backspace keystroke pair used in the key-press path.
                ' Here it is sent unconditionally.
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")


                ' Flags that this Enter was consumed by opening the picker.
                EnterKey_NotValid = True
            ElseIf e.KeyCode = 13 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter commits the picker's list selection into column 0 of the current row, moves to the
    ''' next row, refocuses the grid and hides the picker. DoEvents before and after hiding lets
    ''' pending messages run between those steps. The later Escape, F3 and Alt/Ctrl+M checks are
    ''' still evaluated after Enter, but none of them match it.
    ''' </summary>
    Private Sub txtitmCategory_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtitmCategory.Text_KeyDown
        If e.KeyCode = 13 Then
            ' The highlighted list entry, not the typed text, becomes the value written to the
            ' grid.
            txtitmCategory.TextBox1.Text = txtitmCategory.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = txtitmCategory.TextBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
            txtitmCategory.Visible = False
            System.Windows.Forms.Application.DoEvents()

        End If
        If e.KeyCode = Keys.Escape Then
            txtitmCategory.TextBox1.Text = ""

        Else
            ' This mirrors the grid's add path, but the new name goes only into the picker text;
            ' the grid is updated later by Enter.
            If e.KeyCode = 114 Or (e.KeyCode = Keys.C And e.Alt = True) Then

                If NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategory_Add = False Then Exit Sub
                frmItemCategory.Master_F3New = True
                Master_F3 = ""
                frmItemCategory.KpBackScreen1.lblTitle.Text = "Add Item Category Master"
                frmItemCategory.ShowDialog(Me)
                frmItemCategory.Dispose()
                If Master_F3 = "" Then Exit Sub

                txtitmCategory.ListBox1.Items.Clear()
                txtitmCategory.ListBox1.Items.Add(Master_F3)
                txtitmCategory.ListBox1.SelectedIndex = 0
                txtitmCategory.TextBox1.Text = Master_F3


                Master_F3 = ""
                Master_AltM = ""

            End If
            ' Either Alt+M or Ctrl+M opens the category dialog in modify mode for the name
            ' currently in the picker.
            If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then

                If NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategory_Modify = False Then Exit Sub


                frmItemCategory.KpBackScreen1.lblTitle.Text = "Modify Item Category Master"
                ' The typed name is turned into a master code with C_MS.MasterName2Code, using the
                ' arguments 121 and 0, so the dialog knows which record to edit.
                frmItemCategory.ModMasterCode = C_MS.MasterName2Code(txtitmCategory.TextBox1.Text, 121, 0)
                frmItemCategory.ShowDialog(Me)
                frmItemCategory.Dispose()
                ' A non-empty Master_AltM is the modified name. It replaces the picker's list and
                ' text and is then cleared.
                If Master_AltM = "" Then Exit Sub
                txtitmCategory.ListBox1.Items.Clear()
                txtitmCategory.ListBox1.Items.Add(Master_AltM)
                txtitmCategory.ListBox1.SelectedIndex = 0
                txtitmCategory.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub


#End Region

#Region ".									Grid-W2									."

    ''' <summary>
    ''' The W2 grid handlers are wired to the grid's events but have empty bodies, so that grid gets
    ''' no custom focus or key behaviour.
    ''' </summary>
    Private Sub KpGridW2_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW2.Grid_CellGotFocus
    End Sub
    Private Sub KpGridW2_Grid_CellLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW2.Grid_CellLostFocus
    End Sub
    Private Sub KpGridW2_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW2.RowColKeyPress
    End Sub
    Private Sub KpGridW2_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW2.RowColEnter
    End Sub
#End Region

#Region "."
    Private Sub txtitmProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtitmProcess.Text_KeyDown
    End Sub

#End Region

#Region "       txtNEWTYPerBrand    ."
#End Region

#Region ".        Calling Format        .        ."

#End Region

#Region ".        txtStkQty that used for op Stk btn   .        ."
    ''' <summary>
    ''' Val turns blank or non-numeric text into 0, so the stock value field appears only for a
    ''' non-zero opening quantity.
    ''' </summary>
    Private Sub txtStkQty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStkQty.Text_Change
        If Val(txtStkQty.TextBox1.Text) <> 0 Then
            txtStkValue.Visible = True
            Label4.Enabled = True
        Else
            txtStkValue.Visible = False
            Label4.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' On Enter, derives the opening alternate quantity and sub quantity from the opening stock
    ''' quantity. Conversion type 0 multiplies by the factor and any other index divides. For
    ''' example, qty 10 with factor 12 and type 0 gives 120. The texts are converted to Double
    ''' implicitly, so a zero divisor yields an infinite or undefined result rather than an error.
    ''' </summary>
    Private Sub txtStkQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStkQty.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtConType.ListBox1.SelectedIndex = 0 Then
                txtOpAltStk.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text * txtConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            Else
                txtOpAltStk.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text / txtConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            End If


            ' Sub types 0 and 1 start from the alternate quantity just formatted, so its rounding
            ' carries into this step. Types 2 and 3 start from the main quantity. For example,
            ' alternate 120 with sub factor 6 and type 1 gives 20. Any other index leaves the sub
            ' quantity unchanged.
            If txtSubConType.ListBox1.SelectedIndex = 0 Then
                txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtOpAltStk.TextBox1.Text * txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            ElseIf txtSubConType.ListBox1.SelectedIndex = 1 Then
                txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtOpAltStk.TextBox1.Text / txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            ElseIf txtSubConType.ListBox1.SelectedIndex = 2 Then
                txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text * txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            ElseIf txtSubConType.ListBox1.SelectedIndex = 3 Then
                txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text / txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This repeats the Enter calculation on validation, so leaving the field by other means still
    ''' refreshes both derived quantities.
    ''' </summary>
    Private Sub txtStkQty_Text_Validate(ByVal sender As Object) Handles txtStkQty.Text_Validate
        If txtConType.ListBox1.SelectedIndex = 0 Then
            txtOpAltStk.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text * txtConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
        Else
            txtOpAltStk.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text / txtConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
        End If
        If txtSubConType.ListBox1.SelectedIndex = 0 Then
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtOpAltStk.TextBox1.Text * txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
        ElseIf txtSubConType.ListBox1.SelectedIndex = 1 Then
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtOpAltStk.TextBox1.Text / txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
        ElseIf txtSubConType.ListBox1.SelectedIndex = 2 Then
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text * txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
        ElseIf txtSubConType.ListBox1.SelectedIndex = 3 Then
            txtOpSubQty.TextBox1.Text = KPCurrencyFormat((txtStkQty.TextBox1.Text / txtSubConFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
        End If

    End Sub
#End Region


    Private Sub txtTypeOfItem_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTypeOfItem.Leave

    End Sub


    ''' <summary>
    ''' Acts only when expiry dates are maintained: "Y" shows the expiry-days field and "N" hides
    ''' it. Any other value, or the setting being off, leaves the field as it was.
    ''' </summary>
    Private Sub txtBatchDetails_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBatchDetails.Text_Change
        If txtBatchDetails.TextBox1.Text = "Y" And ConfInventoryVij.udtInvBatchDet.MaintainExpDate = True Then
            Label22.Enabled = True
            txtBatchDayExpiry.Visible = True
        ElseIf txtBatchDetails.TextBox1.Text = "N" And ConfInventoryVij.udtInvBatchDet.MaintainExpDate = True Then
            Label22.Enabled = False
            txtBatchDayExpiry.Visible = False
        End If
    End Sub


    Private Sub txtUnit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtUnit.Validating

    End Sub

    Private Sub AccImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccImage.Click
    End Sub


#Region ".        Item Details Btn   ."

#End Region

    ''' <summary>
    ''' EnterKey_NotValid is set before the dialog opens. The dialog is shown without an owner, and
    ''' focus then moves to Button7.
    ''' </summary>
    Private Sub cmdSalesman_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalesman.Click
        EnterKey_NotValid = True
        frmItemSaleman.ShowDialog()
        frmItemSaleman.Dispose()
        Button7.Focus()
    End Sub


    ''' <summary>
    ''' Packing material forces the batch, serial, MRP and parameter flags to "N" and locks them.
    ''' Any other type unlocks them but keeps whatever values they already hold.
    ''' </summary>
    Private Sub txtTypeOfItem_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTypeOfItem.Text_Change
        If txtTypeOfItem.TextBox1.Text = "Packing Material" Then
            txtBatchDetails.TextBox1.Text = "N"
            txtSerialWise.TextBox1.Text = "N"
            txtMRPWise.TextBox1.Text = "N"
            txtParameter.TextBox1.Text = "N"
            txtBatchDetails.TextLocked = TextLocked.LockTrue
            txtSerialWise.TextLocked = TextLocked.LockTrue
            txtMRPWise.TextLocked = TextLocked.LockTrue
            txtParameter.TextLocked = TextLocked.LockTrue
        Else
            txtBatchDetails.TextLocked = TextLocked.LockFalse
            txtSerialWise.TextLocked = TextLocked.LockFalse
            txtMRPWise.TextLocked = TextLocked.LockFalse
            txtParameter.TextLocked = TextLocked.LockFalse
        End If
    End Sub

    Private Sub txtTypeOfItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTypeOfItem.Load

    End Sub

    ''' <summary>
    ''' Enter on "Y" reveals the salesman button and opens its dialog at once. Any other value hides
    ''' the button.
    ''' </summary>
    Private Sub txtSpcSalesman_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpcSalesman.Text_KeyDown
        If e.KeyCode = 13 Then
            If txtSpcSalesman.TextBox1.Text = "Y" Then
                cmdSalesman.Visible = True
                cmdSalesman_Click(sender, e)
            Else
                cmdSalesman.Visible = False
            End If
        End If
    End Sub

    Private Sub txtSalePrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalePrice.Load
    End Sub


    ''' <summary>
    ''' Each price field is rewritten through KPCurrencyFormat on validation, so it always shows the
    ''' configured ItemPriceDecimal places.
    ''' </summary>
    Private Sub txtSalePrice_Text_Validate(ByVal sender As Object) Handles txtSalePrice.Text_Validate
        txtSalePrice.TextBox1.Text = KPCurrencyFormat(txtSalePrice.TextBox1.Text, ConfInventoryVij.ItemPriceDecimal)
    End Sub

    ''' <summary>
    ''' This uses the same formatting rule as the sale price, applied to the purchase price.
    ''' </summary>
    Private Sub txtPurPrice_Text_Validate(ByVal sender As Object) Handles txtPurPrice.Text_Validate
        txtPurPrice.TextBox1.Text = KPCurrencyFormat(txtPurPrice.TextBox1.Text, ConfInventoryVij.ItemPriceDecimal)
    End Sub

    ''' <summary>
    ''' This uses the same formatting rule as the sale price, applied to the MRP.
    ''' </summary>
    Private Sub txtMRPPrice_Text_Validate(ByVal sender As Object) Handles txtMRPPrice.Text_Validate
        txtMRPPrice.TextBox1.Text = KPCurrencyFormat(txtMRPPrice.TextBox1.Text, ConfInventoryVij.ItemPriceDecimal)
    End Sub

    ''' <summary>
    ''' This uses the same formatting rule as the sale price, applied to the minimum sale price.
    ''' </summary>
    Private Sub txtMinSale_Text_Validate(ByVal sender As Object) Handles txtMinSale.Text_Validate
        txtMinSale.TextBox1.Text = KPCurrencyFormat(txtMinSale.TextBox1.Text, ConfInventoryVij.ItemPriceDecimal)
    End Sub
    ''' <summary>
    ''' This uses the same formatting rule as the sale price, applied to the self price.
    ''' </summary>
    Private Sub txtSelfPrice_Text_Validate(ByVal sender As Object) Handles txtSelfPrice.Text_Validate
        txtSelfPrice.TextBox1.Text = KPCurrencyFormat(txtSelfPrice.TextBox1.Text, ConfInventoryVij.ItemPriceDecimal)
    End Sub
End Class
