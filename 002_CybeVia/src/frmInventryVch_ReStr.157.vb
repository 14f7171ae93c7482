' Handlers for a voucher form that work on an item grid and two picker controls, one for accounts
' and one for bills of material. On the pickers, F3 or Alt+C opens an add dialog and Alt+M or
' Ctrl+M opens a modify dialog. Each dialog hands the saved name back through Master_F3 or
' Master_AltM, and that name then becomes the only entry in the picker. The button handler shares
' the amount in lblAmt2 across the filled grid rows in proportion to each row's main quantity. It
' derives each row's unit prices, reruns the form's recalculation routines, and writes the prices
' to VchItemParameterDetails. The first row is done again last so that it takes the rounding
' remainder.
Imports System.Data.SqlClient
Imports BarcodeLib

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub txtType2_Validated(sender As Object, e As EventArgs) Handles txtType2.Validated

    End Sub

    Private Sub txtSalesAccount_Load(sender As Object, e As EventArgs) Handles txtSalesAccount.Load

    End Sub

    ''' <summary>
    ''' Adds or modifies an account master from the sales-account picker and then shows the saved
    ''' name in the picker. Both branches return early without the matching add or modify
    ''' permission.
    ''' </summary>
    Private Sub txtSalesAccount_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSalesAccount.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a value left over from an earlier
            ' dialog cannot be mistaken for a new save.
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_F3 after the dialog closes is treated as nothing saved, and the
            ' picker is left as it was.
            If Master_F3 = "" Then Exit Sub
            ' The list is cut to the one saved name and that entry is selected, so the list and
            ' the text box show the same account.
            Me.txtSalesAccount.ListBox1.Items.Clear()
            Me.txtSalesAccount.ListBox1.Items.Add(Master_F3)
            Me.txtSalesAccount.ListBox1.SelectedIndex = 0
            Me.txtSalesAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The name now in the text box is turned into a master code with arguments 2 and 0,
            ' and the modify dialog opens on that code.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(Me.txtSalesAccount.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Master_AltM plays the same role for modify that Master_F3 plays for add. It is
            ' cleared once it has been used.
            If Master_AltM = "" Then Exit Sub
            Me.txtSalesAccount.ListBox1.Items.Clear()
            Me.txtSalesAccount.ListBox1.Items.Add(Master_AltM)
            Me.txtSalesAccount.ListBox1.SelectedIndex = 0
            Me.txtSalesAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    Private Sub txtSalesAccount_Text_KeyPress(sender As Object, e As EventArgs) Handles txtSalesAccount.Text_KeyPress

    End Sub

    ''' <summary>
    ''' Spreads the total in lblAmt2 over the item rows by main quantity and recomputes every price
    ''' that depends on it. A second pass then fixes row 0 so the row amounts add up to exactly that
    ''' total.
    ''' </summary>
    Private Sub cmdItemGenFirstRowAmt_Click(sender As Object, e As EventArgs) Handles cmdItemGenFirstRowAmt.Click
        Dim rowindx As Integer
        Dim BalanctAmtBeforeLastRow As Double
        BalanctAmtBeforeLastRow = 0
        rowindx = 0
        BalanctAmtBeforeLastRow = 0
        ' The loop stops at the first row with no item name, so rows below a blank row are never
        ' touched.
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            rowindx = R.Index
            ' The current cell is moved to this row before the recalculation calls, because most
            ' of those calls are given no row index.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ItmName)
            KpGridW1.Focus()
            ' Each row's share is total ÷ total quantity × row MainQty. For example, lblAmt2 1000
            ' and lblQty 10 give a row with MainQty 4 a net amount of 400.
            KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat((Val(lblAmt2.Text) / Val(lblQty.Text)) * KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            BalanctAmtBeforeLastRow = BalanctAmtBeforeLastRow + KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value
            ' The row's chosen unit decides which list and net price are filled, by dividing by
            ' the quantity in that unit. NetPriceAllUnit is always divided by MainQty.
            If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' The amount before tax is set to the net amount, so the new row value starts with no
            ' tax part.
            KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_AmtBeforTax).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value
            UpdateRowSetting(R.Index, GrdTag_NetPriceAllUnit, 0)
            GridCellEditCalculate(GrdTag_NetAmt, 0, False)
            GridEditCalculate(GrdTag_MainQty, 0, False)
            GridEditCalculate(GrdTag_ListPriceMU, 0, False)
            loadGridChanges(R.Index, 0, False)
            Application.DoEvents()
            ' The stored parameter row is updated only when a per-unit price came out non-zero.
            If Val(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
                ' ItemSrno counts from 1, so grid row 0 maps to ItemSrno 1. The v1, v3 and v5
                ' values are MainQty times the price, and ListPrice and v4 take the price itself.
                ' Single quotes in FormID are doubled inside the string literal.
                C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set v1 = MainQty * " & KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value & ", v3 = MainQty * " & KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value & ", v5 = MainQty * " & KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value & " , ListPrice = " & KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value & " , v4 = " & KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value & "  where ItemSrno =  " & R.Index + 1 & "  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
            End If

            ' The list price for the unit named in PerUnitSelection is overwritten with
            ' NetPriceAllUnit. At most one of these three lines matches unless two of the units
            ' share the same value.
            If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_MainUnit).Value Then KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_AltUnit).Value Then KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_SubUnit).Value Then KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            CalculateDis(0, False)
            CalculateMark(0, False)
            KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceAllUnit).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetPriceAllUnit).Value
            ' AfterDiscount is copied from the main-unit list price whatever unit the row uses.
            KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_AfterDiscount).Value = KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ListPriceMU).Value


            GridCellEditCalculate(GrdTag_SubQty, 0, False)


            UpdateRowSetting(R.Index, 0, 0)

        Next
        ' The total is rebuilt from the stored row amounts, this time leaving out row 0. That row
        ' then absorbs whatever the rounding left over.
        BalanctAmtBeforeLastRow = 0
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
            If R.Index > 0 Then
                BalanctAmtBeforeLastRow = BalanctAmtBeforeLastRow + KpGridW1.Grid.Rows(R.Index).Cells(GrdTag_NetAmt).Value
            End If
        Next


        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName)
        KpGridW1.Focus()
        ' Row 0 gets the total minus the other rows. For example, 100 over three rows of quantity
        ' 1, formatted as 33.33 each, leaves row 0 with 100 − 66.66 = 33.34.
        KpGridW1.Grid.Rows(0).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(Val(lblAmt2.Text) - BalanctAmtBeforeLastRow, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        GridCellEditCalculate(GrdTag_NetAmt, 0, False)
        GridEditCalculate(GrdTag_MainQty, 0, False)
        GridEditCalculate(GrdTag_ListPriceMU, 0, False)
        loadGridChanges(0, 0, False)
        Application.DoEvents()
        If Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
            ' This is the same write as in the loop, fixed to ItemSrno 1 for the adjusted first
            ' row.
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set v1 = MainQty * " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & ", v3 = MainQty * " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & ", v5 = MainQty * " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & " , ListPrice = " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & " , v4 = " & KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value & "  where ItemSrno = 1  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
            ' Here, unlike the loop, the list price for the selected unit is filled only when its
            ' current value is zero.
            If KpGridW1.Grid.Rows(0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceMU).Value) = 0 Then KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceAU).Value) = 0 Then KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            If KpGridW1.Grid.Rows(0).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(0).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceSU).Value) = 0 Then KpGridW1.Grid.Rows(0).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(0).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
        End If

    End Sub

    Private Sub txtNarration2_Load(sender As Object, e As EventArgs) Handles txtNarration2.Load

    End Sub

    Private Sub txtBomList_Load(sender As Object, e As EventArgs) Handles txtBomList.Load

    End Sub

    Private Sub txtBomList_Text_GotFocus(sender As Object, e As EventArgs) Handles txtBomList.Text_GotFocus
        ' The picker is raised above overlapping controls when it gets focus. DoEvents lets the
        ' new z-order draw at once.
        txtBomList.BringToFront()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Adds or modifies a BOM master from the BOM picker, following the same steps as the
    ''' sales-account handler.
    ''' </summary>
    Private Sub txtBomList_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBomList.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.BOM_Add = False Then Exit Sub
            FrmBOM.Master_F3New = True
            Master_F3 = ""
            FrmBOM.KpBackScreen1.lblTitle.Text = "BOM Master - Add"
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()
            If Master_F3 = "" Then Exit Sub
            Me.txtBomList.ListBox1.Items.Clear()
            Me.txtBomList.ListBox1.Items.Add(Master_F3)
            Me.txtBomList.ListBox1.SelectedIndex = 0
            Me.txtBomList.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.BOM_Modify = False Then Exit Sub
            ' When the name in the text box resolves to code 0 with arguments 15 and 0, the
            ' handler returns before the modify dialog opens.
            If C_MS.MasterName2Code(Me.txtBomList.TextBox1.Text, 15, 0) = 0 Then Exit Sub
            FrmBOM.KpBackScreen1.lblTitle.Text = "Modify BOM Master"
            FrmBOM.ModMasterCode = C_MS.MasterName2Code(Me.txtBomList.TextBox1.Text, 15, 0)
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()
            ' An empty Master_AltM after the modify dialog closes leaves the picker unchanged.
            If Master_AltM = "" Then Exit Sub
            Me.txtBomList.ListBox1.Items.Clear()
            Me.txtBomList.ListBox1.Items.Add(Master_AltM)
            Me.txtBomList.ListBox1.SelectedIndex = 0
            Me.txtBomList.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
End Class
