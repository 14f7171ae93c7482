' Fills the finished-goods tracking grid from stored voucher data or from a pick list. The pick
' button reads the per-item parameter rows saved for the current FormID and merges unit and
' conversion data from the matching tran2 lines. It rewrites one FGParameterDetails row for each
' merged line, then appends tran2 lines that have no parameter rows. The list handler instead
' copies one semicolon-delimited selection into the current grid row. Both paths use the form's
' FormID, Dated, ProcessCode and MCCode, and both end by calling RecalculateGrid.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports GALRAZO
Imports GALRAZO.NewMasterService

Partial Public Class frmTrackFinishGoods
    Inherits System.Windows.Forms.Form

#Region "Public Variables"


#End Region

#Region "Private Const"

#End Region


    Private Sub cmdPickItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPickItem.Click
        Dim i As Integer
        ' Loading runs only when the first row has no item name, so a grid that is already filled
        ' is left alone and only recalculated. Rows are written by index from 0, so the grid needs
        ' one row for each record loaded.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItemName).Value) = 0 Then
            i = 0
            Dim rsp As New ADODB.Recordset
            Dim rsI As New ADODB.Recordset
            Dim RetrieveSql As String
            ' Ordering by ItemSrno then Srno keeps grid rows in item order. The counter i counts
            ' records, not ItemSrno, so two parameter rows for one item take two grid rows.
            RetrieveSql = "SELECT *  FROM VchItemParameterDetails where  FormID = '" & SqlText(FormID) & "'  " & _
                          "order by ItemSrno,Srno "
            rsp = C_EQ.RunTmpSqlQueryExecute(RetrieveSql)

            Do While rsp.EOF = False
                ' Every loaded row gets the voucher date and the form's process, whatever the item
                ' is.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemName).Value = C_MS.MasterCode2Name(rsp.Fields("ItemCode").Value)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(ProcessCode)

                Dim MMode As udtMasterItem

                ' Units from the item master are only a default here; they are replaced below when
                ' a tran2 line matches this item.
                MMode = LoadItemInfo_Vch(rsp.Fields("ItemCode").Value, , , , 9, Dated, , , , , True, MCCode)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = MMode.MainUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = MMode.MainUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = MMode.AltUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = MMode.SubUnitName

                ' A null parameter or BCN field leaves its cell as it was. Parameter codes are
                ' shown as names through the master lookup.
                If Not IsDBNull(rsp.Fields("Para1").Value) Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsp.Fields("Para1").Value)
                End If

                If Not IsDBNull(rsp.Fields("Para2").Value) Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsp.Fields("Para2").Value)
                End If

                If Not IsDBNull(rsp.Fields("Para3").Value) Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsp.Fields("Para3").Value)
                End If

                If Not IsDBNull(rsp.Fields("Para4").Value) Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsp.Fields("Para4").Value)
                End If

                If Not IsDBNull(rsp.Fields("Para5").Value) Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsp.Fields("Para5").Value)
                End If

                If Not IsDBNull(rsp.Fields("BCN").Value) Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_LotNo).Value = rsp.Fields("BCN").Value
                End If

                ' Quantities are rounded to the decimal places configured for each unit level. The
                ' insert below reads these formatted values back with CDbl.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsp.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsp.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsp.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal)

                ' ItemSrno is one greater than the tran2 SrNo it belongs to, so ItemSrno 3 pairs
                ' with tran2 SrNo 2. The second query below uses the same offset to find unmatched
                ' lines.
                rsI = C_EQ.RunTmpSqlQueryExecute("SELECT MainUnit ,AltUnit,SubUnit,ConFAU,ConFTypeAU,ConFSU,ConFTypeSU,TrackID  FROM tran2 where  FormID = '" & SqlText(FormID) & "' and  SrNo = " & rsp.Fields("ItemSrno").Value - 1 & " ")
                Do While rsI.EOF = False

                    KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(rsI.Fields("MainUnit").Value)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(rsI.Fields("AltUnit").Value)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(rsI.Fields("SubUnit").Value)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = rsI.Fields("ConFAU").Value
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = rsI.Fields("ConFTypeAU").Value
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = rsI.Fields("ConFSU").Value
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = rsI.Fields("ConFTypeSU").Value


                    ' A tracking ID saved with the parameter row takes priority; an empty one
                    ' falls back to the TrackID of the tran2 line.
                    If Len(rsp.Fields("TrackingID").Value) > 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value = rsp.Fields("TrackingID").Value
                    Else
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value = rsI.Fields("TrackID").Value
                    End If


                    ' Deleting the FGParameterDetails row for this grid position first means a
                    ' repeated pick replaces the row rather than adding another. The position is i
                    ' + 1, the grid row number, not the source ItemSrno.
                    C_EQ.RunTmpSqlQueryExecute("delete from  FGParameterDetails  where  FormID = '" & SqlText(FormID) & "' and ItemSrno = " & i + 1)


                    ' Stores the raw parameter codes, not the display names shown in the grid,
                    ' along with prices, supplier and LotNo from the parameter row; quantities
                    ' come from the formatted grid cells. If several tran2 lines match, this runs
                    ' once for each line, and the last line's values stay in the grid.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  FGParameterDetails VALUES ('" & SqlText(FormID) & "', 0," & Vchtype & "," & rsp.Fields("ItemCode").Value & "," & i + 1 & " , " & 1 & "," & _
                                                           CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & " ," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & ", " & _
                                                           CDbl(rsp.Fields("MRP").Value) & ", " & CDbl(rsp.Fields("SalePrice1").Value) & "," & CDbl(rsp.Fields("SalePrice2").Value) & "," & CDbl(rsp.Fields("SalePrice3").Value) & ",'', '" & _
                                                           SqlText(rsp.Fields("Para1").Value) & "', '" & SqlText(rsp.Fields("Para2").Value) & "', '" & SqlText(rsp.Fields("Para3").Value) & "', '" & SqlText(rsp.Fields("Para4").Value) & "','" & SqlText(rsp.Fields("Para5").Value) & "','" & SqlText(rsp.Fields("TrackingID").Value) & "', '" & SqlText(rsp.Fields("LotNo").Value) & "'," & rsp.Fields("Supplier").Value & ",0 ) ")


                    rsI.MoveNext()
                Loop
                rsI.Close()
                i = i + 1
                rsp.MoveNext()
            Loop
            rsp.Close()


            ' Second pass: tran2 lines with no parameter rows are appended after the rows already
            ' filled, continuing from the current i. These lines get no FGParameterDetails row and
            ' take ItemCode, quantities and TrackID straight from tran2.
            rsI = C_EQ.RunTmpSqlQueryExecute("SELECT MainUnit ,AltUnit,SubUnit,ConFAU,ConFTypeAU,ConFSU,ConFTypeSU,*  FROM tran2 where  FormID = '" & SqlText(FormID) & "' and  SrNo not in (select itemsrno-1 from VchItemParameterDetails where  FormID = '" & SqlText(FormID) & "' ) ")
            Do While rsI.EOF = False

                KpGridW1.Grid.Rows(i).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemName).Value = C_MS.MasterCode2Name(rsI.Fields("ItemCode").Value)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(ProcessCode)

                Dim MMode As udtMasterItem

                MMode = LoadItemInfo_Vch(rsI.Fields("ItemCode").Value, , , , 9, Dated, , , , , True, MCCode)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = MMode.MainUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = MMode.MainUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = MMode.AltUnitName
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = MMode.SubUnitName

                ' Units from tran2 overwrite the master units just written, as in the first pass.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(rsI.Fields("MainUnit").Value)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(rsI.Fields("AltUnit").Value)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(rsI.Fields("SubUnit").Value)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = rsI.Fields("ConFAU").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = rsI.Fields("ConFTypeAU").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = rsI.Fields("ConFSU").Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = rsI.Fields("ConFTypeSU").Value


                KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsI.Fields("MainQty").Value, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(rsI.Fields("AltQty").Value, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(rsI.Fields("SubQty").Value, ConfInventoryVij.SubUnitDecimal)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackID).Value = rsI.Fields("TrackID").Value

                i = i + 1
                rsI.MoveNext()
            Loop
            rsI.Close()


        End If

        ' Runs whether or not anything was loaded.
        RecalculateGrid()

    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Hides the date editor, the search box and the finished-goods list whenever a grid cell takes
    ''' focus, so none of them stays visible once the user is back in the grid.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtDateNepali.Visible = False
        txtRefFinishGoods.Visible = False
        FinishGoodsList.Visible = False
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Shared by the list and its search text box, so Enter in either one commits the selected list
    ''' item into the current grid row.
    ''' </summary>
    Private Sub FinishGoodsList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FinishGoodsList.KeyDown, txtRefFinishGoods.KeyDown


        If e.KeyCode = Keys.Enter Then
            If FinishGoodsList.SelectedItems.Count = 0 Then Exit Sub
            ' With no selection or no Tag there is nothing to copy, so the key is ignored.
            If FinishGoodsList.SelectedItems(0).Tag = Nothing Then Exit Sub

            ' The Tag holds fields separated by semicolons. Index 1 is the item name, 2 the
            ' process, 3 to 7 the five parameters, 8 to 10 the main, alt and sub quantities, 11
            ' the reference code and 12 the lot number; index 0 is not read. The Tag needs at
            ' least 13 fields for the indexing below.
            Dim pr = Split(FinishGoodsList.SelectedItems(0).Tag, ";")


            FinishGoodsList.Visible = False

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemName).Value = pr(1)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ProcessName).Value = pr(2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value = pr(3)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param2).Value = pr(4)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param3).Value = pr(5)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param4).Value = pr(6)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param5).Value = pr(7)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = pr(8)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = pr(9)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SubQty).Value = pr(10)
            ' The due date is the voucher date, not a list field.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DueDated).Value = SetDate_2_RomanNepali(Dated)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Refcode).Value = pr(11)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_LotNo).Value = pr(12)


            Dim MMode As udtMasterItem

            ' The item code is looked up again from the display name in pr(1), so unit names come
            ' from the item master rather than from the list.
            MMode = LoadItemInfo_Vch(C_MS.MasterName2Code(pr(1), 6), , , , 9, Dated, , , , , True, MCCode)

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainUnit).Value = MMode.MainUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainUnit).Value = MMode.MainUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltUnit).Value = MMode.AltUnitName
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SubUnit).Value = MMode.SubUnitName


            ' Clearing and hiding the search box and returning focus to the grid ends the pick.
            ' The grid is then recalculated with the copied quantities.
            txtRefFinishGoods.Text = ""
            txtRefFinishGoods.Visible = False
            KpGridW1.Grid.Focus()
            RecalculateGrid()
        End If
    End Sub


End Class
