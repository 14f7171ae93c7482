' Recalculates one row of the consumed-items grid after a quantity edit, keeping the on-screen
' KpGridConsumed cells and the scratch table tran2 in step. Control runs in a fixed order: it
' writes the typed quantity, derives the other unit quantities, computes tax and net amounts in
' tran2 for the active tax mode, and copies amounts into the multi-currency columns. It then syncs
' the parameter and bin rows, calls the reload, GST and total routines, and ends with either the
' bin dialog or a default bin row. The row is keyed by FormID plus SrNo = GridRowIndex + 1000 in
' tran2, and by GridRowIndex + 1001 in VchItemParameterDetails and VchBinItem.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports ADODB
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Recalculates one consumed row after its quantity is edited. All of the work runs only when
    ''' UpdateEditable is False. The final cell write and hiding txtNumberConsumed run in both cases,
    ''' unless the bin dialog exits early.
    ''' </summary>
    Private Sub Update_TagQty_Consumed(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer, ByRef UpdateEditable As Boolean)
        If UpdateEditable Then
        Else
            ' Discount and markup are recalculated with arguments 0 and False before the edited
            ' text is copied into the grid, so they run ahead of every quantity and amount step
            ' below.
            Call CalculateDis_Consumed(0, False)
            Call CalculateMark_Consumed(0, False)

            ' "No Where" is the value for a slot with no additional field. The later guards
            ' compare these slots with "Main Qty", "Alt Qty" and "Sub Qty", so a "No Where" slot
            ' never stops a recalculation.
            Dim tempNoofAddFldThrough As String = "No Where"
            Dim tempNoofAddFldThrough1 As String = "No Where"
            Dim tempNoofAddFldThrough2 As String = "No Where"
            Dim tempFormulaFldThrough As String = "No Where"
            ' Only NoofAddFld values 1, 2 and 3 fill slots, filling that many in order. Any other
            ' count, including 0, leaves all three slots at "No Where", so every guard below
            ' allows recalculation.
            If VchSer.udtMasterConfigAddFld.NoofAddFld = 1 Then
                tempNoofAddFldThrough = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
            ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 2 Then
                tempNoofAddFldThrough = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
                tempNoofAddFldThrough1 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
            ElseIf VchSer.udtMasterConfigAddFld.NoofAddFld = 3 Then
                tempNoofAddFldThrough = VchSer.udtMasterConfigAddFld.AFields(0).ValueThrough
                tempNoofAddFldThrough1 = VchSer.udtMasterConfigAddFld.AFields(1).ValueThrough
                tempNoofAddFldThrough2 = VchSer.udtMasterConfigAddFld.AFields(2).ValueThrough
            End If
            tempFormulaFldThrough = VchSer.udtMasterConfigAddFld.FormulaStringThrough

            ' The value goes into the grid's current cell, not into a cell chosen by the row and
            ' column arguments, and is rounded to QtyDecimal places. The branches below read Qty
            ' from the row at GridRowIndex.
            KpGridConsumed.Grid.CurrentCell.Value = KPQuantityFormat(txtNumberConsumed.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            ' The unit the user typed in (Unit) picks the branch: main, then alt, then sub.
            ' Because main is tested first, a row whose MainUnit and AltUnit both equal Unit takes
            ' the main branch. A row whose Unit matches none of the three gets no tran2 quantity
            ' update here.
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value And UpdateEditable = False Then
                ' Entry in the main unit: MainQty is simply the typed Qty, stored both in vchData
                ' and in the grid cell, and every tran2 statement below writes this same figure.
                vchData.GridInfoConsumed(GridRowIndex).MainQty = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = vchData.GridInfoConsumed(GridRowIndex).MainQty
                ' ConFTypeAU holds a "unit/unit" text that is built and compared here from the
                ' row's unit names. "Alt/Main" means AltQty = MainQty * ConFAU. Example: AltUnit
                ' Box, MainUnit Pcs, ConFTypeAU "Box/Pcs", ConFAU 12, MainQty 5 gives AltQty 60 in
                ' tran2.
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                    ' tran2 derives AltQty and FreeAU from its own ConFAU and FreeQty columns. In
                    ' this case the grid's alt cells and the vchData alt fields are not written.
                    tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",AltQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " * ConFAU ,FreeAU =  FreeQty * ConFAU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                    ' "Main/Alt" is the reverse relation, so alt figures come from dividing.
                    ' Example: MainQty 60, ConFAU 12 gives AltQty 5, rounded to AltQtyDecimal
                    ' places; FreeAU is FreeQty / ConFAU rounded to 2 places.
                    vchData.GridInfoConsumed(GridRowIndex).AltQty = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfoConsumed(GridRowIndex).FreeAU = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)


                    ' tran2 repeats the same division with its own ConFAU column instead of taking
                    ' the rounded vchData value.
                    tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",AltQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " / ConFAU ,FreeAU = FreeQty / ConFAU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                End If
                ' SubQty is set by a separate statement after the alt update. This means the
                ' "Sub/Alt" and "Alt/Sub" cases read the AltQty that tran2 has just stored.
                ' Example: AltQty 60, ConFTypeSU "Sub/Alt" (SubQty = AltQty * ConFSU), ConFSU 2
                ' gives SubQty 120.
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                    tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = AltQty * ConFSU ,FreeSU = FreeAU * ConFSU   where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    ' "Alt/Sub" divides instead: AltQty 60 with ConFSU 4 gives SubQty 15, and
                    ' FreeSU = FreeAU / 4.
                    tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = AltQty/ConFSU,FreeSU = FreeAU/ConFSU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                    ' When the sub unit is defined against the main unit, SubQty comes from the
                    ' new MainQty and FreeSU from tran2's FreeMU column. Example: MainQty 5,
                    ' ConFSU 10 gives SubQty 50.
                    tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " * ConFSU,FreeSU = FreeMU * ConFSU  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    ' "Main/Sub" divides: MainQty 50 with ConFSU 10 gives SubQty 5.
                    tmpQry_vchdata = "UPDATE tran2 SET MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & ",SubQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " / ConFSU,FreeSU = FreeMU / ConFSU   where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value And UpdateEditable = False Then
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value
                tmpQry_vchdata = "UPDATE tran2 SET AltQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value, 0) & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value And UpdateEditable = False Then
                ' Entry in the sub unit: the grid cell is rounded to SubUnitDecimal places, and
                ' tran2 receives the unrounded double.
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                tmpQry_vchdata = "UPDATE tran2 SET SubQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value, 0) & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' This second pass fills the other unit cells in the grid only; tran2 is not written
            ' here. A main-unit entry needs nothing more, because its alt and sub figures were
            ' already set in tran2 above.
            If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value Then
                'Do Nothing
            ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value Then
                ' MainQty is rederived only when it is 0 or when no additional-field slot is fed
                ' by "Main Qty". Example: one additional field with ValueThrough "Main Qty" and
                ' MainQty 8 keeps 8. With MainQty 0, it is recomputed anyway.
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (tempNoofAddFldThrough <> "Main Qty" And tempNoofAddFldThrough1 <> "Main Qty" And tempNoofAddFldThrough2 <> "Main Qty") Then
                    ' "Alt/Main" means AltQty = MainQty * ConFAU, so MainQty comes back by
                    ' dividing. Example: AltQty 24, ConFAU 12 gives MainQty 2. FreeMU is FreeAU /
                    ' ConFAU rounded to 2 places.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        ' "Main/Alt" means MainQty = AltQty * ConFAU. Example: AltQty 3, ConFAU 4
                        ' gives MainQty 12, and FreeAU 1 gives FreeMU 4.
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                End If
                ' SubQty is filled after MainQty so that the "Sub/Main" and "Main/Sub" cases use
                ' the MainQty just recomputed. The same zero-or-unlinked guard applies, here
                ' against "Sub Qty".
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = 0 Or (tempNoofAddFldThrough <> "Sub Qty" And tempNoofAddFldThrough1 <> "Sub Qty" And tempNoofAddFldThrough2 <> "Sub Qty") Then
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        ' "Sub/Alt": SubQty = AltQty * ConFSU. Example: AltQty 3, ConFSU 6 gives
                        ' SubQty 18, rounded to SubUnitDecimal places.
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        ' "Alt/Sub": SubQty = AltQty / ConFSU. Example: AltQty 18, ConFSU 6 gives
                        ' SubQty 3.
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        ' "Sub/Main" works from the freshly derived MainQty. Example: MainQty 12,
                        ' ConFSU 2 gives SubQty 24.
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        ' "Main/Sub" divides MainQty. Example: MainQty 24, ConFSU 2 gives SubQty
                        ' 12. FreeSU follows from FreeMU the same way.
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                End If

            ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value Then
                ' Entry in the sub unit: the order depends on what the sub unit is defined
                ' against. If it is the alt unit, AltQty is derived first and MainQty then follows
                ' from it. If it is the main unit, MainQty comes first and AltQty follows. If
                ' ConFTypeSU matches none of the four texts, nothing is derived.
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                    ' AltQty is kept when it is non-zero and an additional field is fed by "Alt
                    ' Qty". Otherwise "Sub/Alt" gives AltQty = SubQty / ConFSU. Example: SubQty
                    ' 120, ConFSU 2 gives AltQty 60.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (tempNoofAddFldThrough <> "Alt Qty" And tempNoofAddFldThrough1 <> "Alt Qty" And tempNoofAddFldThrough2 <> "Alt Qty") Then
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                    ' MainQty then comes from the AltQty above, using ConFTypeAU in the same way
                    ' as the alt-unit branch.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (tempNoofAddFldThrough <> "Main Qty" And tempNoofAddFldThrough1 <> "Main Qty" And tempNoofAddFldThrough2 <> "Main Qty") Then
                        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                            ' Example: AltQty 60, ConFTypeAU "Alt/Main", ConFAU 12 gives MainQty
                            ' 5.
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                            ' Example: AltQty 60, ConFTypeAU "Main/Alt", ConFAU 2 gives MainQty
                            ' 120.
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    ' "Alt/Sub" means SubQty = AltQty / ConFSU, so AltQty = SubQty * ConFSU.
                    ' Example: SubQty 15, ConFSU 4 gives AltQty 60.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (tempNoofAddFldThrough <> "Alt Qty" And tempNoofAddFldThrough1 <> "Alt Qty" And tempNoofAddFldThrough2 <> "Alt Qty") Then
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                    ' MainQty is again derived from the AltQty just set, with the same guard and
                    ' the same two ConFTypeAU directions.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (tempNoofAddFldThrough <> "Main Qty" And tempNoofAddFldThrough1 <> "Main Qty" And tempNoofAddFldThrough2 <> "Main Qty") Then
                        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                    ' "Sub/Main" means SubQty = MainQty * ConFSU, so MainQty = SubQty / ConFSU.
                    ' Example: SubQty 50, ConFSU 10 gives MainQty 5.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (tempNoofAddFldThrough <> "Main Qty" And tempNoofAddFldThrough1 <> "Main Qty" And tempNoofAddFldThrough2 <> "Main Qty") Then
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                    ' AltQty is derived second here, from the MainQty above. Example: MainQty 5,
                    ' ConFTypeAU "Alt/Main", ConFAU 12 gives AltQty 60.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (tempNoofAddFldThrough <> "Alt Qty" And tempNoofAddFldThrough1 <> "Alt Qty" And tempNoofAddFldThrough2 <> "Alt Qty") Then
                        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                            ' "Main/Alt" divides: MainQty 120, ConFAU 2 gives AltQty 60.
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    ' "Main/Sub" means MainQty = SubQty * ConFSU. Example: SubQty 5, ConFSU 10
                    ' gives MainQty 50.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = 0 Or (tempNoofAddFldThrough <> "Main Qty" And tempNoofAddFldThrough1 <> "Main Qty" And tempNoofAddFldThrough2 <> "Main Qty") Then
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value, 2)
                    End If
                    ' AltQty follows from that MainQty in the same way as in the "Sub/Main" case
                    ' above.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = 0 Or (tempNoofAddFldThrough <> "Alt Qty" And tempNoofAddFldThrough1 <> "Alt Qty" And tempNoofAddFldThrough2 <> "Alt Qty") Then
                        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value, 2)
                        End If
                    End If
                End If
            End If
            ' Tax type 0 treats the whole net amount as the tax figure in the grid. The matching
            ' tran2 write comes after the tax branches below.
            If STypes.TaxType = 0 Then
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            End If

            ' Tax-inclusive GST case: NetPriceAllUnit already includes tax, so the base is gross /
            ' (rate + 100) * 100. The quantity column used for gross is the one whose unit matches
            ' PerUnitSelection.
            If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then
                ' Region 1 charges IGST only and zeroes CGST, SGST and cess. Example: MainQty 2,
                ' NetPriceAllUnit 59, IGSTPer 18 gives gross 118, AmtBeforeTax 100, IGSTAmt 18 and
                ' NetAmt 118.
                If STypes.Region = 1 Then
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf STypes.Region = 0 Then
                    ' Region 0 splits tax into CGST and SGST and zeroes IGST and cess. Example:
                    ' gross 118, CGSTPer 9, SGSTPer 9 gives AmtBeforeTax 100, CGSTAmt 9, SGSTAmt 9
                    ' and NetAmt 118.
                    If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 1 Then
                ' With TypeTrans 1, the region decides: 1 uses the same IGST-plus-cess formula,
                ' and 0 uses CGST plus SGST with no cess. Any other region leaves the tax columns
                ' unchanged.
                If STypes.Region = 1 Then
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)    where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf STypes.Region = 0 Then
                    ' Example: AmtBeforeTax 100, CGSTPer 9, SGSTPer 9 gives CGSTAmt 9, SGSTAmt 9
                    ' and TaxAmt 18.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = AmtBeforeTax * CGSTPer/100 , SGSTAmt = AmtBeforeTax * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = (AmtBeforeTax * CGSTPer/100) + (AmtBeforeTax * SGSTPer/100)   where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            Else
                ' Every other combination reaches here. This includes tax types 0 and 1, and
                ' GST-inclusive rows with CalMRP True or TypeTrans other than 1. Only TaxAmt and
                ' cess are zeroed, and the IGST, CGST and SGST columns keep their values.
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' Applies only to non-GST tax types with a non-zero price, checked through CDbl on the
            ' price cell. The grid's NetAmt is TaxAmt plus AmtBeforTax, rounded to currency
            ' places, while tran2's NetAmt is rebuilt as quantity times price.
            If STypes.TaxType <> 2 And CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
                If GrdTag_Qty = GrdTag_Qty Then
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
                    ' The quantity multiplied is the one in the unit chosen by PerUnitSelection.
                    ' Example: PerUnitSelection equal to AltUnit, AltQty 60 and price 2.5 gives
                    ' NetAmt 150.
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
            End If
            ' For tax type 0 this runs after the zeroing update above, so tran2's TaxAmt ends
            ' equal to NetAmt, including any NetAmt just rebuilt. CessIGSTAmt stays 0.
            If STypes.TaxType = 0 Then
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' Every amount column is multiplied by tmpCurrencyConRate after the tax and net
            ' amounts are settled. Example: rate 0.5 and NetAmt 118 give NetAmt_MultiCurr 59. The
            ' rate is joined into the SQL text as a literal.
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            Dim RS As New ADODB.Recordset
            ' Parameter and bin rows use ItemSrno/GridSrNo = GridRowIndex + 1001, which is one
            ' more than the tran2 SrNo for the same row. Example: row 0 is SrNo 1000 in tran2 and
            ' 1001 here.
            RS = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails  where ItemSrno = " & GridRowIndex + 1001 & "  and FormID = '" & FormID & "' ", 1)
            ' The srno 1 line is updated only when exactly one parameter row exists for the item.
            ' Its quantities are read from the grid's current row, not from GridRowIndex, with 0
            ' as the KP_DoubleValue fallback.
            If RS.RecordCount = 1 Then
                C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails SET  MainQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 0) & ",AltQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 0) & ",SubQty = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, 0) & "   where ItemSrno = " & GridRowIndex + 1001 & " and srno = 1 and FormID = '" & FormID & "' ", 1)
            End If
            RS.Close()
            ' The bin row follows the same single-row rule. It stores main, alt and sub quantities
            ' in v1, v2 and v3 respectively.
            RS = C_EQ.RunTmpSqlQueryReturn("Select * from VchBinItem  where GridSrNo = " & GridRowIndex + 1001 & "  and FormID = '" & FormID & "' ", 1)
            If RS.RecordCount = 1 Then
                C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem SET  v1 = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 0) & ",v2 = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 0) & ",v3 = " & KP_DoubleValue(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, 0) & "   where GridSrNo = " & GridRowIndex + 1001 & " and srno = 1 and FormID = '" & FormID & "' ", 1)
            End If
            RS.Close()
            ' These calls run only after every tran2 write above for this row. The reload starts
            ' at 1000, the same base used for tran2 SrNo, and the GST, total and recbillsun steps
            ' come after it.
            Call CvsetLoadDataFromInsertGrid_Consumed(1000)
            Call cvset_Consumed()
            Call UpdateGSTSetting(GridRowIndex, 0, True)
            Call UpdateGSTTax(True)
            Call UpdateFormTotalLabel(True)
            Call recbillsun(0, 0)
            Dim btempudtMasterMC As MasterStuctures.udtMasterMC
            ' Both material centres are looked up by name through MasterName2Code with type 11.
            ' Bins are handled through the dialog when the global switch is on and either centre
            ' has EnableBin set.
            btempudtMasterMC = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0))
            Dim ttempudtMasterMC As MasterStuctures.udtMasterMC
            ttempudtMasterMC = MasterStuctures.LoadMCMaster(C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0))
            If ConfInventoryVij.EnableBin = True And (btempudtMasterMC.EnableBin = True Or ttempudtMasterMC.EnableBin = True) Then
                ' The header wording depends on the voucher type. CompositionProduction names
                ' consumption and production centres, and transfer and manufacturing vouchers name
                ' source and target centres.
                If InventryVchtype = VchType.CompositionProduction Then
                    frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Consumption MC : " & txtMatCent.TextBox1.Text & " ; Production MC : " & txtMatCent2.TextBox1.Text
                ElseIf InventryVchtype = VchType.StockTransfer Or InventryVchtype = VchType.Manufacturing Or InventryVchtype = VchType.CompositionProduction Then
                    frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Source Material Centre : " & txtMatCent.TextBox1.Text & " ; Target Material Centre : " & txtMatCent2.TextBox1.Text
                Else
                    frmVchBinInfo.lblItem.Text = "Item : " & KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & " ; Material Centre : " & txtMatCent.TextBox1.Text
                End If
                ' The quantity line shows only units that differ. If all three names are equal,
                ' only main is shown. If alt equals sub but not main, main and alt are shown. If
                ' alt differs from sub, all three are shown. Checked case by case, every
                ' combination of the three names sets exactly one of these texts.
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value <> KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")"
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value <> KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                    frmVchBinInfo.lblOpnStk.Text = "Main Qty : " & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value, ConfInventoryVij.AltQtyDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value & ")" & " (" & GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value, ConfInventoryVij.SubUnitDecimal) & " " & KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value & ") "
                End If

                ' SubFormValid is cleared before the dialog opens. If it is still False
                ' afterwards, Exit Sub below skips the second multi-currency update, the final
                ' cell write and the hiding of txtNumberConsumed.
                CompInfo.SubFormValid = False
                ' The dialog gets the voucher context plus this row's units, quantities, NetAmt
                ' and both conversion texts and factors.
                frmVchBinInfo.Vchtype = vchData.VchType
                frmVchBinInfo.Dated = vchData.VchDate
                frmVchBinInfo.VchBinType = True
                frmVchBinInfo.ItemMasterCode = vchData.GridInfoConsumed(GridRowIndex).ItemCode
                ' ZeroMainQty is set only when MainQty is 0. Nothing here sets it back to False.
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

                frmVchBinInfo.tmpConFAU = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFAU).Value
                frmVchBinInfo.tmpConFSU = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ConFSU).Value
                ' GridSrNo uses the same key as the VchBinItem row updated above. Example: row 2
                ' gives 1003.
                frmVchBinInfo.GridSrNo = 1000 + GridRowIndex + 1
                frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                ' For production vouchers the two centres swap roles: the second text box supplies
                ' MCCode and the first supplies TargetMCCode.
                If InventryVchtype = VchType.CompositionProduction Or InventryVchtype = VchType.Production Then
                    frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                    frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                Else
                    frmVchBinInfo.MCCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
                    frmVchBinInfo.TargetMCCode = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                End If
                frmVchBinInfo.Vchcode = vchData.VchCode
                ' The item's maintain-stock setting is looked up by item code and passed on.
                frmVchBinInfo.CheckMaintainStk = C_MS.ItemMasterMaintainStk(vchData.GridInfoConsumed(GridRowIndex).ItemCode)
                frmVchBinInfo.FormID = FormID
                ' ShowDialog is modal, so the statements below run only after the dialog closes.
                frmVchBinInfo.ShowDialog(Me)
                ' If the row still has no main quantity (Val treats blank text as 0), the dialog's
                ' MainQty, AltQty and SubQty are taken back. Qty gets the main figure, each
                ' rounded to its own decimal setting.
                If Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) = 0 Then
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.MainQty, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.AltQty, ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(frmVchBinInfo.SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                ' Dispose comes only after every dialog property has been read back.
                frmVchBinInfo.Dispose()
                ' These two steps run whether or not the dialog set SubFormValid, before the early
                ' exit below.
                GlobalVariables.tmptestEnter_ProcessComplete = True
                cmdSave.Enabled = True
                If CompInfo.SubFormValid = False Then
                    Exit Sub
                End If
            ElseIf ConfInventoryVij.EnableBin = False Or btempudtMasterMC.EnableBin = False Then
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + GridRowIndex + 1 & " ", 1)
                ' The inserted row holds FormID, GridSrNo, srno 1, item code, the row's material
                ' centre and two bin codes, then quantities including free quantities, NetAmt
                ' three times, and two zeros. Example: MainQty 10 with FreeMU 2 stores 12.
                If txtMatCent2.Visible = False Then
                    ' With the second centre hidden, both bin codes are the default bin of the
                    ' row's material centre.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + GridRowIndex + 1 & ", 1 ," & vchData.GridInfoConsumed(GridRowIndex).ItemCode & "  ," & vchData.GridInfoConsumed(GridRowIndex).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(GridRowIndex).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(GridRowIndex).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' With the second centre visible, the second bin code is looked up from
                    ' vchData.Party instead of the row's centre.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & 1000 + GridRowIndex + 1 & ", 1 ," & vchData.GridInfoConsumed(GridRowIndex).ItemCode & "  ," & vchData.GridInfoConsumed(GridRowIndex).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(GridRowIndex).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If
            End If
            ' The conversion is repeated after the reload, GST, total and bin steps, so the
            ' _MultiCurr columns are computed from the tran2 amounts as they stand at this point.
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If
        ' This runs in both modes. When GridColIndex names the Qty cell, it replaces any Qty taken
        ' from the bin dialog with the typed text, rounded to QtyDecimal places.
        KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GridColIndex).Value = KPQuantityFormat(txtNumberConsumed.TextBox1.Text, ConfInventoryVij.QtyDecimal)
        txtNumberConsumed.Visible = False
        ' DoEvents lets pending window messages, such as repaints, run before the caller
        ' continues.
        Application.DoEvents()
    End Sub
End Class
