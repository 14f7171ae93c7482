' Handles Enter on a voucher grid's quantity column by deciding how that row's stock is spread
' over storage bins. For some voucher types, or when bins are not in use, it replaces the row's
' entries in the temporary VchBinItem table with one entry that uses each material centre's
' default bin. Otherwise it loads frmVchBinInfo from the grid row and voucher header, shows it
' modally, and writes the quantities it returns back into the grid. VchBinItem entries are keyed
' by FormID plus a 1-based GridSrNo, so each grid row owns its own set. WaitAsyncEnterResponse is
' cleared on both exit paths.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works only on the row given by GridRowIndex, and only when the grid's current cell is in the
    ''' quantity column; any other column falls straight through to the closing steps.
    ''' </summary>
    Private Sub EnterKeyGrdTag_Qty(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' MCMaster holds the second material centre when txtMatCent2 is shown and the first one
        ' otherwise; MCMaster1 always holds the first. The bin dialog is offered when either of
        ' them has bins enabled.
        Dim MCMaster As MasterStuctures.udtMasterMC
        Dim MCMaster1 As MasterStuctures.udtMasterMC
        '========================================Currrent cell
        With KpGridW1
            If .Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
                ' With a single visible material centre, its name is mirrored into the hidden
                ' second box, so the later lookups that read txtMatCent2 still find a valid
                ' location.
                If txtMatCent2.Visible = False Then
                    txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text
                End If
                ' For these voucher types no dialog is shown; the row's bin data is always rebuilt
                ' from defaults.
                If InventryVchtype = 26 Or InventryVchtype = 31 Or InventryVchtype = 27 Or InventryVchtype = 13 Then
                    ' The existing entries for this row are deleted before the insert, so pressing
                    ' Enter again replaces the row's bin data instead of adding duplicates.
                    ' GridSrNo is the row index plus one; for example, row index 2 is stored as
                    ' GridSrNo 3.
                    C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & GridRowIndex + 1 & " ", 1)
                    If txtMatCent2.Visible = False Then
                        ' Source and target bin are both the default bin of the row's material
                        ' centre. Each quantity includes its free part: main 10 with free 2 is
                        ' stored as 12, and the same applies to alt and sub. NetAmt is written
                        ' into all three amount columns, followed by two zeros. A blank string in
                        ' any of these cells makes CDbl throw.
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    Else
                        ' With a second material centre shown, the target bin is the default bin
                        ' looked up from vchData.Party instead of from the row's material centre;
                        ' everything else matches the single-centre insert.
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    End If

                Else
                    ' The global bin setting must be on before any material centre is checked;
                    ' when it is off, the outer Else writes the default entry.
                    If ConfInventoryVij.EnableBin = True Then
                        If txtMatCent2.Visible = False Then
                            MCMaster = LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0))
                            MCMaster1 = MCMaster
                        Else
                            ' The second box supplies MCMaster and the first box supplies
                            ' MCMaster1. The names are resolved to location codes with
                            ' C_MS.MasterName2Code before the masters are loaded.
                            MCMaster = LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location, 0))
                            MCMaster1 = LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0))
                        End If

                        ' The dialog opens if at least one of the two centres has bins enabled, so
                        ' a transfer where only one side uses bins still goes through it.
                        If ConfInventoryVij.EnableBin = True And (MCMaster.EnableBin = True Or MCMaster1.EnableBin = True) Then
                            If InventryVchtype = 8 Then
                                ' Type 8 is caught here first, so the following ElseIf applies its
                                ' source/target wording only to types 5, 31 and 6.
                                frmVchBinInfo.lblItem.Text = "Item : " & .Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value & " ; Consumption MC : " & txtMatCent.TextBox1.Text & " ; Production MC : " & txtMatCent2.TextBox1.Text
                            ElseIf InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 8 Or InventryVchtype = 6 Then
                                frmVchBinInfo.lblItem.Text = "Item : " & .Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value & " ; Source Material Centre : " & txtMatCent.TextBox1.Text & " ; Target Material Centre : " & txtMatCent2.TextBox1.Text
                            Else
                                frmVchBinInfo.lblItem.Text = "Item : " & .Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value & " ; Material Centre : " & txtMatCent.TextBox1.Text
                            End If


                            'FOR SINGLE UNIT
                            If .Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = .Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And .Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = .Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                                ' All three units match, so only the main quantity is shown in the
                                ' dialog header.
                                frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & .Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value

                            ' The alternate and sub units match but differ from the main unit, so
                            ' the main quantity is shown with the alternate quantity in brackets,
                            ' each using its own decimal setting.
                            ElseIf .Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value <> .Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And .Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = .Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                                frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & .Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & .Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")"
                            Else
                                ' Reached when the units are neither all equal nor alt-equals-sub;
                                ' the alternate and sub quantities are then both appended in
                                ' brackets.
                                If .Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value <> .Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                                    frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & .Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & .Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")" & " (" & GlobalConstant.KPQuantityFormat(.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, ConfInventoryVij.SubUnitDecimal) & " " & .Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & ") "
                                End If

                            End If

                            ' Reset before the dialog opens, so a value left by an earlier
                            ' sub-form cannot carry over. It is checked again after the dialog
                            ' closes.
                            CompInfo.SubFormValid = False
                            frmVchBinInfo.Vchtype = vchData.VchType
                            frmVchBinInfo.Vchcode = vchData.VchCode
                            frmVchBinInfo.Dated = vchData.VchDate
                            ' ZeroMainQty is only ever set to True here, never back to False. The
                            ' zero check decides whether the dialog's quantities later replace the
                            ' main quantity.
                            If .Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Then
                                frmVchBinInfo.ZeroMainQty = True

                            End If
                            frmVchBinInfo.VchBinType = True
                            frmVchBinInfo.MainUnit = .Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
                            frmVchBinInfo.AltUnit = .Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value
                            frmVchBinInfo.SubUnit = .Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value
                            frmVchBinInfo.MainQty = .Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
                            frmVchBinInfo.AltQty = .Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value
                            frmVchBinInfo.SubQty = .Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value
                            frmVchBinInfo.MainAmount = .Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value

                            ' Conversion types and factors for the alternate and sub units are
                            ' passed along so the dialog can convert between units the same way
                            ' the grid does.
                            frmVchBinInfo.tmpAltContype = .Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value
                            frmVchBinInfo.tmpSubContype = .Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value
                            frmVchBinInfo.tmpConFAU = .Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value
                            frmVchBinInfo.tmpConFSU = .Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value

                            ' Uses the same 1-based GridSrNo as the VchBinItem inserts, so the
                            ' dialog works on the same entries for this row.
                            frmVchBinInfo.GridSrNo = GridRowIndex + 1
                            ' For types 8 and 6 the two material centres are swapped: the second
                            ' box becomes MCCode and the first becomes TargetMCCode.
                            If InventryVchtype = 8 Or InventryVchtype = 6 Then
                                frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location, 0)
                                frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0)
                            Else
                                frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0)
                                frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location, 0)
                            End If
                            frmVchBinInfo.ItemMasterCode = vchData.GridInfo(GridRowIndex).ItemCode
                            frmVchBinInfo.FormID = FormID

                            ' Modal, with this form as owner, so execution waits here until the
                            ' bin dialog closes.
                            frmVchBinInfo.ShowDialog(Me)

                            ' The dialog's main quantity is copied into both the Qty and MainQty
                            ' cells only when the row was entered with a zero main quantity; a
                            ' non-zero main quantity typed in the grid is kept.
                            If Val(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) = 0 Then
                                .Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                                .Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                                .Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
                                .Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)
                            End If

                            ' Alternate and sub quantities are always taken from the dialog, even
                            ' when the main quantity was kept.
                            .Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
                            .Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)

                            ' The row's settings are refreshed from the net amount column after
                            ' its quantity cells have changed.
                            UpdateRowSetting(GridRowIndex, GrdTag_NetAmt, 0)
                            ' Every read of the dialog's properties happens above this line; none
                            ' can follow the Dispose.
                            frmVchBinInfo.Dispose()
                            cmdSave.Enabled = True
                            ' If the flag is still False after the dialog, the method leaves early
                            ' after clearing WaitAsyncEnterResponse, which skips the closing
                            ' DoEvents.
                            If CompInfo.SubFormValid = False Then
                                WaitAsyncEnterResponse = False
                                Exit Sub
                            End If
                        Else
                            ' Here the global setting is on but neither centre has bins enabled,
                            ' so this condition holds and the default-bin entry is written just as
                            ' for the listed voucher types.
                            If ConfInventoryVij.EnableBin = False Or MCMaster.EnableBin = False Then
                                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & GridRowIndex + 1 & " ", 1)
                                If txtMatCent2.Visible = False Then
                                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                                Else
                                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                                End If

                            End If
                        End If
                    Else
                        ' Bins are off globally, so the row gets the same delete-then-insert
                        ' default entry, again choosing the target bin from vchData.Party when the
                        ' second material centre is shown.
                        If ConfInventoryVij.EnableBin = False Then
                            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & GridRowIndex + 1 & " ", 1)
                            If txtMatCent2.Visible = False Then
                                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                            Else
                                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                            End If

                        End If
                    End If

                End If
            End If
        End With
        ' Cleared on the normal path as well, including when the current cell was not the quantity
        ' column. DoEvents then lets pending UI messages run before control returns to the caller.
        WaitAsyncEnterResponse = False
        Application.DoEvents()
    End Sub


End Class
