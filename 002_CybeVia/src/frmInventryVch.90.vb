' Handles Enter on the quantity column of a voucher grid row by recording the row's bin allocation
' in the VchBinItem table. The allocation is either one default-bin row written directly or the
' result of the modal bin-details dialog, which lets the user spread the quantity over bins. Both
' material-centre text boxes are first resolved into master records. Voucher types 26, 31, 27 and
' 13 always get the direct insert. Other types open frmVchBinInfo when bins are enabled both in
' configuration and for at least one centre, and its quantities are then copied back into the
' grid. WaitAsyncEnterResponse is cleared on each path that does work, so the pending Enter
' handling can continue.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing happens unless the current cell is in the GrdTag_Qty column. GridRowIndex is
    ''' zero-based, while the serial number stored in VchBinItem is GridRowIndex + 1, so grid row 0
    ''' is saved as GridSrNo 1.
    ''' </summary>
    Private Sub EnterKeyGrdTag_Qty(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            Dim MatInfo As MasterStuctures.udtMasterMC
            Dim MatInfo2 As MasterStuctures.udtMasterMC
            ' With the second box hidden, its text is copied from the first so both lookups
            ' succeed and point at the same centre. When it is visible, the roles swap: MatInfo
            ' comes from the second box and MatInfo2 from the first.
            If txtMatCent2.Visible = False Then
                txtMatCent2.TextBox1.Text = txtMatCent.TextBox1.Text
                ' Each centre name is turned into a code by MasterName2Code with type
                ' MATERIALCENTRE, and that code is passed to LoadMCMaster.
                MatInfo = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterType.MATERIALCENTRE, 0))
                MatInfo2 = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, MasterType.MATERIALCENTRE, 0))
            Else
                MatInfo = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, MasterType.MATERIALCENTRE, 0))
                MatInfo2 = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterType.MATERIALCENTRE, 0))
            End If
            ' These four voucher types never show the bin dialog; they always store the default
            ' single-bin entry.
            If InventryVchtype = 26 Or InventryVchtype = 31 Or InventryVchtype = 27 Or InventryVchtype = 13 Then

                ' Deleting first keeps one VchBinItem row per FormID and GridSrNo, so pressing
                ' Enter again on the same row replaces the entry instead of adding a duplicate.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & GridRowIndex + 1 & " ", 1)

                If txtMatCent2.Visible = False Then

                    ' The same default bin of the row's material centre is used for both bin
                    ' positions. Each stored quantity includes its free quantity, for example
                    ' MainQty 10 plus FreeMU 2 is written as 12, and the net amount is written
                    ' three times before the two trailing zeros.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                Else

                    ' This differs from the hidden-box insert only in the second bin position,
                    ' which is MasterMC2BinDefCode applied to vchData.Party instead of to the
                    ' row's material centre.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            Else
                ' The dialog path needs bins enabled in configuration and on at least one of the
                ' two centre masters.
                If ConfInventoryVij.EnableBin = True And (MatInfo.EnableBin = True Or MatInfo2.EnableBin = True) Then
                    ' Type 8 is matched first, so its caption names the consumption and production
                    ' centres. Types 5, 31 and 6 fall to the source and target caption below.
                    If InventryVchtype = 8 Then
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value & " ; Consumption MC : " & txtMatCent.TextBox1.Text & " ; Production MC : " & txtMatCent2.TextBox1.Text
                    ElseIf InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 8 Or InventryVchtype = 6 Then 'material Transmission
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value & " ; Source Material Centre : " & txtMatCent.TextBox1.Text & " ; Target Material Centre : " & txtMatCent2.TextBox1.Text
                    Else
                        frmVchBinInfo.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ItmName).Value & " ; Material Centre : " & txtMatCent.TextBox1.Text
                    End If

                    ' The quantity caption depends on unit equality. If all three units match,
                    ' only the main quantity is shown. If alt differs from main but equals sub,
                    ' main and alt are shown. If alt and sub differ, all three are shown, which
                    ' also covers main equal to alt with a different sub unit.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")" & " (" & KPQuantityFormat(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, ConfInventoryVij.SubUnitDecimal) & " " & KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & ") "
                    End If
                    ' Reset before showing the dialog so that a True left from an earlier dialog
                    ' cannot pass the validity check that follows it.
                    CompInfo.SubFormValid = False
                    frmVchBinInfo.Vchtype = vchData.VchType
                    frmVchBinInfo.Vchcode = vchData.VchCode
                    frmVchBinInfo.Dated = vchData.VchDate

                    ' A row whose main quantity is still zero is flagged for the dialog. After the
                    ' dialog, such a row takes all its quantities from it.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Then
                        frmVchBinInfo.ZeroMainQty = True
                    End If

                    frmVchBinInfo.VchBinType = True
                    frmVchBinInfo.MainUnit = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
                    frmVchBinInfo.AltUnit = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value
                    frmVchBinInfo.SubUnit = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value
                    frmVchBinInfo.MainQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
                    frmVchBinInfo.AltQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value
                    frmVchBinInfo.SubQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value
                    frmVchBinInfo.MainAmount = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
                    ' The row's conversion types and factors for the alternate and sub units go to
                    ' the dialog along with the quantities and net amount.
                    frmVchBinInfo.tmpAltContype = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value
                    frmVchBinInfo.tmpSubContype = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value
                    frmVchBinInfo.tmpConFAU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value
                    frmVchBinInfo.tmpConFSU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value
                    frmVchBinInfo.GridSrNo = GridRowIndex + 1
                    ' For types 8 and 6, MCCode comes from the second box and TargetMCCode from
                    ' the first. All other types use the first box as MCCode and the second as
                    ' TargetMCCode.
                    If InventryVchtype = 8 Or InventryVchtype = 6 Then  'jab bhi material consumption me bin info me jaye to uska material centre hmesha production material centre honga jabki bahar se jane par vo source material centre hota jo uper add kiye ye pavne ke hi samne humme 2 material centre kr kiye hai!! Aur hn dikhye kitne bhi ho, yah par dikhyenge humko kulle source material centres ki jarurat nahi hai
                        frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, MasterType.MATERIALCENTRE, 0)
                        frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterType.MATERIALCENTRE, 0)
                    Else
                        frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, MasterType.MATERIALCENTRE, 0)
                        frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, MasterType.MATERIALCENTRE, 0)
                    End If
                    frmVchBinInfo.ItemMasterCode = vchData.GridInfo(GridRowIndex).ItemCode
                    frmVchBinInfo.FormID = FormID
                    ' Modal with this form as owner. Everything below runs after the dialog closes
                    ' and reads the values it left in its properties.
                    frmVchBinInfo.ShowDialog(Me)
                    ' Val treats empty or non-numeric text as 0, so a blank main quantity also
                    ' takes the main, alt and sub quantities from the dialog.
                    If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) = 0 Then
                        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    ' Alt and sub quantities are overwritten from the dialog even when main
                    ' quantity was already entered, so main may keep the typed value while alt and
                    ' sub change.
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)
                    ' UpdateRowSetting is called for this row with the net-amount column, after
                    ' the new quantities are in the cells.
                    UpdateRowSetting(GridRowIndex, GrdTag_NetAmt, 0)
                    ' The dialog is disposed only after every value needed from it has been copied
                    ' into the grid.
                    frmVchBinInfo.Dispose()
                    cmdSave.Enabled = True
                    ' If the dialog did not set SubFormValid, the procedure leaves here, after the
                    ' grid has already been updated. The flag is cleared now because the common
                    ' ending at the bottom is skipped.
                    If Not CompInfo.SubFormValid Then
                        WaitAsyncEnterResponse = False
                        Exit Sub
                    End If
                Else
                    ' Whenever the dialog branch is not taken, this condition holds: either
                    ' configuration disables bins, or both centres do, which includes the first.
                    ' So the row always gets the default single-bin entry here.
                    If ConfInventoryVij.EnableBin = False Or MatInfo.EnableBin = False Then
                        ' As in the direct-insert branch above, the row's old entry is removed
                        ' before the new one is written.
                        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & GridRowIndex + 1 & " ", 1)
                        If txtMatCent2.Visible = False Then
                            ' This insert is identical to the hidden-second-box insert used for
                            ' the four fixed voucher types.
                            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                        Else
                            ' As with that other visible-box insert, the second bin position is
                            ' derived from vchData.Party.
                            C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & GridRowIndex + 1 & ", 1  ," & vchData.GridInfo(GridRowIndex).ItemCode & " ," & vchData.GridInfo(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                        End If
                    End If
                End If
            End If
        End If
        ' Releases whatever is waiting on the Enter key, then DoEvents lets pending window
        ' messages run before control returns.
        WaitAsyncEnterResponse = False
        Application.DoEvents()
    End Sub

End Class
