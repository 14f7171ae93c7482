' When the BOM quantity box is validated, the work order grid is rebuilt from the selected process
' BOM master, one grid row per BOM detail row. Each detail's main quantity is scaled to the
' entered BOM quantity, and the item's unit conversions then derive the alternate and sub
' quantities. Each row's bin allocation is rewritten in VchBinItem under this form's FormID and
' the row's 1-based serial number. Each row's parameter and row settings are then refreshed. After
' every row is filled, the grid is recalculated and recoloured.
Imports GALRAZO
Imports CybeVia.NewGlobalConstant
Imports GALRAZO.ServiceSetup
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Object
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the textbox's custom Text_Validate event, not the standard Validating event, so only
    ''' the sender is passed in.
    ''' </summary>
    Private Sub txtBomQty_Text_Validate(ByVal sender As Object) Handles txtBomQty.Text_Validate
        ' The rebuild is skipped only when the quantity is unchanged and row 0 already holds an
        ' item. A changed quantity, or an empty first row, always rebuilds the grid. VB's And
        ' evaluates both sides.
        If tmpBomQty_beforeChange = txtBomQty.TextBox1.Text And KpGridW1.Grid.Rows(0).Cells(GrdTag_Item).Value <> Nothing Then
            Exit Sub
        End If
        ' The quantity is stored before the rebuild, so a repeat validate with the same text exits
        ' at the check above once row 0 is filled.
        tmpBomQty_beforeChange = txtBomQty.TextBox1.Text
        ' The process BOM name typed in txtProcessBom is turned back into its master code, and the
        ' full BOM (header quantity plus detail rows) is loaded for this form.
        Dim ProcessDetails As MasterStuctures.udtMasterProcessBOM = LoadProcessBOMMaster(C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, 208, 0), FormID)

        ' Grid row i is written from detail i directly, so the grid must already have at least as
        ' many rows as the details being copied.
        For i As Integer = 0 To UBound(ProcessDetails.udtMasterProcessBOMGridDetails) - 1
            ' A detail whose MasterCode is 0 ends the filled part of the array, and no later
            ' details are read.
            If ProcessDetails.udtMasterProcessBOMGridDetails(i).MasterCode = 0 Then Exit For

            ' In each code-to-label chain below, a code outside the listed values leaves that
            ' cell's earlier text untouched.
            If ProcessDetails.udtMasterProcessBOMGridDetails(i).WorkAreaCode = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_WorkArea).Value = "In-house"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).WorkAreaCode = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_WorkArea).Value = "OS.Job Work"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).WorkAreaCode = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_WorkArea).Value = "Open Area"
            End If

            If ProcessDetails.udtMasterProcessBOMGridDetails(i).ModeTypeCode = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Output Goods"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).ModeTypeCode = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Input Goods"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).ModeTypeCode = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Issued"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).ModeTypeCode = 4 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Received"
            End If

            If ProcessDetails.udtMasterProcessBOMGridDetails(i).ItemType = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Raw Material"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).ItemType = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Semi FG (Previous Process)"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).ItemType = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Stock"
            ElseIf ProcessDetails.udtMasterProcessBOMGridDetails(i).ItemType = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Next Process"
            End If

            If ProcessDetails.udtMasterProcessBOMGridDetails(i).BaseItem = True Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BaseItem).Value = "Y"
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BaseItem).Value = "N"
            End If

            ' Each row's process is looked up separately to show its name and sequence number.
            Dim ProcessNameCol As MasterStuctures.udtMasterProcess = LoadProcessMaster(ProcessDetails.udtMasterProcessBOMGridDetails(i).ProcessCode)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ProcessName).Value = ProcessNameCol.Name

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ProcessSquence).Value = ProcessNameCol.ProcessSquence
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Item).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).ItemCode)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).MC)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_StkMC).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).ProcessMC)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).Bin)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).Unit)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_remarks1).Value = ProcessDetails.udtMasterProcessBOMGridDetails(i).Remark
            KpGridW1.Grid.Rows(i).Cells(GrdTag_remarks2).Value = ProcessDetails.udtMasterProcessBOMGridDetails(i).Remark1



            ' The item master supplies the unit names and conversion factors used in the With
            ' block.
            Dim Resultarr As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(ProcessDetails.udtMasterProcessBOMGridDetails(i).ItemCode, KpGridW1.Grid.Rows(i).Cells(GrdTag_Item).Value, True, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
            With Resultarr
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = .MainUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = .AltUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = .SubUnitName


                ' The BOM quantity is scaled by the ratio of entered quantity to the BOM header
                ' quantity. For example, a detail quantity of 4 on a BOM of 10, with 25 entered,
                ' gives 4 * 25 / 10 = 10.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(ProcessDetails.udtMasterProcessBOMGridDetails(i).MainQty * txtBomQty.TextBox1.Text / ProcessDetails.Qty, ConfInventoryVij.QtyDecimal)
                ' Alt and sub quantities start as the unscaled detail quantity. They keep that
                ' value only if none of the conversion branches further down matches.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(ProcessDetails.udtMasterProcessBOMGridDetails(i).MainQty, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(ProcessDetails.udtMasterProcessBOMGridDetails(i).MainQty, ConfInventoryVij.SubUnitDecimal)
                If ProcessDetails.udtMasterProcessBOMGridDetails(i).Wastage > 0 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(ProcessDetails.udtMasterProcessBOMGridDetails(i).Wastage, 2)
                Else

                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Wastage).Value = KPCurrencyFormat(0, 2)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_LabourCharges).Value = ProcessDetails.udtMasterProcessBOMGridDetails(i).LabourCharges

                KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageUnit).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).Unit)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).Worker)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(ProcessDetails.udtMasterProcessBOMGridDetails(i).Machine)

                Select Case ProcessDetails.udtMasterProcessBOMGridDetails(i).WastageType
                    Case 0
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Percentage"
                    Case 1
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Lumsum"
                    Case 2
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Per Main Qty."
                    Case 3
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Per Alt. Qty."
                    Case 4
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Per Sub Qty."
                End Select
                ' The conversion factors are written into cells first, because the alt and sub
                ' quantity formulas below read them back from the grid.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(.AltConFact, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(.SubConFact, ConfInventoryVij.SubUnitDecimal)

                ' The factor label is built as "numerator/denominator" unit names. AltConType 0
                ' yields Alt/Main and any other value yields Main/Alt.
                If .AltConType = 0 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
                End If
                If .subConType = 0 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
                ElseIf .subConType = 1 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
                ElseIf .subConType = 2 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
                ElseIf .subConType = 3 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
                End If
                ' The label just built decides the direction. Alt/Main multiplies the main
                ' quantity by the factor, while Main/Alt divides by it; for example, main 100 Kg
                ' with a "Kg/Bag" factor of 50 gives 2 Bag. If the alt and main unit names are
                ' identical, both labels match and the multiply branch wins.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                End If
                ' Sub types 0 and 1 convert from the alt quantity computed just above, so the alt
                ' step must run first. Types 2 and 3 convert from the main quantity.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                End If

                KpGridW1.Grid.Rows(i).Cells(GrdTag_ParamYesNo).Value = ProcessDetails.udtMasterProcessBOMGridDetails(i).ParamYesNo
                ' Qty takes whichever of main, alt or sub quantity is in the BOM's own unit,
                ' matched by unit name with main checked first. If no name matches, Qty is not
                ' changed.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value
                End If
                ' The item's master code is stored on the voucher row here, because the VchBinItem
                ' insert below reads it from vchData.
                vchData.GridInfoWorkOrder(i).ItemCode = .MasterCode
            End With

            ' Deleting before inserting keeps a single VchBinItem row per FormID and grid serial
            ' number, even when the quantity is validated many times. Single quotes in FormID are
            ' doubled for the SQL literal.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where " & _
                                       "  FormID='" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & (i + 1) & " ", 1)

            ' The BOM bin code is written into both bin columns. The main, alt and sub quantities
            ' go in as the grid's converted values, and the remaining columns are zeros.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & i + 1 & ", 1" & _
                                     " ," & vchData.GridInfoWorkOrder(i).ItemCode & " ," & ProcessDetails.udtMasterProcessBOMGridDetails(i).MC & "," & _
                                     ProcessDetails.udtMasterProcessBOMGridDetails(i).Bin & "," & ProcessDetails.udtMasterProcessBOMGridDetails(i).Bin & "," & _
                                     CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & "," & _
                                     0 & "," & 0 & "," & 0 & ",0,0) ", 1)

            ' Row parameters are set from the BOM codes and the converted grid quantities. The
            ' stock MC is re-resolved from the name shown in the grid rather than taken from the
            ' BOM detail.
            F4Bom_ParameterSetting(ProcessDetails.udtMasterProcessBOMGridDetails(i).ItemCode, _
                                                ProcessDetails.udtMasterProcessBOMGridDetails(i).MC, _
                                                C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_StkMC).Value, 11, 0), _
                                                ProcessDetails.udtMasterProcessBOMGridDetails(i).Bin, _
                                                i + 1, _
                                                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value, _
                                                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value, _
                                                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value, _
                                                "", "", "", "", "", _
                                                ProcessDetails.udtMasterProcessBOMGridDetails(i).ProcessCode, ProcessDetails.udtMasterProcessBOMGridDetails(i).WorkAreaCode, ProcessDetails.udtMasterProcessBOMGridDetails(i).ModeTypeCode, -1100, "")

            ' Row settings are refreshed against the main quantity column for this row.
            UpdateRowSetting(i, GrdTag_MainQty, 0)
        Next
        ' Recalculation and recolouring run once, after all rows are written, so they see the
        ' complete rebuilt grid.
        RecalculateGrid()
        ChangeGridColor()
        ' The selection back colour is set to the current cell's own back colour, so the
        ' highlighted cell keeps its row colour. This needs a current row and cell to exist.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Style.BackColor
    End Sub

End Class
