' Handles the Enter key on the quantity column of an inventory voucher's consumed-items grid by
' keeping that row's bin allocation in the temporary VchBinItem table. For some voucher types, or
' when bin tracking is off, it rewrites the row's single bin line from the grid's quantities, free
' quantities and net amount. When bin tracking is on for either material centre, it loads the row
' into the bin-detail dialog and shows it modally. It reads the grid row and the
' vchData.GridInfoConsumed entry at the same index, so the two must stay aligned, and it keys bin
' lines by FormID and 1000 plus the 1-based row number.
#Region "Imports"
Imports System.IO.Ports
Imports System.Data.Odbc
Imports System.Object
Imports System.Drawing.Printing
Imports GALRAZO
Imports System.Management

#End Region

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when the current cell is in the quantity column; Enter on any other column does
    ''' nothing here.
    ''' </summary>
    Private Sub EnterKeyGrdTag_Qty_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            ' With the second centre box hidden, its text is made to match the first. The udtMC2
            ' lookup and the dialog's target centre then resolve to the same centre as the source.
            If txtMatCent2.Visible = False Then txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text


            Dim udtMC As udtMasterMC
            Dim udtMC2 As udtMasterMC

            ' Both names resolve to codes through the same lookup with argument 11. The two
            ' EnableBin flags read from these records, together with the global switch, decide
            ' which branch runs below.
            udtMC = LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11))
            udtMC2 = LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11))
            ' These five voucher types always get a direct single-line bin entry and never open
            ' the bin dialog, even when bin tracking is enabled.
            If InventryVchtype = 26 Or InventryVchtype = 12 Or InventryVchtype = 31 Or InventryVchtype = 27 Or InventryVchtype = 13 Then
                ' Deleting before inserting means pressing Enter again on a row replaces its
                ' single bin line instead of adding a second one. As for every consumed row, the key
                ' is 1000 + the 1-based row number, so row index 2 gives GridSrNo 1003.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & " ")
                If txtMatCent2.Visible = False Then
                    ' The values go in table column order: FormID, row key, 1, item code, material
                    ' centre code, the centre's default bin twice, then main+free, alt+free and
                    ' sub+free quantities, the net amount three times, and two zeros. For example,
                    ' MainQty 10 with FreeMU 2 stores 12 as the main quantity.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                Else
                    ' This matches the hidden-box insert except for the second bin code. That code
                    ' comes from passing vchData.Party to the default-bin lookup, not from the
                    ' row's material centre.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                End If
            ElseIf GlobalConstant.ConfInventoryVij.EnableBin And (udtMC.EnableBin Or udtMC2.EnableBin) Then

                'Bin Entry
                If InventryVchtype = 8 Then
                    ' Type 8 labels the two centres as consumption and production. The dialog's
                    ' centre codes are swapped to match further down.
                    frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Consumption MC : " & txtMatCent.TextBox1.Text & " ; Production MC : " & txtMatCent2.TextBox1.Text
                ElseIf InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 8 Then
                    ' Type 5 reaches this wording, which names the first box as source and the
                    ' second as target.
                    frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Source Material Centre : " & txtMatCent.TextBox1.Text & " ; Target Material Centre : " & txtMatCent2.TextBox1.Text
                Else
                    frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Material Centre : " & txtMatCent.TextBox1.Text
                End If

                ' Picks how many units to show. If all three units are equal, only the main
                ' quantity is shown. If main differs from alt but alt equals sub, main and alt are
                ' shown. Otherwise all three are shown. For example, units Kg/Kg/Gm fail the first
                ' two tests and show all three quantities.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")"
                ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")" & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & ") "
                End If

                ' The flag is cleared before the dialog opens. After ShowDialog it can only be
                ' True if something during the dialog set it.
                CompInfo.SubFormValid = False

                frmVchBinInfo.Vchtype = vchData.VchType
                frmVchBinInfo.Vchcode = vchData.VchCode
                frmVchBinInfo.Dated = vchData.VchDate
                ' This is set only when the row's main quantity is zero, and the dialog then
                ' supplies the quantities copied back below.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0 Then
                    frmVchBinInfo.ZeroMainQty = True
                End If
                frmVchBinInfo.VchBinType = True
                frmVchBinInfo.MainUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmVchBinInfo.AltUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmVchBinInfo.SubUnit = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                frmVchBinInfo.MainQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmVchBinInfo.AltQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmVchBinInfo.SubQty = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmVchBinInfo.MainAmount = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
                frmVchBinInfo.tmpAltContype = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                frmVchBinInfo.tmpSubContype = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                frmVchBinInfo.tmpConFAU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                frmVchBinInfo.tmpConFSU = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
                ' Uses the same 1000 + 1-based row key as the VchBinItem lines, so the dialog
                ' works on this row's bin lines.
                frmVchBinInfo.GridSrNo = KpGridConsumed.Grid.CurrentRow.Index + 1 + 1000

                frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
                frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)
                ' For types 8 and 6, the second box is treated as the dialog's source centre and
                ' the first as its target. All other types use the boxes in screen order.
                If InventryVchtype = 8 Or InventryVchtype = 6 Then
                    frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)
                    frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
                Else
                    frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
                    frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)
                End If

                frmVchBinInfo.ItemMasterCode = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode
                frmVchBinInfo.Vchcode = vchData.VchCode
                frmVchBinInfo.FormID = FormID
                ' Runs modally, so nothing below executes until the user closes the dialog.
                frmVchBinInfo.ShowDialog(Me)
                ' A main quantity of zero, or text that Val reads as zero, means the dialog's
                ' quantities become the row's. The quantity and main-quantity cells both take the
                ' dialog's main quantity, and each value is rounded to its configured decimals.
                If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' The dialog is disposed only after its quantities have been read back into the
                ' grid.
                frmVchBinInfo.Dispose()
                cmdSave.Enabled = True
                ' This leaves the method early when the dialog did not mark the entry valid.
                If CompInfo.SubFormValid = False Then
                    Exit Sub
                End If
            ElseIf GlobalConstant.ConfInventoryVij.EnableBin = False Or udtMC.EnableBin = False Then
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & " ")
                ' The row's material centre is overwritten with the first box's centre before
                ' inserting, unlike the type-based branch, which keeps the row's existing centre.
                vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
                If txtMatCent2.Visible = False Then
                    ' This builds the same line as the type-based branch, but with the centre code
                    ' just assigned. When the second box is visible, the second bin code again
                    ' comes from vchData.Party.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                End If
            End If
        End If
    End Sub

End Class
