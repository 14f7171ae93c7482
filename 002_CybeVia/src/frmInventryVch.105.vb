' Pulls finished-goods tracking records from pending vouchers into this inventory voucher form's
' item grid and mirrors them into the form's working tables. TrackFinishGood_IntChallan first
' reads the TrackFinishGoods rows of the given vouchers. It then clears the TrackFinishGoods and
' VchItemParameterDetails rows keyed by this form's FormID. For each record it fills one grid row,
' inserts a TrackFinishGoods row and that item's parameter rows, and updates VchBinItem for that
' row. The grid, the ListMasters lookup and vchData are form state that the method both reads and
' writes.
Imports GALRAZO
Imports ADODB
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PencingVchCode is pasted into an SQL IN list, so it must hold one or more voucher codes
    ''' separated by commas. tmpRow is the first grid row to fill and moves on once per record, so
    ''' the caller gets back the row after the last one filled: starting at 3 with two records fills
    ''' rows 3 and 4 and returns 5.
    ''' </summary>
    Private Sub TrackFinishGood_IntChallan(ByRef PencingVchCode As String, ByRef tmpRow As Integer)
        Dim tmpmRs As ADODB.Recordset
        Dim tmpmRs1 As ADODB.Recordset
        Dim TmpSale As Double = 0
        Dim TmpPur As Double = 0
        Dim tmpAdjValueTotal As Double = 0
        tmpmRs = New ADODB.Recordset
        tmpmRs.CursorLocation = CursorLocationEnum.adUseClient
        tmpmRs1 = New ADODB.Recordset
        tmpmRs1.CursorLocation = CursorLocationEnum.adUseClient
        Dim tmpMRs2 = New ADODB.Recordset

        tmpmRs = C_EQ.RunSqlQueryReturn("select * from TrackFinishGoods where   vchcode in ( " & PencingVchCode & ") ", 1)
        ' These deletes run even when no record matches, so each call discards any working rows
        ' already saved under this FormID.
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = " & KP_StringValue(FormID), 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where  FormID = " & KP_StringValue(FormID), 1)
        While tmpmRs.EOF = False

            ' Totals v1, v2 and v3 across every TrackFinishGoods row with the same Srno and JobId,
            ' not only this voucher's row. For example, rows with v1 of 4 and 6 give an mqty of
            ' 10, which becomes the grid's main quantity.
            tmpMRs2 = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where   Srno = " & tmpmRs.Fields("Srno").Value & " and JobId   = " & KP_StringValue(tmpmRs.Fields("JobId").Value), 1)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(tmpmRs.Fields("ItemCode").Value)
            ' The item is loaded the same way as a pick from ListMasters: the lookup's text box
            ' gets the name, the current cell moves to the item cell, and tmpEnterFromListMasters
            ' is set before ListMasters_ItemToRow runs.
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            tmpEnterFromListMasters = True
            Dim tmpTask1 = New Task(AddressOf ListMasters_ItemToRow)

            ' RunSynchronously runs the item load on the calling thread and returns only when it
            ' has finished, so the row is set up before the quantity cells below are written.
            tmpTask1.RunSynchronously()

            Application.DoEvents()


            ' Each unit uses its own configured decimals: the entered and main quantities share
            ' QtyDecimal, while the alternate and sub units use AltQtyDecimal and SubUnitDecimal.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = KPQuantityFormat(tmpMRs2.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = KPQuantityFormat(tmpMRs2.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpMRs2.Fields("aqty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpMRs2.Fields("sqty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' Par1 to Par5 hold parameter codes, and the grid shows the matching names.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para1).Value = C_MS.MasterParameterCode2Name(tmpmRs.Fields("Par1").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para2).Value = C_MS.MasterParameterCode2Name(tmpmRs.Fields("Par2").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para3).Value = C_MS.MasterParameterCode2Name(tmpmRs.Fields("Par3").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para4).Value = C_MS.MasterParameterCode2Name(tmpmRs.Fields("Par4").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para5).Value = C_MS.MasterParameterCode2Name(tmpmRs.Fields("Par5").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_BCN).Value = tmpmRs.Fields("LotNo").Value

            ' Recalculates the row as if the sub-quantity cell had just been edited.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)

            ' Each Galaxy pairs a column name with a value already written as SQL text. That is
            ' why strings pass through KP_StringValue and dates are wrapped in # marks. The list
            ' is joined into one INSERT below.
            Dim Galaxy2 As New List(Of Galaxy)
            Galaxy2.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            ' Grid rows count from 0, while Srno counts from 1, so row 0 is saved as Srno 1.
            ' vchcode stays 0 for these rows.
            Galaxy2.Add(New Galaxy("Srno", tmpRow + 1))
            Galaxy2.Add(New Galaxy("vchcode", 0))
            Galaxy2.Add(New Galaxy("Dated", "#" & Format(CDate(tmpmRs.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
            Galaxy2.Add(New Galaxy("DueDated", "#" & Format(CDate(tmpmRs.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
            Galaxy2.Add(New Galaxy("RecType", tmpmRs.Fields("RecType").Value))
            Galaxy2.Add(New Galaxy("AdjRecType", tmpmRs.Fields("AdjRecType").Value))
            Galaxy2.Add(New Galaxy("SeriesCode", vchData.SeriesCode))
            Galaxy2.Add(New Galaxy("vchtype", vchData.VchType))
            Galaxy2.Add(New Galaxy("Method", 2))
            Galaxy2.Add(New Galaxy("ItemCode", tmpmRs.Fields("ItemCode").Value))
            Galaxy2.Add(New Galaxy("ProcessCode", tmpmRs.Fields("ProcessCode").Value))
            ' The summed quantities replace the record's own v1 to v3, while v4 to v10 are copied
            ' unchanged.
            Galaxy2.Add(New Galaxy("v1", KP_DoubleValue(tmpMRs2.Fields("mqty").Value, 0)))
            Galaxy2.Add(New Galaxy("v2", KP_DoubleValue(tmpMRs2.Fields("aqty").Value, 0)))
            Galaxy2.Add(New Galaxy("v3", KP_DoubleValue(tmpMRs2.Fields("sqty").Value, 0)))
            Galaxy2.Add(New Galaxy("v4", tmpmRs.Fields("v4").Value))
            Galaxy2.Add(New Galaxy("v5", tmpmRs.Fields("v5").Value))
            Galaxy2.Add(New Galaxy("v6", tmpmRs.Fields("v6").Value))
            Galaxy2.Add(New Galaxy("v7", tmpmRs.Fields("v7").Value))
            Galaxy2.Add(New Galaxy("v8", tmpmRs.Fields("v8").Value))
            Galaxy2.Add(New Galaxy("v9", tmpmRs.Fields("V9").Value))
            Galaxy2.Add(New Galaxy("v10", tmpmRs.Fields("V10").Value))
            Galaxy2.Add(New Galaxy("Par1", KP_StringValue(tmpmRs.Fields("Par1").Value)))
            Galaxy2.Add(New Galaxy("Par2", KP_StringValue(tmpmRs.Fields("Par2").Value)))
            Galaxy2.Add(New Galaxy("Par3", KP_StringValue(tmpmRs.Fields("Par3").Value)))
            Galaxy2.Add(New Galaxy("Par4", KP_StringValue(tmpmRs.Fields("Par4").Value)))
            Galaxy2.Add(New Galaxy("Par5", KP_StringValue(tmpmRs.Fields("Par5").Value)))
            Galaxy2.Add(New Galaxy("JobId", KP_StringValue(tmpmRs.Fields("JobId").Value)))
            Galaxy2.Add(New Galaxy("PartyCode", tmpmRs.Fields("PartyCode").Value))
            Galaxy2.Add(New Galaxy("RefCode", tmpmRs.Fields("RefCode").Value))
            ' When MCCode is null, the column is left out of the INSERT entirely.
            If Not IsDBNull(tmpmRs.Fields("MCCode").Value) Then Galaxy2.Add(New Galaxy("MCCode", tmpmRs.Fields("MCCode").Value))
            Galaxy2.Add(New Galaxy("TrackJobCard", KP_StringValue(tmpmRs.Fields("TrackJobCard").Value)))


            Dim COLS As String = ""

            Dim sqlqry2 = ""
            sqlqry2 = " INSERT INTO TrackFinishGoods ("
            ' Names and values are joined in two passes over the same list, so the nth column
            ' always lines up with the nth value.
            For i As Integer = 0 To Galaxy2.Count - 1
                With Galaxy2(i)
                    If i > 0 Then sqlqry2 = sqlqry2 & ","
                    sqlqry2 = sqlqry2 & .ColumnName
                End With
            Next
            sqlqry2 = sqlqry2 & ") values ( "
            For i As Integer = 0 To Galaxy2.Count - 1
                With Galaxy2(i)
                    If i > 0 Then sqlqry2 = sqlqry2 & ","
                    sqlqry2 = sqlqry2 & .ColumnValue
                End With
            Next
            sqlqry2 = sqlqry2 & " )"
            C_EQ.RunTmpSqlQueryExecute(sqlqry2, 1)

            ' The item's parameter breakdown comes from the source voucher's FGParameterDetails,
            ' matched by ItemSrno to the record's Srno.
            tmpmRs1 = C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where vchcode = " & tmpmRs.Fields("vchcode").Value & " and ItemSrno = " & tmpmRs.Fields("Srno").Value, 1)

            While tmpmRs1.EOF = False
                ' Galaxy2 is reused, and clearing it drops the TrackFinishGoods columns before
                ' each parameter row is built.
                Galaxy2.Clear()
                Galaxy2.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' Header fields come from the voucher being entered (vchData), not from the source
                ' voucher.
                Galaxy2.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                Galaxy2.Add(New Galaxy("VchType", KP_LongValue(vchData.VchType)))
                Galaxy2.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                Galaxy2.Add(New Galaxy("Dated", KP_DateQry(vchData.VchDate, 0)))
                Galaxy2.Add(New Galaxy("ItemCode", KP_LongValue(tmpmRs1.Fields("ItemCode").Value)))
                Galaxy2.Add(New Galaxy("MasterCode1", CStr(vchData.MatCent)))
                Galaxy2.Add(New Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))

                ' ItemSrno is the grid row counted from 1, matching the TrackFinishGoods Srno
                ' above, while Srno here is the grid row counted from 0.
                Galaxy2.Add(New Galaxy("ItemSrno", tmpRow + 1))
                Galaxy2.Add(New Galaxy("Srno", tmpRow))
                ' Prices, amounts, batch and lot fields are set to zero or left empty.
                Galaxy2.Add(New Galaxy("MainPrice", 0))
                Galaxy2.Add(New Galaxy("AltPrice", 0))
                Galaxy2.Add(New Galaxy("SubPrice", 0))
                Galaxy2.Add(New Galaxy("MRP", 0))
                Galaxy2.Add(New Galaxy("SalePrice1", 0))
                Galaxy2.Add(New Galaxy("SalePrice2", 0))
                Galaxy2.Add(New Galaxy("SalePrice3", 0))
                Galaxy2.Add(New Galaxy("Narration", KP_StringValue("")))
                Galaxy2.Add(New Galaxy("ListPrice", 0))
                Galaxy2.Add(New Galaxy("Discount", 0))
                Galaxy2.Add(New Galaxy("Markup", 0))
                Galaxy2.Add(New Galaxy("Amount", 0))
                Galaxy2.Add(New Galaxy("BCN", KP_StringValue("")))
                Galaxy2.Add(New Galaxy("AutoBCN", 0))
                Galaxy2.Add(New Galaxy("LotNo", KP_StringValue("")))
                Galaxy2.Add(New Galaxy("Supplier", 0))
                Galaxy2.Add(New Galaxy("v1", 0))
                Galaxy2.Add(New Galaxy("v2", 0))
                Galaxy2.Add(New Galaxy("v3", 0))
                Galaxy2.Add(New Galaxy("v4", 0))
                Galaxy2.Add(New Galaxy("v5", 0))
                ' Both the expiry and manufacture dates take the voucher date.
                Galaxy2.Add(New Galaxy("ExpDated", KP_DateQry(vchData.VchDate, 0)))
                Galaxy2.Add(New Galaxy("MfgDated", KP_DateQry(vchData.VchDate, 0)))
                Galaxy2.Add(New Galaxy("BatchNo", KP_StringValue("")))

                ' RecType comes from the tracking record, while MasterCode2 takes the voucher's
                ' party.
                Galaxy2.Add(New Galaxy("Rectype", KP_LongValue(tmpmRs.Fields("RecType").Value)))
                Galaxy2.Add(New Galaxy("MasterCode2", KP_LongValue(vchData.Party)))

                ' Each parameter row carries its own quantities from FGParameterDetails, not the
                ' summed totals.
                Galaxy2.Add(New Galaxy("MainQty", KP_DoubleValue(tmpmRs1.Fields("MainQty").Value, 0)))
                Galaxy2.Add(New Galaxy("AltQty", KP_DoubleValue(tmpmRs1.Fields("AltQty").Value, 0)))
                Galaxy2.Add(New Galaxy("SubQty", KP_DoubleValue(tmpmRs1.Fields("SubQty").Value, 0)))

                Galaxy2.Add(New Galaxy("Para1", KP_StringValue(tmpmRs1.Fields("Para1").Value)))
                Galaxy2.Add(New Galaxy("Para2", KP_StringValue(tmpmRs1.Fields("Para2").Value)))
                Galaxy2.Add(New Galaxy("Para3", KP_StringValue(tmpmRs1.Fields("Para3").Value)))
                Galaxy2.Add(New Galaxy("Para4", KP_StringValue(tmpmRs1.Fields("Para4").Value)))
                Galaxy2.Add(New Galaxy("Para5", KP_StringValue(tmpmRs1.Fields("Para5").Value)))


                Galaxy2.Add(New Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                ' Built from the year of FYBegin and the following year, so a begin year of 2023
                ' gives 2023-2024.
                Galaxy2.Add(New Galaxy("NepaliFY", KP_StringValue(CStr(Year(NewGlobalConstant.CompanyInfoIxdatix.FYBegin)) & "-" & CStr(Year(NewGlobalConstant.CompanyInfoIxdatix.FYBegin) + 1))))

                COLS = ""
                COLS = COLS & "Insert into  VchItemParameterDetails ("
                For i As Integer = 0 To Galaxy2.Count - 1
                    With Galaxy2(i)
                        If i > 0 Then COLS = COLS & ","
                        COLS = COLS & .ColumnName
                    End With
                Next
                COLS = COLS & ") values ("
                For i As Integer = 0 To Galaxy2.Count - 1
                    With Galaxy2(i)
                        If i > 0 Then COLS = COLS & ","
                        COLS = COLS & .ColumnValue
                    End With
                Next
                COLS = COLS & " )"
                C_EQ.RunTmpSqlQueryExecute(COLS, 1)

                tmpmRs1.MoveNext()
            End While
            tmpmRs1.Close()
            Application.DoEvents()

            ' Recalculates the row again once its parameter rows have been written.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)

            ' The summed quantities go into this row's VchBinItem entries, which are matched by
            ' GridSrNo counted from 1. The field values are placed straight into the SQL text.
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set v1 = " & tmpMRs2.Fields("mqty").Value & " , v2 = " & tmpMRs2.Fields("aqty").Value & " , v3 = " & tmpMRs2.Fields("Sqty").Value & " where GridSrNo  = " & tmpRow + 1 & "  and FormID = " & KP_StringValue(FormID), 1)
            tmpMRs2.Close()
            UpdateRowSetting(tmpRow, GrdTag_Unit, 0)
            Application.DoEvents()
            ' tmpRow is ByRef, so this advance is seen by the caller.
            tmpRow = tmpRow + 1
            tmpmRs.MoveNext()
        End While
        tmpmRs.Close()
        KpGridW1.Focus()
    End Sub

    Private Async Sub txtParty_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Text_Validate

    End Sub

    Private Sub txtSaleType_Text_GotFocus(sender As Object, e As EventArgs) Handles txtSaleType.Text_GotFocus
        ' Stores the sale type text as it stands when the box gains focus in the control's
        ' TextListBefore property.
        txtSaleType.TextListBefore = txtSaleType.TextBox1.Text
    End Sub

End Class
