' Handles shortcut keys on two picker controls (sales account and BOM) and a button that spreads a
' voucher total over the item grid. The shortcut handlers open a master add or modify dialog and
' then read the shared Master_F3 or Master_AltM string: a non-empty value becomes the only list
' entry and the selected text of the picker. The button handler sets each item row's net amount in
' proportion to its main quantity and derives per-unit prices from it. It then runs the grid
' recalculation helpers and writes the price into the temporary VchItemParameterDetails table.
' Finally it gives row 0 whatever is left of the total, so the row amounts add up exactly to it.
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    Private Sub txtType2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Validated

    End Sub

    Private Sub txtSalesAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesAccount.Load

    End Sub


    Private Sub txtSalesAccount_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalesAccount.Text_KeyDown
        ' F3 or Alt+C opens the account master in add mode, but only if the user's settings allow
        ' adding accounts.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog so that any non-empty value afterwards comes
            ' from this dialog, not from an earlier one.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            ' Disposing the default instance means the next use of frmAccount starts from a fresh
            ' form, so the add flag and title set here don't carry over.
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The new name replaces the list contents, so the picker shows only the account just
            ' created.
            txtSalesAccount.ListBox1.Items.Clear()
            txtSalesAccount.ListBox1.Items.Add(Master_F3)
            txtSalesAccount.ListBox1.SelectedIndex = 0
            txtSalesAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        ' Alt+M or Ctrl+M opens the account whose name is in the picker in modify mode; the typed
        ' name is converted to a master code first.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtSalesAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' A non-empty Master_AltM after the dialog is taken as the account's name, which
            ' replaces the picker text.
            If Master_AltM = "" Then Exit Sub
            txtSalesAccount.ListBox1.Items.Clear()
            txtSalesAccount.ListBox1.Items.Add(Master_AltM)
            txtSalesAccount.ListBox1.SelectedIndex = 0
            txtSalesAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Exit Sub
        End If

    End Sub

    Private Sub txtSalesAccount_Text_KeyPress(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalesAccount.Text_KeyPress

    End Sub


    ''' <summary>
    ''' Spreads lblAmt2 over the item rows by main quantity: each row gets lblAmt2 / lblQty *
    ''' MainQty. For example, with a total of 1000, a quantity of 40 and a row with MainQty 10, the
    ''' row's NetAmt is 250.
    ''' </summary>
    Private Sub cmdItemGenFirstRowAmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdItemGenFirstRowAmt.Click
        Dim I As Integer = 0
        Dim Ans As Double
        Dim CumAns As Double = 0
        For X As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            I = KpGridW1.Grid.Rows(X).Index
            ' The loop stops at the first row with no item name, so rows after a gap are never
            ' touched.
            If KpGridW1.Grid.Rows(X).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName)
            KpGridW1.Focus()
            KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((CDbl(lblAmt2.Text) / CDbl(lblQty.Text) * KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            CumAns = CumAns + CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value)
            ' The unit chosen in the Unit column decides which list and net price columns get
            ' NetAmt divided by that unit's quantity. NetPriceAllUnit always uses MainQty.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value Then 'Main unit
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value Then 'Alternate unit
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value Then 'Sub unit
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value) / CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_NetAmt).Value
            ' Pending UI messages are processed before the recalculated NetPriceAllUnit cell is
            ' read below.
            UpdateRowSetting(I, GrdTag_NetPriceAllUnit, 0)

            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
            GridEditCalculate(GrdTag_MainQty, 0, False)
            GridEditCalculate(GrdTag_ListPriceMU, 0, False)
            loadGridChanges(I, 0, False)
            ' Pending UI messages are processed before the recalculated NetPriceAllUnit cell is
            ' read below.
            Application.DoEvents()
            If Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set v1 = MainQty * " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value) & ", v3 = MainQty * " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value) & ", v5 = MainQty * " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value) & " , ListPrice = " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value) & " , v4 = " & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value) & "  where ItemSrno =  " & I + 1 & "  and FormID = '" & FormID & "'", 1)
            End If
            ' The list price for the per-unit selection is overwritten with the net price, so the
            ' discount and markup calculations start from it.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            CalculateDis(0, False)
            CalculateMark(0, False)
            ' The net price is copied into the all-unit list price and the main-unit list price
            ' into the after-discount column once discount and markup have run.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_NetPriceAllUnit).Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_ListPriceMU).Value
            GridCellEditCalculate(GrdTag_SubQty, 0, False)
            UpdateRowSetting(I, 0, 0)
        Next
        ' Adds the amounts of every item row except row 0, which is left to take the remainder.
        For X As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(X).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            If X > 0 Then Ans = Ans + KpGridW1.Grid.Rows(X).Cells(GrdTag_NetAmt).Value
        Next
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName)
        KpGridW1.Focus()
        ' Row 0 gets the total minus the other rows, so rounding gaps end up there. For example,
        ' 100 over three equal quantities at two decimals gives 33.33 to rows 1 and 2, and row 0
        ' gets 100 - 66.66 = 33.34.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(lblAmt2.Text) - Ans, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
        GridEditCalculate(GrdTag_MainQty, 0, False)
        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
        loadGridChanges(0, 0, False)
        Application.DoEvents()
        If Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
            ' Same table update as in the loop, for ItemSrno 1, after row 0 has been recalculated
            ' with its adjusted amount.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set v1 = MainQty * " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & ", v3 = MainQty * " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & ", v5 = MainQty * " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & " , ListPrice = " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & " , v4 = " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & "  where ItemSrno = 1  and FormID = '" & FormID & "'", 1)
        End If
        ' Unlike the loop, row 0's list price is filled from the net price only when it is still
        ' zero.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceMU).Value) = 0 Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceAU).Value) = 0 Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceSU).Value) = 0 Then
            KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If
    End Sub

    Private Sub txtNarration2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration2.Load

    End Sub

    Private Sub txtBomList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBomList.Load

    End Sub

    Private Sub txtBomList_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBomList.Text_GotFocus
        ' The picker is brought in front of the other controls when it gains focus, so overlapping
        ' controls don't cover it.
        txtBomList.BringToFront()
        Application.DoEvents()
    End Sub

    Private Sub txtBomList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBomList.Text_KeyDown
        ' F3 or Alt+C adds a BOM master when the user's settings allow it, and puts the new name
        ' into the picker in the same way as the account picker.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.BOM_Add = False Then Exit Sub
            FrmBOM.Master_F3New = True
            Master_F3 = ""
            FrmBOM.KpBackScreen1.lblTitle.Text = "BOM Master - Add"
            FrmBOM.ShowDialog(Me)
            ' Disposing the default instance resets FrmBOM for its next use.
            FrmBOM.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtBomList.ListBox1.Items.Clear()
            txtBomList.ListBox1.Items.Add(Master_F3)
            txtBomList.ListBox1.SelectedIndex = 0
            txtBomList.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.BOM_Modify = False Then Exit Sub
            ' A name that converts to code 0 stops the modify dialog from opening. The conversion
            ' is then run again to pass the code to FrmBOM.
            If C_MS.MasterName2Code(txtBomList.TextBox1.Text, 15, 0) = 0 Then Exit Sub
            FrmBOM.KpBackScreen1.lblTitle.Text = "Modify BOM Master"
            FrmBOM.ModMasterCode = C_MS.MasterName2Code(txtBomList.TextBox1.Text, 15, 0)
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()
            ' Master_AltM is read after the dialog closes, and a non-empty value replaces the
            ' picker's list and text.
            If Master_AltM = "" Then Exit Sub
            txtBomList.ListBox1.Items.Clear()
            txtBomList.ListBox1.Items.Add(Master_AltM)
            txtBomList.ListBox1.SelectedIndex = 0
            txtBomList.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Exit Sub
        End If
    End Sub


End Class
