' Handles choosing a stock batch for an item line in a sales grid. A pop-up batch list shows
' details of the highlighted entry in an info label, and pressing Enter copies that batch into the
' current grid row. The Enter handler takes the batch name, MRP, stock and price from the list
' item's semicolon-separated Tag, then calls SetBatchInfo to read dates, parties, list price and
' narration from BatchDetails. It then picks a quantity from the batch stock and the item's
' required quantity and moves the cursor to the next editable cell. Form-level state such as
' ItemCode, MainQty, VchSalePriceOption and tmpPendingQty is shared by these handlers, and
' RecalculateGrid runs after the grid changes.
Imports ADODB
Imports System.Windows.Forms.ScrollBar
Imports System.Data.OleDb.OleDbCommand
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class frmItemSalesBatch
    Inherits System.Windows.Forms.Form


  
    ''' <summary>
    ''' Fills one grid row from the first BatchDetails record for the current item, batch and MRP;
    ''' if nothing matches, the row is left as it was.
    ''' </summary>
    Private Sub SetBatchInfo(ByRef rowIndex As Integer, ByRef BatchNo As String, ByVal MRP As String)
        Dim rsData As New ADODB.Recordset
        ' Single quotes in the batch number are doubled so the string literal stays intact, and
        ' CDbl turns the MRP text into a number, so non-numeric MRP text raises an error before
        ' the query runs.
        rsData = C_EQ.RunSqlQueryReturn(" select top 1 ExpDated,MfgDated,ManufactureName,SupplierName,BatchNo,SalePrice1,SalePrice2,SalePrice3,MRP,Narration from BatchDetails where MasterCode2 = " & ItemCode & " and BatchNo='" & Replace(BatchNo, "'", "''") & "' and MRP = " & CDbl(MRP) & " ", 1)

        If rsData.RecordCount > 0 Then
            ' Option 1 stores month and year only (e.g. "Mar-2025"); any other value gives the
            ' full "dd-MM-yyyy" date.
            If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ExpDate).Value = Format(rsData.Fields("ExpDated").Value, "MMM-yyyy")
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ExpDate).Value = Format(rsData.Fields("ExpDated").Value, "dd-MM-yyyy")
            End If
            If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ManufDate).Value = Format(rsData.Fields("MfgDated").Value, "MMM-yyyy")
            Else
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ManufDate).Value = Format(rsData.Fields("MfgDated").Value, "dd-MM-yyyy")
            End If
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ManufactureName).Value = C_MS.MasterCode2Name(rsData.Fields("ManufactureName").Value)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_SupplierName).Value = C_MS.MasterCode2Name(rsData.Fields("SupplierName").Value)
            ' Sale price options 0, 1 and 2 take SalePrice1, SalePrice2 and SalePrice3, and option
            ' 3 takes the item's master price; any other value leaves the existing list price in
            ' place.
            If VchSalePriceOption = 0 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsData.Fields("SalePrice1").Value, 2)
            End If
            If VchSalePriceOption = 1 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsData.Fields("SalePrice2").Value, 2)
            End If
            If VchSalePriceOption = 2 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(rsData.Fields("SalePrice3").Value, 2)
            End If

            If VchSalePriceOption = 3 Then
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
            End If
            ' Discount and markup are cleared, so the grid price equals the list price and the
            ' amount is price times main quantity, e.g. 12.50 × 4 = 50.00.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Discount).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Markup).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value = KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ListPrice).Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MainQty).Value, 2)
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_GrdAmount).Value = KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Amount).Value

            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Narr).Value = rsData.Fields("Narration").Value

        End If
        ' Runs whether or not a record was found, so the recordset is closed on both paths.
        rsData.Close()
    End Sub
    Private Sub txtRefList_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRefList.KeyPress
    
        ' Enter is ignored here; any other key typed with the caret at the start clears the box
        ' first, so the typed text replaces the old text.
        If Asc(e.KeyChar) = Keys.Enter Then
       
        Else
            If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        End If
    End Sub


    Private Sub txtRefList_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRefList.TextChanged
      
    End Sub


    Private Sub frmItemSalesBatch_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Centres the form on the primary screen's working area, e.g. width 1920 and form width
        ' 800 give x = 960 − 400 = 560.
        Me.Location = New Point(CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2), CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2))
    End Sub


 
    ''' <summary>
    ''' Builds comma-separated MRP and batch lists from every filled row except GridRowIndex, then
    ''' recalculates the grid.
    ''' </summary>
    Private Sub BatchListLoad(GridRowIndex As Integer)
        ' Both lists start with two -99999 entries, so they are never empty even when no other row
        ' has a batch.
        Collection_MRP = "-99999,-99999"
        Collection_Batch = "'-99999','-99999'"
        For i As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            If GridRowIndex <> i Then
                ' The scan stops at the first other row with no batch name, so rows after a blank
                ' one are not collected.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = Nothing Then Exit For
                Collection_MRP = Collection_MRP & "," & KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value & ""

                Collection_Batch = Collection_Batch & ",'" & KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value & "'"

            End If
        Next
        RecalculateGrid()
    End Sub
    ''' <summary>
    ''' Raises the list and its info label above the grid so they are not hidden behind it.
    ''' </summary>
    Private Sub batchList_GotFocus(sender As Object, e As System.EventArgs) Handles batchList.GotFocus
        batchList.BringToFront()
        lblMasterInfo.BringToFront()
    End Sub

    ' The info box under the list shows the highlighted batch (its Tag: batch;main;alt;sub qty;mfg;exp;list price;MRP;sale price).
    Private Sub batchList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles batchList.SelectedIndexChanged
        ' Items without a Tag carry no batch data, so the label is left as it is.
        If batchList.SelectedItems.Count = 0 OrElse batchList.SelectedItems(0).Tag Is Nothing Then Exit Sub
        Dim T() As String = Split(batchList.SelectedItems(0).Tag, ";")
        ' Val turns missing or non-numeric parts into 0 instead of raising an error.
        lblMasterInfo.Text = "Batch No. : " & T(0) & vbCrLf & "Mfg. : " & T(4) & "   Exp. : " & T(5) & vbCrLf & "MRP : " & KPCurrencyFormat(Val(T(7)), 2) & "   Price : " & KPCurrencyFormat(Val(T(8)), 2) & vbCrLf & "Stock : " & KPQuantityFormat(Val(T(1)), ConfInventoryVij.QtyDecimal)
    End Sub

    Private Sub batchList_KeyDown(sender As Object, e As KeyEventArgs) Handles batchList.KeyDown
        ' Enter confirms the highlighted batch; the Tag fields used are 0 (batch), 1 (stock), 7
        ' (MRP) and 8 (price).
        If e.KeyCode = Keys.Enter Then
            If batchList.SelectedItems.Count = 0 Then Exit Sub
            If batchList.SelectedItems(0).Tag = Nothing Then Exit Sub
            Dim tArr = Split(batchList.SelectedItems(0).Tag, ";")

            batchList.Visible = False
            lblMasterInfo.Visible = False


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Name).Value = tArr(0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tArr(7), 2)
            ' The list item's single price is written into all three sale price cells.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tArr(8), 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tArr(8), 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tArr(8), 2)
            SetBatchInfo(KpGridW1.Grid.CurrentCell.RowIndex, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Name).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MRP).Value)
            ' Keeps the selected batch's stock for the quantity choice below.
            tmpPendingQty = KPCurrencyFormat(tArr(1), 2)
            ' Quantities are zeroed and the grid recalculated before the new quantity is chosen,
            ' so this row's old quantity no longer counts.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(0, 2)
            RecalculateGrid()

            ' With no required quantity (MainQty = 0), the whole batch stock is taken; with none
            ' entered yet, the smaller of stock and MainQty is taken.
            If MainQty = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpPendingQty, 2)
            ElseIf lblMainQty.Text = 0 Then
                If tmpPendingQty < MainQty Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpPendingQty, 2)
                Else
                    If MainQty = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpPendingQty, 2)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MainQty, 2)
                    End If
                End If
            ElseIf MainQty < lblMainQty.Text Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpPendingQty, 2)
            ElseIf MainQty - lblMainQty.Text < tmpPendingQty Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MainQty - lblMainQty.Text, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpPendingQty, 2)
            End If
            ' Voucher types 12, 9, 26 and 11 keep the price from SetBatchInfo; all others replace
            ' the grid and list price with the batch cost from ItemBatchCosting.
            If Vchtype = 12 Or Vchtype = 9 Or Vchtype = 26 Or Vchtype = 11 Then
            Else
                Dim BatchNo As String = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Name).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(C_MS.ItemBatchCosting(ItemCode, MCCode, Dated, Vchcode, BatchNo, 0), 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ListPrice).Value = KPCurrencyFormat(C_MS.ItemBatchCosting(ItemCode, MCCode, Dated, Vchcode, BatchNo, 0), 2)
            End If
            GridCellEditCalculate(GrdTag_MainQty)
            ' If columns follow the batch column, the cursor stays on this row's batch cell;
            ' otherwise it moves to the first cell of the next row, if there is one.
            If KpGridW1.Grid.Columns.Count > GrdTag_Name + 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Name)
            ElseIf KpGridW1.Grid.Rows.Count > (KpGridW1.Grid.CurrentCell.RowIndex + 1) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex + 1).Cells(0)
            End If
            txtRefList.Text = ""
            txtRefList.Visible = False
            lblMasterInfo.Visible = False
            ' The first visible cell among manufacture date, expiry date, MRP and main quantity
            ' takes the cursor in whichever row is now current, overriding the move above.
            If KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate)
            ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate)
            ElseIf KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP)
            ElseIf KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty)
            End If

            ' Focus goes back to the grid, and a final recalculation takes in the chosen quantity
            ' and prices.
            KpGridW1.Grid.Focus()
            RecalculateGrid()
        End If

    End Sub


End Class
