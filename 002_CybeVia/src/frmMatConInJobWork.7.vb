' Fills and navigates the consumption grid of a job-work material form. F4BomSetting expands a
' bill of materials into consecutive grid rows and scales each raw-material quantity.
' Button2_Click wipes the grid and reloads it with every item that still has a positive pending
' quantity for the current party. Both write the same row layout: item name, zeroed amount and
' wastage cells, the item's three unit names, and conversion-factor labels built from those unit
' cells, so the unit cells must be filled before the labels. The remarks editor commits its text
' on Enter, moves to the next visible cell or to the next row, and then recalculates the grid.
Imports ADODB

Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes one grid row per raw-material line of the named BOM, starting at tmpRow. Because
    ''' tmpRow is ByRef, the caller gets back the row after the last one filled: a three-line BOM
    ''' started at row 5 fills rows 5 to 7 and returns 8. Each row's consumed quantity is the BOM
    ''' line quantity times the form's MainQty, so 2.5 per unit with MainQty 4 gives 10.00.
    ''' </summary>
    Private Sub F4BomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1)
        Dim udtBom As GALRAZO.MasterConfig.udtMasterBOM
        Dim tmpCounter As Integer
        Dim udtItemMaster As GALRAZO.NewMasterService.udtMasterItem

        udtBom = GlobalConstant.C_MConfig.LoadBOMMaster(GlobalConstant.C_MS.MasterName2Code(tmpBomName, 15, 0))
        ' The loop runs to UBound minus one, so the element at UBound is never read.
        For tmpCounter = 0 To UBound(udtBom.udtMasterBOMRawConsumedDetails) - 1
            ' A zero MasterCode ends the whole method at once and leaves tmpRow on the first row
            ' that was not filled.
            If udtBom.udtMasterBOMRawConsumedDetails(tmpCounter).MasterCode = 0 Then Exit Sub

            ' The name is copied into ListMaster.TextBox1 and made the current cell before the
            ' item master is loaded, because the load below reads the item name back from that
            ' text box.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(udtBom.udtMasterBOMRawConsumedDetails(tmpCounter).MasterCode)
            ListMaster.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)

            udtItemMaster = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0), "", False, 0, 9, DateTime.MinValue, 0)

            ' The unit picker lists the main unit, then the alternate unit only if it differs from
            ' the main unit, then the sub unit only if it differs from both, so an item whose
            ' three units are equal shows one entry.
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(udtItemMaster.MainUnit))
            If udtItemMaster.MainUnit <> udtItemMaster.AltUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(udtItemMaster.AltUnit))
            If udtItemMaster.AltUnit <> udtItemMaster.SubUnit AndAlso udtItemMaster.MainUnit <> udtItemMaster.SubUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(udtItemMaster.SubUnit))

            ' Replaces the name taken from the BOM line with the name stored on the item master.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = udtItemMaster.Name
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_PendingQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConsumedQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_TotalAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastagePer).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastageQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_WastageAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Remarks).Value = ""
            ' This comes after the zero fill, so the scaled BOM quantity is the value that stays
            ' in ConsumedQty.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConsumedQty).Value = GlobalConstant.KPCurrencyFormat(udtBom.udtMasterBOMRawConsumedDetails(tmpCounter).Qty * MainQty, 2)

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = "0.00"

            ' Unit and MainUnit both take the main unit name, and the conversion labels below read
            ' these cells back, so they must be set first.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value = udtItemMaster.MainUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainUnit).Value = udtItemMaster.MainUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value = udtItemMaster.AltUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value = udtItemMaster.SubUnitName

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(CStr(udtItemMaster.AltConFact), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ' AltConType 0 gives an alternate/main label such as BOX/PCS, and any other value
            ' reverses the order.
            If udtItemMaster.AltConType = 0 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
            Else
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
            End If

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(CStr(udtItemMaster.SubConFact), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' Sub-unit label: type 0 is sub/alt, 1 is alt/sub, 2 is sub/main, 3 is main/sub, and
            ' any other value leaves the cell as it was.
            If udtItemMaster.subConType = 0 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
            ElseIf udtItemMaster.subConType = 1 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
            ElseIf udtItemMaster.subConType = 2 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
            ElseIf udtItemMaster.subConType = 3 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
            End If

            ' Stops the expansion if the ListMaster box is empty. The DoEvents calls around hiding
            ' the list let queued window messages, including paints, run between rows.
            If ListMaster.TextBox1.Text = "" Then Exit Sub
            Application.DoEvents()
            ListMaster.Visible = False
            Application.DoEvents()

            ' Advanced only after a row is fully written, so an early exit leaves tmpRow on the
            ' row that was not filled.
            tmpRow = tmpRow + 1
        Next
    End Sub

    ''' <summary>
    ''' Escape returns at once. Enter stores the editor text in the current cell, moves the cursor,
    ''' hides the editor and recalculates. Any other key only runs the column scan.
    ''' </summary>
    Private Sub txtRemarks_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRemarks.Text_KeyDown
        Dim i As Integer
        Dim ColNo As Integer

        If e.KeyCode = Keys.Escape Then Exit Sub

        ' Finds the first visible column to the right of the current one. If there is none, ColNo
        ' stays at the current column and i ends at ColumnCount. Example: in column 3 with column
        ' 4 hidden and column 5 visible, ColNo and i both become 5.
        ColNo = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then ColNo = i : Exit For
        Next



        If e.KeyCode = Keys.Enter Then
            KpGridW1.Grid.CurrentCell.Value = txtRemarks.TextBox1.Text
            ' Marking the key handled and suppressed keeps Enter away from the default handling of
            ' the text box and grid. EnterKey_NotValid is set on every committed Enter.
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True
            ' And binds tighter than Or, so the test reads (current column differs from ColNo and
            ' is not 75) or ColNo is beyond 75. Example: in column 3 with ColNo 5 the cursor goes
            ' to column 5, and in column 3 with no visible column to the right ColNo is 3 and
            ' control takes the wrap branch.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColNo And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColNo > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                ' With no visible column to the right, the cursor wraps to the first cell of the
                ' next row, if there is one.
                If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Recalculation runs only after the new text is in the cell and the editor is hidden.
            txtRemarks.Visible = False
            RecalculateGrid()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database. It clears the rows, then writes one row per item,
    ''' reference, job and record-type group that still has a positive pending quantity for
    ''' PartyCode, leaving out the current voucher.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim tmpCounter As Integer = 0
        Dim tmpCounter2 As Integer
        ' Clearing stops at the first row whose first cell is empty, and every column of each
        ' earlier row is set to Nothing. Example: with 6 filled rows and 4 query results, rows 0
        ' to 3 are refilled and rows 4 and 5 stay blank.
        For tmpCounter = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(tmpCounter).Cells(0).Value) = 0 Then Exit For
            For tmpCounter2 = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(tmpCounter).Cells(tmpCounter2).Value = Nothing
            Next
        Next


        Dim ClosingRs As New ADODB.Recordset
        ClosingRs.CursorLocation = CursorLocationEnum.adUseClient
        Dim RowNo As Integer = 0
        Dim tmpquery As String
        ' Voucher type 11 narrows the source rows to types 11 and 4, while other types accept rows
        ' of any type. Both queries group by item, reference, job and record type, keep groups
        ' whose summed v3 is above zero, and order by JobId. dd is a due date taken from a method
        ' 1 row with the same reference.
        If Vchtype = 11 Then
            tmpquery = "SELECT Refcode,JobID,MasterCode1, sum(v3) as tmq,sum(v8) as taq,sum(v13) as tsq,Rectype , (select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd   from VchJobDetails where (vchtype = 11 or vchtype = 4) and  vchcode <> " & Vchcode & "    and  mastercode2 =  " & PartyCode & "    group by mastercode1,Refcode,Jobid,rectype having sum(v3) > 0 order by JobId"
        Else
            tmpquery = "SELECT Refcode,JobID,MasterCode1, sum(v3) as tmq,sum(v8) as taq,sum(v13) as tsq,Rectype , (select top 1 DueDated from  VchJobDetails as v where v.refcode = VchJobDetails.refcode and method = 1) as dd  from VchJobDetails where  vchcode <> " & Vchcode & "    and  mastercode2 =  " & PartyCode & "   group by mastercode1,Refcode,Jobid,rectype having sum(v3) > 0 order by JobId"
        End If
        Dim PendingQty As Double = 0
        Dim tmpPendingQty As Double = 0
        ' The returned recordset replaces the client-side one created above.
        ClosingRs = GlobalConstant.C_EQ.RunSqlQueryReturn(tmpquery, 1)
        Do While Not ClosingRs.EOF
            ' Rows are indexed, not added, so the grid needs at least as many rows as the query
            ' returns records.
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(CLng(ClosingRs.Fields("mastercode1").Value))
            ' The name is passed through ListMaster because the item-master load below reads it
            ' back from ListMaster.TextBox1.
            ListMaster.ListBox1.Text = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ItmName).Value
            ListMaster.TextBox1.Text = ListMaster.ListBox1.Text


            Dim udtItemMaster As GALRAZO.NewMasterService.udtMasterItem
            udtItemMaster = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 6, 0), "", False, 0, 9, DateTime.MinValue, 0)


            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(udtItemMaster.MainUnit))
            If udtItemMaster.MainUnit <> udtItemMaster.AltUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(udtItemMaster.AltUnit))
            If udtItemMaster.AltUnit <> udtItemMaster.SubUnit AndAlso udtItemMaster.MainUnit <> udtItemMaster.SubUnit Then txtUnit.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(udtItemMaster.SubUnit))


            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ItmName).Value = udtItemMaster.Name
            ' Only the summed v3 (tmq) goes into the grid, as the pending quantity, and
            ' ConsumedQty starts at zero.
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_PendingQty).Value = GlobalConstant.KPCurrencyFormat(CDbl(ClosingRs.Fields("tmq").Value), 2)
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_TotalAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_WastagePer).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_WastageQty).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_WastageAmt).Value = GlobalConstant.KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Remarks).Value = ""
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConsumedQty).Value = "0.00"


            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_MainQty).Value = "0.00"
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_AltQty).Value = "0.00"
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SubQty).Value = "0.00"

            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Unit).Value = udtItemMaster.MainUnitName
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_MainUnit).Value = udtItemMaster.MainUnitName
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_AltUnit).Value = udtItemMaster.AltUnitName
            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SubUnit).Value = udtItemMaster.SubUnitName

            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(CStr(udtItemMaster.AltConFact), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ' Uses the same label rules as the BOM expansion: alternate/main for type 0,
            ' main/alternate otherwise, then the four sub-unit types.
            If udtItemMaster.AltConType = 0 Then
                KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Unit).Value
            Else
                KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_AltUnit).Value
            End If

            KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(CStr(udtItemMaster.SubConFact), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            If udtItemMaster.subConType = 0 Then
                KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_AltUnit).Value
            ElseIf udtItemMaster.subConType = 1 Then
                KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SubUnit).Value
            ElseIf udtItemMaster.subConType = 2 Then
                KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Unit).Value
            ElseIf udtItemMaster.subConType = 3 Then
                KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(RowNo).Cells(GrdTag_SubUnit).Value

            End If

            RowNo = RowNo + 1
            ClosingRs.MoveNext()
            PendingQty = 0
        Loop
        ' The recordset is closed only if it is still open.
        If ClosingRs.State = ObjectStateEnum.adStateOpen Then ClosingRs.Close()
    End Sub

End Class
