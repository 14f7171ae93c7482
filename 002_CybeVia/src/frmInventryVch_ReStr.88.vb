' Recalculates one row of the consumed-items grid from the quantity typed into txtNumberConsumed.
' It keeps three places in step: the grid cells, the vchData.GridInfoConsumed array, and the
' temporary tran2, VchItemParameterDetails and VchBinItem rows keyed by FormID and a serial built
' from the row index. Quantities move between main, alternate and sub units using the ratio labels
' in ConFTypeAU/ConFTypeSU and the factors ConFAU/ConFSU. GST and net amounts are then rewritten
' in tran2 according to STypes, and form-level totals are refreshed. Bin allocation is either
' collected through the modal frmVchBinInfo or written as one default bin row, and the
' multi-currency columns are refreshed again before the typed value goes back into the grid.
Imports System.Management
Imports GALRAZO
Imports Microsoft.VisualBasic.PowerPacks.Vs
Imports System.Net.Mail
Imports ADODB

Partial Public Class frmInventryVch_ReStr
  Inherits System.Windows.Forms.Form

#Region "Update Tags"

  ''' <summary>
  ''' Does its work only when UpdateEditable is False; when it is True, only the final write-back of
  ''' txtNumberConsumed into the cell at GridColIndex runs. GridRowIndex picks the grid row and also
  ''' builds every temp-table key. tran2 rows use SrNo = GridRowIndex + 1000, while
  ''' VchItemParameterDetails and VchBinItem use GridRowIndex + 1001, so row 0 maps to tran2 SrNo
  ''' 1000 and bin GridSrNo 1001. The parameters are ByRef but none of them is assigned here.
  ''' </summary>
  Private Sub Update_TagQty_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer, ByRef UpdateEditable As Boolean)
    ' The True branch is empty, so an editable update skips every recalculation and database write
    ' below.
    If UpdateEditable Then
    Else
      ' Both helpers run with row argument 0 and False before any quantity cell or tran2 row for
      ' this row is rewritten.
      CalculateDis_Consumed(0, False)
      CalculateMark_Consumed(0, False)

      ' "No Where" marks an additional-field slot with no source. The recompute tests further down
      ' compare these three slots against "Main Qty", "Alt Qty" and "Sub Qty", so an unused slot
      ' never blocks a recompute.
      Dim AddfldValu1 As String = "No Where"
      Dim AddfldValu2 As String = "No Where"
      Dim AddfldValu3 As String = "No Where"
      Dim AddfldFormula As String = "No Where"

      ' Fills one slot per configured additional field, up to three. A count of 0 or above 3
      ' leaves all three slots at "No Where", which lets every derived quantity be recalculated.
      If udtMasterConfigAddFld.NoofAddFld = 1 Then
        AddfldValu1 = udtMasterConfigAddFld.AFields(0).ValueThrough
      ElseIf udtMasterConfigAddFld.NoofAddFld = 2 Then
        AddfldValu1 = udtMasterConfigAddFld.AFields(0).ValueThrough
        AddfldValu2 = udtMasterConfigAddFld.AFields(1).ValueThrough
      ElseIf udtMasterConfigAddFld.NoofAddFld = 3 Then
        AddfldValu1 = udtMasterConfigAddFld.AFields(0).ValueThrough
        AddfldValu2 = udtMasterConfigAddFld.AFields(1).ValueThrough
        AddfldValu3 = udtMasterConfigAddFld.AFields(2).ValueThrough
      End If
      AddfldFormula = udtMasterConfigAddFld.FormulaStringThrough

      ' The current cell receives the typed quantity rounded to ConfInventoryVij.QtyDecimal
      ' places; the unit tests that follow read the row's Qty and unit cells.
      KpGridConsumed.Grid.CurrentCell.Value = GlobalConstant.KPQuantityFormat(txtNumberConsumed.TextBox1.Text, ConfInventoryVij.QtyDecimal)
      ' Branch for a quantity entered in the item's main unit: MainQty is taken straight from Qty
      ' and pushed to vchData and the grid, then AltQty and SubQty are recomputed inside tran2
      ' from it. UpdateEditable is always False at this point, so the second half of the test
      ' never changes the outcome.
      If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value And UpdateEditable = False Then
        vchData.GridInfoConsumed(GridRowIndex).MainQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = vchData.GridInfoConsumed(GridRowIndex).MainQty
        ' ConFTypeAU holds a ratio label in alternate/main form such as "Pcs/Box". For that form
        ' the alternate quantity is main × ConFAU: with ConFAU 12 and MainQty 3, tran2 gets AltQty
        ' 36, and FreeAU becomes FreeQty × 12. If the label matches neither orientation, tran2's
        ' alternate columns are left as they were.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
          tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",AltQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " * ConFAU ,FreeAU =  FreeQty * ConFAU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
          vchData.GridInfoConsumed(GridRowIndex).AltQty = CDbl(GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal))
          vchData.GridInfoConsumed(GridRowIndex).FreeAU = CDbl(GlobalConstant.KPCurrencyFormat((KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value), 2))
          tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",AltQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " / ConFAU ,FreeAU = FreeQty / ConFAU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
        ' The sub-unit update must follow the alternate one because two of the four ratio forms
        ' read tran2's AltQty and FreeAU columns, which the statement above has just rewritten.
        ' "Sub/Alt" multiplies: AltQty 36 with ConFSU 10 gives SubQty 360.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
          tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = AltQty * ConFSU ,FreeSU = FreeAU * ConFSU   where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
          tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = AltQty/ConFSU,FreeSU = FreeAU/ConFSU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
          tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " * ConFSU,FreeSU = FreeMU * ConFSU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
          tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " / ConFSU,FreeSU = FreeMU / ConFSU   where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
      Else
        ' The quantity was entered in a non-main unit. Only the matching column, AltQty or SubQty,
        ' is copied from Qty here. Deriving the other units happens in the cascade below, which
        ' changes grid cells only, not tran2.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value And UpdateEditable = False Then
          KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value
          tmpQry_vchdata = "UPDATE tran2 SET AltQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value, 0) & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value And UpdateEditable = False Then
          ' SubQty is rounded to SubUnitDecimal places in the grid, whereas the AltQty branch
          ' above copies Qty as it stands.
          KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
          tmpQry_vchdata = "UPDATE tran2 SET SubQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value, 0) & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
      End If
      ' Cascade that derives the other units from the one the user typed in; entering in the main
      ' unit needs nothing more because the tran2 updates above already handled it. Each derived
      ' quantity is overwritten only when it is still 0 or when none of the additional-field slots
      ' is sourced from it. A non-zero quantity that feeds an additional field therefore keeps its
      ' value.
      If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value Then
      ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value Then
        ' Alternate-unit entry, with the main quantity derived first. With "Pcs/Box" and ConFAU
        ' 12, AltQty 36 gives MainQty 3 (rounded to QtyDecimal) and FreeAU 12 gives FreeMU 1 (2
        ' places); "Box/Pcs" multiplies instead.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (AddfldValu1 <> "Main Qty" And AddfldValu2 <> "Main Qty" And AddfldValu3 <> "Main Qty") Then
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
          End If
        End If
        ' The sub quantity is then derived from AltQty for the two alternate-based ratio forms, or
        ' from the MainQty just set above for the two main-based forms. That second case is why
        ' this block comes after the main-quantity block.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = 0 Or (AddfldValu1 <> "Sub Qty" And AddfldValu2 <> "Sub Qty" And AddfldValu3 <> "Sub Qty") Then
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
          End If
        End If
      ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value Then
        ' "Sub/Alt" means SubQty = AltQty × ConFSU, so this inverts it: SubQty 2500 with ConFSU
        ' 1000 gives AltQty 2.5, and FreeAU is derived the same way from FreeSU.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (AddfldValu1 <> "Alt Qty" And AddfldValu2 <> "Alt Qty" And AddfldValu3 <> "Alt Qty") Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
          End If
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (AddfldValu1 <> "Main Qty" And AddfldValu2 <> "Main Qty" And AddfldValu3 <> "Main Qty") Then
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
            End If
          End If
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
          ' "Alt/Sub" is the opposite orientation, so here SubQty is multiplied: SubQty 3 with
          ' ConFSU 4 gives AltQty 12. MainQty then follows from AltQty exactly as in the branch
          ' above.
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (AddfldValu1 <> "Alt Qty" And AddfldValu2 <> "Alt Qty" And AddfldValu3 <> "Alt Qty") Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
          End If
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (AddfldValu1 <> "Main Qty" And AddfldValu2 <> "Main Qty" And AddfldValu3 <> "Main Qty") Then
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
            ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
            End If
          End If
        Else
          ' For a sub unit defined against the main unit, MainQty is derived from SubQty first and
          ' AltQty from that MainQty second; if ConFTypeSU matches neither main-based form, no
          ' quantity is derived. "Sub/Main" divides: SubQty 24 with ConFSU 12 gives MainQty 2, and
          ' FreeMU = FreeSU / 12.
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (AddfldValu1 <> "Main Qty" And AddfldValu2 <> "Main Qty" And AddfldValu3 <> "Main Qty") Then
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (AddfldValu1 <> "Alt Qty" And AddfldValu2 <> "Alt Qty" And AddfldValu3 <> "Alt Qty") Then
              ' AltQty is derived from MainQty here, so the direction is the inverse of the
              ' alternate-entry case: "Alt/Main" multiplies by ConFAU and "Main/Alt" divides.
              If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
              ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
              End If
            End If
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            ' "Main/Sub" multiplies SubQty by ConFSU to get MainQty; AltQty then follows the same
            ' ConFTypeAU rules as the previous branch.
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (AddfldValu1 <> "Main Qty" And AddfldValu2 <> "Main Qty" And AddfldValu3 <> "Main Qty") Then
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
              KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
            End If
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (AddfldValu1 <> "Alt Qty" And AddfldValu2 <> "Alt Qty" And AddfldValu3 <> "Alt Qty") Then
              If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
              ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
              End If
            End If
          End If
        End If
      End If
      ' For a non-taxable voucher the grid's tax amount mirrors the net amount; tran2 gets the
      ' same copy further down.
      If STypes.TaxType = TaxTypes.NonTax Then ' Non Taxable
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
      End If
      ' Tax-inclusive purchase with TaxType 2 and CalMRP off: NetPriceAllUnit already contains
      ' tax, so tran2 backs it out. The quantity column used is the one whose unit matches
      ' PerUnitSelection. With MainQty 2, NetPriceAllUnit 59 and IGSTPer 18: NetAmt is 118,
      ' AmtBeforeTax is 118 / 118 × 100 = 100, IGSTAmt is 18 and TaxAmt is 100 − 18 = 82. CGST,
      ' SGST and cess are zeroed.
      If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = TypeTrans.Purchase Then
        ' Region value 1 takes the IGST-only split and Region.UnionTerritory takes the CGST/SGST
        ' split; any other region leaves tran2 untouched in this branch.
        If STypes.Region = 1 Then
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          End If
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf STypes.Region = Region.UnionTerritory Then
          ' CGST/SGST split of the same inclusive price, dividing by CGSTPer + SGSTPer + 100. With
          ' MainQty 2, price 59 and both rates at 9: AmtBeforeTax is 100, CGSTAmt 9, SGSTAmt 9,
          ' TaxAmt 82 and NetAmt 118. IGST and cess are zeroed.
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          End If
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
      ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = TypeTrans.Sale Then
        ' Tax-exclusive sale: tax is added on top of AmtBeforeTax as IGST plus cess on the IGST,
        ' for every region. AmtBeforeTax 200, IGSTPer 12 and CessIGSTPer 5 give IGSTAmt 24,
        ' CessIGSTAmt 1.2 and TaxAmt 25.2; NetAmt is not touched by this statement.
        tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
      ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = TypeTrans.Purchase Then
        ' Tax-exclusive purchase: Region.SameState uses the same IGST-plus-cess formula as the
        ' sale case. Region.UnionTerritory splits into CGST and SGST with no cess (200 at 9% each
        ' gives 18 + 18 = 36), and any other region writes nothing.
        If STypes.Region = Region.SameState Then
          tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)    where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf STypes.Region = Region.UnionTerritory Then
          tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = AmtBeforeTax * CGSTPer/100 , SGSTAmt = AmtBeforeTax * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = (AmtBeforeTax * CGSTPer/100) + (AmtBeforeTax * SGSTPer/100)   where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
          rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
      Else
        ' Any other tax setup clears TaxAmt and the cess for this row.
        tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
      End If

      ' Applies when TaxType is not 2 (Not binds looser than =) and the row has a non-zero net
      ' price. The nested test compares GrdTag_Qty with itself, so its body runs whenever this
      ' test passes. The grid NetAmt becomes TaxAmt + AmtBeforTax. tran2's NetAmt becomes the
      ' quantity in the pricing unit × NetPriceAllUnit, so AltQty 36 at 2.5 per alternate unit
      ' gives 90.
      If Not STypes.TaxType = 2 And CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
        If GrdTag_Qty = GrdTag_Qty Then
          KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
          If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET NetAmt = MainQty * NetPriceAllUnit  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AltQty * NetPriceAllUnit  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
          ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
            tmpQry_vchdata = "UPDATE tran2 SET NetAmt = SubQty * NetPriceAllUnit  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
          End If
        End If
      Else
      End If
      ' Runs after all the tax-type branches, so a non-taxable row ends with TaxAmt equal to
      ' NetAmt in tran2, replacing any value written above.
      If STypes.TaxType = TaxTypes.NonTax Then ' Non Taxable
        tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
      End If

      ' Each amount column gets a _MultiCurr twin equal to the base amount × tmpCurrencyConRate,
      ' spliced into the SQL as text; a rate of 0.5 turns NetAmt 90 into NetAmt_MultiCurr 45. It
      ' runs after all tax and net-amount writes so the converted figures match them.
      tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
      rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

      ' Bin and parameter rows are keyed by GridRowIndex + 1001, one higher than tran2's SrNo. The
      ' parameter detail row with srno 1 is updated only when exactly one row exists for this
      ' item; zero or several rows leave the table as it is. The quantities written are read from
      ' the grid's current row.
      Dim RsCVchBinInfo As Recordset = New ADODB.Recordset
      RsCVchBinInfo = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails  where ItemSrno = " & GridRowIndex + 1001 & "  and FormID = '" & FormID & "' ", 1)
      If RsCVchBinInfo.RecordCount = 1 Then
        C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails SET  MainQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 0) & ",AltQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 0) & ",SubQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, 0) & "   where ItemSrno = " & GridRowIndex + 1001 & " and srno = 1 and FormID = '" & FormID & "' ", 1)
      End If
      ' The same Recordset variable is reassigned to the next query, so the first result is closed
      ' before that.
      RsCVchBinInfo.Close()

      RsCVchBinInfo = C_EQ.RunTmpSqlQueryReturn("Select * from VchBinItem  where GridSrNo = " & GridRowIndex + 1001 & "  and FormID = '" & FormID & "' ", 1)
      ' Same single-row rule for VchBinItem: when exactly one bin row exists for this grid serial,
      ' its v1, v2 and v3 columns receive MainQty, AltQty and SubQty of the current row.
      If RsCVchBinInfo.RecordCount = 1 Then
        C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem SET  v1 = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 0) & ",v2 = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 0) & ",v3 = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, 0) & "   where GridSrNo = " & GridRowIndex + 1001 & " and srno = 1 and FormID = '" & FormID & "' ", 1)
      End If
      RsCVchBinInfo.Close()

      ' These refresh calls come after every tran2 write for the row.
      ' CvsetLoadDataFromInsertGrid_Consumed receives 1000, the same base used for tran2 SrNo
      ' values, and UpdateGSTSetting receives GridRowIndex.
      CvsetLoadDataFromInsertGrid_Consumed(1000)
      cvset_Consumed()
      UpdateGSTSetting(GridRowIndex, 0, True)
      UpdateGSTTax(True)
      UpdateFormTotalLabel(True)
      recbillsun(0, 0)
      ' Both material centres are resolved from the names shown in txtMatCent and txtMatCent2 to
      ' Location master codes; their masters' EnableBin flags decide the bin path below.
      Dim udtMC_P As UDTMasterMC = LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0))
      Dim UdtMC_T As UDTMasterMC = LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location, 0))

      'Update Bin Ststem
      If ConfInventoryVij.EnableBin = True And (udtMC_P.EnableBin = True Or UdtMC_T.EnableBin = True) Then
        ' Reached when bins are enabled in the configuration and on at least one of the two
        ' material centres. The dialog's item label names the centres by voucher type:
        ' consumption/production for MetalReceive, source/target for the transfer-style types, and
        ' a single centre otherwise.
        If InventryVchtype = VchType.MetalReceive Then
          frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Consumption MC : " & txtMatCent.TextBox1.Text & " ; Production MC : " & txtMatCent2.TextBox1.Text
        ElseIf InventryVchtype = VchType.MRNSaleOrder Or InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.MetalReceive Then
          frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Source Material Centre : " & txtMatCent.TextBox1.Text & " ; Target Material Centre : " & txtMatCent2.TextBox1.Text
        Else
          frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Material Centre : " & txtMatCent.TextBox1.Text
        End If

        ' The stock label lists only distinct units. It shows main alone when all three units
        ' match, main plus alternate when alternate and sub match, and all three when alternate
        ' and sub differ, so every unit combination gets one of the three texts.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
          frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
          frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")"
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
          frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")" & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, ConfInventoryVij.SubUnitDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & ") "
        End If
        ' Cleared before the dialog opens. After the dialog the method returns early unless
        ' SubFormValid has become True. An early return skips the last multi-currency refresh, the
        ' write-back of the typed value and the hiding of txtNumberConsumed.
        SubFormValid = False

        ' The voucher identity, the row's item, units, quantities, net amount and conversion data
        ' are all assigned to the dialog's properties before ShowDialog opens it modally.
        frmVchBinInfo.Vchtype = vchData.VchType
        frmVchBinInfo.Dated = vchData.VchDate
        frmVchBinInfo.VchBinType = True

        frmVchBinInfo.ItemMasterCode = vchData.GridInfoConsumed(GridRowIndex).ItemCode

        ' ZeroMainQty is only ever set to True here; this method never resets it to False.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Then
          frmVchBinInfo.ZeroMainQty = True
        End If
        frmVchBinInfo.MainUnit = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
        frmVchBinInfo.AltUnit = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value
        frmVchBinInfo.SubUnit = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value
        frmVchBinInfo.MainQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
        frmVchBinInfo.AltQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value
        frmVchBinInfo.SubQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value
        frmVchBinInfo.MainAmount = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
        frmVchBinInfo.tmpAltContype = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value
        frmVchBinInfo.tmpSubContype = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value
        frmVchBinInfo.tmpConFAU = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value)
        frmVchBinInfo.tmpConFSU = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value)

        ' Uses the same 1000 + row + 1 serial as the VchBinItem queries above.
        frmVchBinInfo.GridSrNo = 1000 + GridRowIndex + 1
        ' These first assignments are replaced by the If below in every case. MetalReceive and
        ' MetalIssue swap the two centres so the bin source is txtMatCent2 and the target is
        ' txtMatCent.
        frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0)
        frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location, 0)
        If InventryVchtype = VchType.MetalReceive Or InventryVchtype = VchType.MetalIssue Then
          frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location, 0)
          frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0)
        Else
          frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location, 0)
          frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, ConstMasters.Location, 0)
        End If
        frmVchBinInfo.Vchcode = vchData.VchCode

        ' Whether the item maintains stock is looked up from its item code and handed to the
        ' dialog.
        frmVchBinInfo.CheckMaintainStk = C_MS.ItemMasterMaintainStk(vchData.GridInfoConsumed(GridRowIndex).ItemCode)

        frmVchBinInfo.FormID = FormID
        frmVchBinInfo.ShowDialog(Me)
        ' If the row still has no main quantity after the dialog, the quantities are taken back
        ' from the dialog's MainQty, AltQty and SubQty properties, each rounded to its unit's
        ' decimal places. Qty is set to the main quantity. Val yields 0 for an empty or
        ' non-numeric cell too, so those also take this path.
        If Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) = 0 Then
          KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
          KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
          KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
          KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)
        End If
        ' The dialog's properties are all read before it is disposed.
        frmVchBinInfo.Dispose()

        ' These run before SubFormValid is checked, so entry is marked complete and Save is
        ' re-enabled even on the early-return path.
        tmptestEnter_ProcessComplete = True
        cmdSave.Enabled = True

        If SubFormValid = False Then
          Exit Sub
        End If
      ElseIf ConfInventoryVij.EnableBin = False Or udtMC_P.EnableBin = False Then
        ' Fallback without the bin dialog; whenever the test above fails, this one holds. Any
        ' existing bin row for this grid serial is deleted and one default row with srno 1 is
        ' inserted, leaving a single row per grid line. Quantities include free stock, so MainQty
        ' 3 plus FreeMU 1 gives 4, and NetAmt fills the three amount columns.
        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & CStr(1000 + GridRowIndex + 1) & " ", 1)
        ' When txtMatCent2 is hidden, both bin columns take the default bin of the row's material
        ' centre; otherwise the second one is looked up through MasterMC2BinDefCode from
        ' vchData.Party.
        If txtMatCent2.Visible = False Then
          C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + GridRowIndex + 1 & ", 1 ," & vchData.GridInfoConsumed(GridRowIndex).ItemCode & "  ," & vchData.GridInfoConsumed(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(GridRowIndex).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
        Else
          C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + GridRowIndex + 1 & ", 1 ," & vchData.GridInfoConsumed(GridRowIndex).ItemCode & "  ," & vchData.GridInfoConsumed(GridRowIndex).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(GridRowIndex).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
        End If
      End If
      ' Repeats the multi-currency conversion after the refresh calls and the bin step, so the
      ' _MultiCurr columns match tran2 as it stands at the end of the recalculation.
      tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
      rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
    End If

    ' Runs for both values of UpdateEditable: the typed text, rounded to QtyDecimal places, is
    ' written into the cell at GridColIndex and the editor is hidden. DoEvents then processes
    ' pending window messages, such as the repaint, before control returns.
    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GridColIndex).Value = GlobalConstant.KPQuantityFormat(txtNumberConsumed.TextBox1.Text, ConfInventoryVij.QtyDecimal)
    txtNumberConsumed.Visible = False
    Application.DoEvents()
  End Sub
#End Region


End Class
