' Copies a process bill of materials into the KpGridW1 grid, one grid row for each 'Input Goods'
' line, starting at a row chosen by the caller. Each BOM line's item is loaded, and its names,
' units, conversion factors, purchase prices, scaled quantities and up to five parameters are
' written into the row. The form stays disabled until the loop ends. The ByRef row counter is
' returned pointing just past the last row filled.
Imports System.Data.OleDb
Imports CybeVia.Master_NavigationModules
Imports BarcodeLib
Imports System.Drawing.Printing

Partial Public Class frmRawMaterial
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Resolves tmpBomName to a BOM master, then fills rows tmpRow onward; those rows must already
    ''' exist in the grid. F4MainQty is the output quantity the BOM is scaled to. ProcessCode 0
    ''' selects input lines from every process, and any other value selects only that process.
    ''' </summary>
    Private Sub F4ProcessBomSetting(ByRef tmpBomName As String, ByRef tmpRow As Integer, Optional ByVal F4MainQty As Double = 1, Optional ByVal ProcessCode As Long = 1443)

        Dim tmpBOMMaster As udtMasterProcessBOM
        Dim RsTmpList As ADODB.Recordset
        Dim tmpCode As Long
        ' The name is turned into a master code, and that code is what the process BOM master is
        ' loaded by; its MasterCode and Qty drive the queries and scaling below.
        tmpBOMMaster = LoadProcessBOMMaster(C_MS.MasterName2Code(tmpBomName, 208, tmpCode), "")
        ' Keeps the user from editing the grid while rows are written; it is turned back on once
        ' every BOM line is copied.
        Me.Enabled = False
        RsTmpList = New ADODB.Recordset

        ' Both queries order by Srno, so grid rows follow the BOM's own line order.
        If ProcessCode = 0 Then
            ' Mode ALL
            RsTmpList = C_EQ.RunSqlQueryReturn("SELECT * FROM ProcessBomMaster where MasterCode = " & tmpBOMMaster.MasterCode & "  and   ModeType = 'Input Goods'  order by Srno ", 1)

        Else
            ' Mode Specific
            RsTmpList = C_EQ.RunSqlQueryReturn("SELECT * FROM ProcessBomMaster where MasterCode = " & tmpBOMMaster.MasterCode & "  and   ModeType = 'Input Goods' and processcode = " & ProcessCode & " order by Srno ", 1)
        End If


        Dim TmpRsMItem As GALRAZO.NewMasterService.udtMasterItem


        ' Each pass fills exactly one grid row and then advances tmpRow, so N BOM lines occupy N
        ' consecutive rows.
        While Not RsTmpList.EOF
            TmpRsMItem = C_NMS.LoadItemMaster(RsTmpList("ItemCode").Value, "", False, 0, 9, Date.MinValue, 0)

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name((RsTmpList.Fields("ItemCode").Value))
            ' Moving the current cell to this row is what makes CurrentRow.Index equal tmpRow in
            ' the conversion checks further down.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)

            ' The unit picker lists the main unit, then the alternate unit if it differs from
            ' main, then the sub unit if it differs from the alternate (not from main).
            txtUnit.ListBox1.Items.Clear()
            txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(TmpRsMItem.MainUnit))
            If TmpRsMItem.MainUnit <> TmpRsMItem.AltUnit Then txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(TmpRsMItem.AltUnit))
            If TmpRsMItem.AltUnit <> TmpRsMItem.SubUnit Then txtUnit.ListBox1.Items.Add(C_MS.MasterCode2Name(TmpRsMItem.SubUnit))


            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = TmpRsMItem.Name
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value = TmpRsMItem.MainUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainUnit).Value = TmpRsMItem.MainUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value = TmpRsMItem.AltUnitName
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value = TmpRsMItem.SubUnitName

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(TmpRsMItem.AltConFact, ConfInventoryVij.AltQtyDecimal)
            ' The type text records the direction of the factor: type 0 gives "Alt/Main", any
            ' other value gives "Main/Alt". The recalculation below matches on this text.
            If TmpRsMItem.AltConType = 0 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
            Else
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
            End If

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(TmpRsMItem.SubConFact, ConfInventoryVij.SubUnitDecimal)
            ' Sub-unit types 0 to 3 give "Sub/Alt", "Alt/Sub", "Sub/Main" and "Main/Sub"; any
            ' other value leaves the cell unchanged.
            If TmpRsMItem.subConType = 0 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value
            ElseIf TmpRsMItem.subConType = 1 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
            ElseIf TmpRsMItem.subConType = 2 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value
            ElseIf TmpRsMItem.subConType = 3 Then
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubUnit).Value
            End If

            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(TmpRsMItem.MainPurPrice, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(TmpRsMItem.AltPurPrice, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(TmpRsMItem.SubPurPrice, 2)
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)


            ' Quantities are per unit of the BOM's own output, times the requested amount.
            ' Example: BOM Qty 10, line Qty 25, F4MainQty 4 gives 25 / 10 × 4 = 10.00.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = KPCurrencyFormat((RsTmpList.Fields("Qty").Value / tmpBOMMaster.Qty) * F4MainQty, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = KPCurrencyFormat((RsTmpList.Fields("Qty").Value / tmpBOMMaster.Qty) * F4MainQty, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((RsTmpList.Fields("AltQty").Value / tmpBOMMaster.Qty) * F4MainQty, 2)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((RsTmpList.Fields("SubQty").Value / tmpBOMMaster.Qty) * F4MainQty, 2)

            ' This replaces the main-unit purchase price written above, so BOM rows end with a
            ' zero main list price.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(0, 2)


            ' Recomputes AltQty from MainQty, replacing the scaled BOM value. "Alt/Main"
            ' multiplies and "Main/Alt" divides. Example: MainQty 10 and factor 12 give 120 or
            ' 0.833.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            End If
            ' SubQty is derived from AltQty for "Sub/Alt" (multiply) and "Alt/Sub" (divide), and
            ' from MainQty for "Sub/Main" and "Main/Sub". Because these checks run after the
            ' alternate quantity is updated, the Alt-based cases use the new AltQty.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            End If

            ' Lets the grid repaint while the form is disabled and the loop is still running.
            System.Windows.Forms.Application.DoEvents()

            Dim rs2 As ADODB.Recordset
            rs2 = New ADODB.Recordset

            ' Parameters are keyed by the line's Srno minus one, so line Srno 3 reads GridSrNo 2.
            ' TOP 1 means at most one record is copied; if none is found, the row's parameter
            ' cells are left as they were.
            rs2 = C_EQ.RunSqlQueryExecute("SELECT top 1 *  FROM ProcessBomParameter  where   GridSrNo = " & (RsTmpList.Fields("srno").Value) - 1 & "  and Mastercode =" & tmpBOMMaster.MasterCode & " order by Srno ", 1, 0, "")
            While Not rs2.EOF
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par1).Value = rs2.Fields("P1").Value
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par2).Value = rs2.Fields("P2").Value
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par3).Value = rs2.Fields("P3").Value
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par4).Value = rs2.Fields("P4").Value
                KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Par5).Value = rs2.Fields("P5").Value
                rs2.MoveNext()
            End While
            ' Because tmpRow is ByRef, the caller gets back the first row after the BOM block,
            ' ready for further entries.
            tmpRow = tmpRow + 1

            RsTmpList.MoveNext()
        End While
        ' Done only after the final BOM line; the DoEvents after it flushes the repaint.
        Me.Enabled = True
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
