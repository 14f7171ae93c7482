' Records how the current row of the consumed-items grid is split into storage bins when Enter is
' pressed in its quantity column, writing rows to the VchBinItem table keyed by FormID and a
' GridSrNo of 1000 plus the row index plus one. For a fixed set of voucher types it writes one row
' straight from the grid. Otherwise, when bins are enabled in configuration and on either material
' centre, it loads the row's units, quantities and centre codes into frmVchBinInfo, shows it
' modally, and may copy the dialog's quantities back into the grid. If bins don't apply, it writes
' one default-bin row. The grid, vchData.GridInfoConsumed (read at the same index as the grid
' row), the two material-centre text boxes and CompInfo.SubFormValid are the shared state, and
' each write deletes the row's old entry before inserting.
Imports GALRAZO.DenUtility
Imports GALRAZO.StrTable

Partial Public Class frmInventryVch_ReStr
    ''' <summary>
    ''' Acts only when the current cell is in the GrdTag_Qty column; the row it works on is always
    ''' the grid's current row, and any other column leaves the method without touching data.
    ''' </summary>
    Private Sub EnterKeyGrdTag_Qty_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            ' With the second centre hidden, copying the first centre's text makes both lookups
            ' below resolve to the same centre. TmpMCMaster2 then mirrors TmpMCMaster1, and the
            ' dialog's source and target codes come out equal.
            If Not txtMatCent2.Visible Then txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text

            ' Both centre masters are loaded from the names typed in the boxes; only their
            ' EnableBin flags are read later, to decide whether the bin dialog is used.
            Dim TmpMCMaster1 As MasterStuctures.udtMasterMC = MasterStuctures.LoadMCMaster(GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0))
            Dim TmpMCMaster2 As MasterStuctures.udtMasterMC = MasterStuctures.LoadMCMaster(GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0))
            ' For these voucher types no dialog is shown; one bin entry per row is written
            ' straight from the grid, keyed by 1000 plus the grid row number plus one.
            If InventryVchtype = 26 Or InventryVchtype = 12 Or InventryVchtype = 31 Or InventryVchtype = 27 Or InventryVchtype = 13 Then
                ' Deleting first keeps re-entering the same row from leaving two bin entries for
                ' one GridSrNo; for the third grid row (index 2) the key is 1003.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & " ", 1)
                ' The hidden second centre marks a single-centre voucher, so both bin columns get
                ' the default bin of the row's own material centre.
                If txtMatCent2.Visible = False Then
                    ' Each quantity is the base plus free quantity of that unit, so a MainQty of
                    ' 10 with FreeMU 2 stores 12. NetAmt is written into three columns, then two
                    ' zeros follow. CDbl raises InvalidCastException on an empty or non-numeric
                    ' cell, so these cells must already hold numbers. The centre code comes from
                    ' vchData as it stands, not from the text box.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' Two-centre case: the first bin is the default of the row's centre, and the
                    ' second is the default bin looked up from vchData.Party, not from the second
                    ' text box.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            Else
                ' The dialog is used only when bins are on in the global configuration and at
                ' least one of the two centres has bins enabled; otherwise control falls to the
                ' default-bin write below.
                If GlobalConstant.ConfInventoryVij.EnableBin And (TmpMCMaster1.EnableBin Or TmpMCMaster2.EnableBin) Then

                    ' Builds the dialog's header. Type 8 names the centres as consumption and
                    ' production, type 5 names them as source and target, and the rest show one
                    ' centre.
                    If InventryVchtype = 8 Then
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; " & "Consumption MC : " & txtMatCent.TextBox1.Text & " ; " & "Production MC : " & txtMatCent2.TextBox1.Text
                    ElseIf InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 8 Then
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; " & "Source Material Centre : " & txtMatCent.TextBox1.Text & " ; " & "Target Material Centre : " & txtMatCent2.TextBox1.Text
                    Else
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; " & "Material Centre : " & txtMatCent.TextBox1.Text
                    End If
                    ' Chooses how many units the dialog shows. When all three units match, it
                    ' shows main only, for example "Main Qty : 5 Kg". When alt equals sub but
                    ' differs from main, it shows main and alt. Otherwise it shows all three.
                    ' Every combination of units sets the label.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")"
                    ElseIf KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, GlobalConstant.ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")" & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & " " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & ") "
                    End If
                    ' The flag is cleared before the dialog opens. A value still False after it
                    ' closes sends the method out at the check that follows the dialog.
                    CompInfo.SubFormValid = False
                    frmVchBinInfo.Vchtype = vchData.VchType
                    frmVchBinInfo.Vchcode = vchData.VchCode
                    frmVchBinInfo.Dated = vchData.VchDate
                    ' ZeroMainQty is only ever set to True here. Because the form is disposed
                    ' after each use, its next access builds a fresh default instance, so the flag
                    ' does not carry over between rows.
                    If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 0 Then
                        frmVchBinInfo.ZeroMainQty = True
                    End If
                    ' From here the row's units, quantities, amount and conversion settings for
                    ' the alt and sub units are copied into the dialog. The dialog needs them to
                    ' split the quantity across bins.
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
                    ' Uses the same key as the direct writes, so rows the dialog saves replace the
                    ' ones written by the other paths for this grid row.
                    frmVchBinInfo.GridSrNo = 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1
                    frmVchBinInfo.MCCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    frmVchBinInfo.TargetMCCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    ' For types 8 and 6 the centres are swapped, taking the source from the second
                    ' box and the target from the first. All other types keep the first box as
                    ' source.
                    If InventryVchtype = 8 Or InventryVchtype = 6 Then
                        frmVchBinInfo.MCCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                        frmVchBinInfo.TargetMCCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    Else
                        frmVchBinInfo.MCCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                        frmVchBinInfo.TargetMCCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    End If

                    ' Assumes GridInfoConsumed is indexed in step with the grid rows; a mismatch
                    ' would send another row's item code to the dialog.
                    frmVchBinInfo.ItemMasterCode = vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode
                    frmVchBinInfo.Vchcode = vchData.VchCode
                    frmVchBinInfo.FormID = FormID
                    ' Modal with this form as owner, so the code below runs only after the user
                    ' closes the dialog.
                    frmVchBinInfo.ShowDialog(Me)
                    ' The dialog's quantities are copied back only when the row had no main
                    ' quantity. Val turns a blank or non-numeric cell into 0, so such a cell also
                    ' takes the dialog's figures, while a quantity the user typed is kept.
                    If Val(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                        ' The displayed Qty column and the MainQty cell both receive the dialog's
                        ' main quantity rounded to the configured quantity decimals.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        'RETAIN ONLY CONFIG QTY DECIMAL IN MAIN QTY IF ITEM IS OF BIN ENABLE....................................................................................
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        'end RETAIN ONLY CONFIG QTY DECIMAL IN MAIN QTY IF ITEM IS OF BIN ENABLE................................................................................
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        ' Each unit keeps its own configured decimal count, so alt and sub
                        ' quantities may round differently from main.
                        KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    ' The save button is re-enabled whatever the dialog's outcome.
                    frmVchBinInfo.Dispose()
                    cmdSave.Enabled = True
                    If CompInfo.SubFormValid = False Then Exit Sub
                Else
                    ' Reaching here means either configuration bins are off or neither centre has
                    ' bins enabled, and either case passes this test.
                    If Not GlobalConstant.ConfInventoryVij.EnableBin Or Not TmpMCMaster1.EnableBin Then
                        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & " ", 1)
                        ' Unlike the direct path, this branch first refreshes the row's material
                        ' centre from the first text box, so the inserted row reflects the centre
                        ' currently chosen.
                        vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode = GlobalConstant.C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                        If txtMatCent2.Visible = False Then
                            ' Same layout as the direct single-centre insert: both bin columns
                            ' take the centre's default bin, and each quantity includes its free
                            ' quantity.
                            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                        Else
                            ' Two-centre variant: the second bin column comes from the default bin
                            ' looked up from vchData.Party.
                            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + KpGridConsumed.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
