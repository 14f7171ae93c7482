' Moves per-row detail data for the consumed-items grid between the form and temporary database
' tables, all keyed by FormID. One routine replaces a row's additional-field entries in
' AddFldInfo. Two others read MRP-wise and serial-number rows for one grid row and bin into arrays
' on the item record passed by reference. Each routine builds its own row key: GridRowIndex + 1000
' for additional fields, GridRowIndex + 1 for MRP ItemSrno, and 1000 + GridRowIndex + 1 for serial
' VchItemSN. Both readers do nothing unless their configuration flag is on.
Imports GALRAZO.InventryVoucherUDT
Imports DouceVch = GALRAZO.InventryVoucherUDT
Imports System.Management

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes and then reinserts the AddFldInfo rows for one grid row from
    ''' udtAddFieldMultiple_Details(GridRowIndex).Info. Any runtime error jumps to ErrPart and ends
    ''' the sub with no message, so rows inserted before the error stay in the table.
    ''' </summary>
    Private Sub InsertGridAddFeildChanges_Consumed(ByVal GridRowIndex As Integer)
        On Error GoTo ErrPart
        ' A blank item name in the row ends the sub before either table statement runs, so the
        ' stored entries for that row are left as they were.
        If Len(KpGridConsumed.Grid.Rows.Item(GridRowIndex).Cells.Item(GrdTag_ItmName).Value) = 0 Then Exit Sub

        Dim rs As ADODB.Recordset
        Dim Sql As String
        Dim I As Integer

        rs = New ADODB.Recordset
        ' The delete comes first so that calling this again for the same row replaces its entries
        ' instead of adding duplicates. Row 0 is stored under GridRowIndex 1000, row 4 under 1004.
        Sql = "delete from  AddFldInfo " & _
            " where  FormID = '" & FormID & "'" & _
            " and GridRowIndex = " & GridRowIndex + 1000
        rs = C_EQ.RunTmpSqlQueryExecute(Sql, 1)

        'For Display
        If IsArray(udtAddFieldMultiple_Details(GridRowIndex).Info) Then
            For I = 0 To UBound(udtAddFieldMultiple_Details(GridRowIndex).Info)
                ' Each Info element becomes one row with sequence I + 1, so three elements are
                ' stored as 1, 2 and 3. Single quotes in the three number fields are doubled so
                ' they stay inside the SQL string literals.
                Sql = "Insert into  AddFldInfo VALUES ('" & FormID & "',0," & _
                    GridRowIndex + 1000 & "," & I + 1 & ",'" & _
                                             Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(I).AddfldNumber1, "'", "''") & "','" & _
                                             Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(I).AddfldNumber2, "'", "''") & "','" & _
                                             Replace(udtAddFieldMultiple_Details(GridRowIndex).Info(I).AddfldNumber3, "'", "''") & "','" & _
                                             udtAddFieldMultiple_Details(GridRowIndex).Info(I).CopyToResult & "') "

                rs = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
            Next
        End If


ErrPart:

    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmMRPWiseRef with the MRP rows stored for this grid row (ItemSrno =
    ''' GridRowIndex + 1) and bin. Whether quantities and amounts keep their stored sign depends on
    ''' the voucher type. The caller must set OpnItmInfo.MasterCode first, because each entry copies
    ''' it as ItemCode.
    ''' </summary>
    Private Sub GetMRPWiseDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)
        If Not GlobalConstant.ConfInventoryVij.MRPWiseDetails Then
            Exit Sub
        End If

        Dim rs As New ADODB.Recordset
        Dim Sql As String
        Dim I As Integer
        Sql = "SELECT *  FROM VchItemMRPWiseDetails " & _
            " where  FormID = '" & FormID & "' and  ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        I = 0
        rs = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
        ' In this voucher-type group, quantities and amounts are negated as they are copied. For
        ' example, a stored MainQty of 5 becomes -5 and v1 of 120.50 becomes -120.50. Some types
        ' appear twice in the test, which does not change the result.
        If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or _
            InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or _
            InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

            Do While rs.EOF = False
                ' Each pass grows the array to I + 1, so after three rows the upper bound is 3 and
                ' only indices 0 to 2 hold data. The last slot is always left empty.
                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(I + 1)
                OpnItmInfo.udtItmMRPWiseRef(I).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(I).Vchtype = InventryVchtype
                OpnItmInfo.udtItmMRPWiseRef(I).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(I).ItemSrno = GridRowIndex + 1
                ' Voucher code, type and number come from the form's current state, not the table.
                ' Only the date, bin, codes, quantities and prices are read from the row.
                OpnItmInfo.udtItmMRPWiseRef(I).Dated = rs.Fields.Item("Dated").Value
                OpnItmInfo.udtItmMRPWiseRef(I).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(I).BinCode = rs.Fields.Item("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(I).MasterCode1 = rs.Fields.Item("MasterCode1").Value
                ' Srno is renumbered from 1 in read order; the ORDER BY Srno keeps that order the
                ' same as the stored one.
                OpnItmInfo.udtItmMRPWiseRef(I).Srno = I + 1
                OpnItmInfo.udtItmMRPWiseRef(I).MainQty = rs.Fields.Item("MainQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(I).AltQty = rs.Fields.Item("AltQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(I).SubQty = rs.Fields.Item("SubQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(I).MRP = rs.Fields.Item("MRP").Value
                ' Sale prices and the v1 to v3 amounts go through KPCurrencyFormat with 2 before
                ' any negation is applied.
                OpnItmInfo.udtItmMRPWiseRef(I).SalePrice1 = KPCurrencyFormat(rs.Fields.Item("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).SalePrice2 = KPCurrencyFormat(rs.Fields.Item("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).SalePrice3 = KPCurrencyFormat(rs.Fields.Item("SalePrice3").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).Amount = KPCurrencyFormat(rs.Fields.Item("v1").Value, 2) * -1
                OpnItmInfo.udtItmMRPWiseRef(I).AmountDis = KPCurrencyFormat(rs.Fields.Item("v2").Value, 2) * -1
                OpnItmInfo.udtItmMRPWiseRef(I).AmountFinal = KPCurrencyFormat(rs.Fields.Item("v3").Value, 2) * -1
                I = I + 1
                rs.MoveNext()
            Loop
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or _
            InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

            Do While rs.EOF = False
                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(I + 1)
                OpnItmInfo.udtItmMRPWiseRef(I).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(I).Vchtype = InventryVchtype
                OpnItmInfo.udtItmMRPWiseRef(I).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(I).ItemSrno = GridRowIndex + 1
                OpnItmInfo.udtItmMRPWiseRef(I).Dated = rs.Fields.Item("Dated").Value
                OpnItmInfo.udtItmMRPWiseRef(I).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(I).BinCode = rs.Fields.Item("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(I).MasterCode1 = rs.Fields.Item("MasterCode1").Value
                OpnItmInfo.udtItmMRPWiseRef(I).Srno = I + 1
                OpnItmInfo.udtItmMRPWiseRef(I).MainQty = rs.Fields.Item("MainQty").Value
                OpnItmInfo.udtItmMRPWiseRef(I).AltQty = rs.Fields.Item("AltQty").Value
                OpnItmInfo.udtItmMRPWiseRef(I).SubQty = rs.Fields.Item("SubQty").Value
                OpnItmInfo.udtItmMRPWiseRef(I).MRP = rs.Fields.Item("MRP").Value
                OpnItmInfo.udtItmMRPWiseRef(I).SalePrice1 = KPCurrencyFormat(rs.Fields.Item("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).SalePrice2 = KPCurrencyFormat(rs.Fields.Item("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).SalePrice3 = KPCurrencyFormat(rs.Fields.Item("SalePrice3").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).Amount = KPCurrencyFormat(rs.Fields.Item("v1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).AmountDis = KPCurrencyFormat(rs.Fields.Item("v2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(I).AmountFinal = KPCurrencyFormat(rs.Fields.Item("v3").Value, 2)
                I = I + 1
                rs.MoveNext()
            Loop
        End If
        ' The recordset is closed whether or not any rows were copied.
        rs.Close()
    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItemSRNoRef with the serial-number rows for this grid row and bin. Grid
    ''' row 2 is looked up as VchItemSN 1003. Unlike the MRP reader, this one does not branch on
    ''' voucher type and does not negate quantities.
    ''' </summary>
    Private Sub GetSerialNumberDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)
        If Not GlobalConstant.ConfInventoryVij.SerialNoWiseDetails Then
            Exit Sub
        End If

        Dim rs As New ADODB.Recordset
        Dim Sql As String
        Dim I As Integer
        Sql = "SELECT *  FROM vchItemSerialNumer " & _
            " where  FormID = '" & FormID & "' and  VchItemSN = " & 1000 + GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by GridSN "
        I = 0
        rs = C_EQ.RunTmpSqlQueryExecute(Sql, 1)

        Do While rs.EOF = False
            ' As in the MRP reader, the array grows to I + 1 on each pass, which leaves one empty
            ' slot after the last row read.
            ReDim Preserve OpnItmInfo.udtItemSRNoRef(I + 1)
            OpnItmInfo.udtItemSRNoRef(I).VchCode = ModVchCode
            OpnItmInfo.udtItemSRNoRef(I).VchType = InventryVchtype
            OpnItmInfo.udtItemSRNoRef(I).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemSRNoRef(I).VchItemSN = 1000 + GridRowIndex + 1
            OpnItmInfo.udtItemSRNoRef(I).Dated = rs.Fields.Item("Dated").Value
            OpnItmInfo.udtItemSRNoRef(I).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItemSRNoRef(I).MCCode = rs.Fields.Item("MCCode").Value
            OpnItmInfo.udtItemSRNoRef(I).BINCode = rs.Fields.Item("BINCode").Value
            ' GridSN is renumbered from 1 in the order given by ORDER BY GridSN. VchItemSN is
            ' written back with the same 1000-offset key used in the query.
            OpnItmInfo.udtItemSRNoRef(I).GridSN = I + 1
            OpnItmInfo.udtItemSRNoRef(I).AutoSrNo = rs.Fields.Item("AutoSrNo").Value
            ' MonthVal is taken from the month of the row's Dated value, so a date in March gives
            ' 3.
            OpnItmInfo.udtItemSRNoRef(I).MonthVal = Month(rs.Fields.Item("Dated").Value)
            OpnItmInfo.udtItemSRNoRef(I).WarrantyMonth = rs.Fields.Item("WarrantyMonth").Value
            OpnItmInfo.udtItemSRNoRef(I).SerialNum = rs.Fields.Item("SerialNo").Value
            ' The quantity columns map onto unit fields: AltQty becomes AltUnit, SubQty becomes
            ' SubUnit, and MainQty becomes MainUnit further down.
            OpnItmInfo.udtItemSRNoRef(I).AltUnit = rs.Fields.Item("AltQty").Value
            OpnItmInfo.udtItemSRNoRef(I).SubUnit = rs.Fields.Item("SubQty").Value
            OpnItmInfo.udtItemSRNoRef(I).MRP = rs.Fields.Item("MRP").Value
            OpnItmInfo.udtItemSRNoRef(I).SalePrice1 = KPCurrencyFormat(rs.Fields.Item("SalePrice1").Value, 2)
            OpnItmInfo.udtItemSRNoRef(I).SalePrice2 = KPCurrencyFormat(rs.Fields.Item("SalePrice2").Value, 2)
            OpnItmInfo.udtItemSRNoRef(I).SalePrice3 = KPCurrencyFormat(rs.Fields.Item("SalePrice3").Value, 2)
            ' The twenty description columns Des1 to Des20 are copied one for one into Desc1 to
            ' Desc20.
            OpnItmInfo.udtItemSRNoRef(I).Desc1 = rs.Fields.Item("Des1").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc2 = rs.Fields.Item("Des2").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc3 = rs.Fields.Item("Des3").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc4 = rs.Fields.Item("Des4").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc5 = rs.Fields.Item("Des5").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc6 = rs.Fields.Item("Des6").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc7 = rs.Fields.Item("Des7").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc8 = rs.Fields.Item("Des8").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc9 = rs.Fields.Item("Des9").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc10 = rs.Fields.Item("Des10").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc11 = rs.Fields.Item("Des11").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc12 = rs.Fields.Item("Des12").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc13 = rs.Fields.Item("Des13").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc14 = rs.Fields.Item("Des14").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc15 = rs.Fields.Item("Des15").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc16 = rs.Fields.Item("Des16").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc17 = rs.Fields.Item("Des17").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc18 = rs.Fields.Item("Des18").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc19 = rs.Fields.Item("Des19").Value
            OpnItmInfo.udtItemSRNoRef(I).Desc20 = rs.Fields.Item("Des20").Value
            OpnItmInfo.udtItemSRNoRef(I).MainUnit = rs.Fields.Item("MainQty").Value
            ' The generic columns v1 to v4 hold the amount, the after-discount amount, the costing
            ' value and the supplier. Unlike the MRP reader, these are copied without
            ' KPCurrencyFormat.
            OpnItmInfo.udtItemSRNoRef(I).MainAmount = rs.Fields.Item("v1").Value
            OpnItmInfo.udtItemSRNoRef(I).MainAfterDiscount = rs.Fields.Item("v2").Value
            OpnItmInfo.udtItemSRNoRef(I).MainRsCosting = rs.Fields.Item("v3").Value
            OpnItmInfo.udtItemSRNoRef(I).Supplier = rs.Fields.Item("v4").Value
            I = I + 1
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

End Class
