' Loads saved per-row detail records for an inventory voucher form into an item structure passed
' by reference: job references from VchJobDetails, bundle lines from MasterBundle and bundle UID
' lots from BundleUID. Each method builds a SQL string keyed on FormID, the one-based grid row
' serial, the voucher type and, for the bundle tables, the bin code. It runs the string through
' C_EQ.RunTmpSqlQueryExecute and appends one array element per returned row with ReDim Preserve.
' Every element is stamped with the form's ModVchCode and the text of txtVchNo alongside its
' column values. The two bundle readers do nothing unless ConfInventoryVij.EnableBundle is set,
' and the UID reader passes each filled lot element on to GetBundleDetailsfromLotID.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmJobIdRef from the VchJobDetails rows of one grid row. GridRowIndex is
    ''' zero-based, so grid row 0 reads the rows stored with ItemSrNo 1. When the query returns
    ''' nothing, the array is left exactly as it came in.
    ''' </summary>
    Private Sub GetJobIdDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin)
        Dim i As Integer
        Dim rsTemp As ADODB.Recordset
        Dim SqlStr As String
        rsTemp = New ADODB.Recordset
        ' Single quotes in FormID are doubled so the literal stays closed; a FormID such as ab'c
        ' is sent as ab''c. The numeric parts are concatenated as they are. Ordering by Srno keeps
        ' the array in stored sequence.
        SqlStr = "SELECT *  FROM VchJobDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrNo = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & "" & "  order by Srno "
        i = 0
        rsTemp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        While Not (rsTemp.EOF)
            ' Resizing to i + 1 before writing element i leaves the upper bound one past the last
            ' filled slot. Three rows give indices 0 to 3, and index 3 keeps default values, so a
            ' reader that walks to UBound meets one element that was never filled from a row.
            ReDim Preserve OpnItmInfo.udtItmJobIdRef(i + 1)
            ' Voucher code, type and number come from the form, not the row, so every job entry
            ' carries the voucher that is currently open.
            OpnItmInfo.udtItmJobIdRef(i).Vchcode = ModVchCode
            OpnItmInfo.udtItmJobIdRef(i).Vchtype = InventryVchtype
            OpnItmInfo.udtItmJobIdRef(i).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmJobIdRef(i).MasterCode = rsTemp.Fields("MasterCode").Value
            OpnItmInfo.udtItmJobIdRef(i).Refcode = rsTemp.Fields("Refcode").Value
            OpnItmInfo.udtItmJobIdRef(i).ItemSrNo = rsTemp.Fields("ItemSrNo").Value
            OpnItmInfo.udtItmJobIdRef(i).Method = rsTemp.Fields("Method").Value
            OpnItmInfo.udtItmJobIdRef(i).JobID = rsTemp.Fields("JobID").Value
            ' Only TrackingID, OpnJobID and Para1 to Para5 are checked for NULL. For TrackingID
            ' and the Para fields, a NULL skips the assignment, so the element keeps whatever
            ' value it already had, which is the default for a newly added slot.
            If (IsDBNull(rsTemp.Fields("TrackingID").Value) = False) Then
                OpnItmInfo.udtItmJobIdRef(i).TrackingID = rsTemp.Fields("TrackingID").Value
            End If
            ' Unlike TrackingID, a NULL OpnJobID becomes an empty string, so this member is set on
            ' every row read.
            If (IsDBNull(rsTemp.Fields("OpnJobID").Value) = False) Then
                OpnItmInfo.udtItmJobIdRef(i).OpnJobID = rsTemp.Fields("OpnJobID").Value
            Else
                OpnItmInfo.udtItmJobIdRef(i).OpnJobID = ""
            End If
            OpnItmInfo.udtItmJobIdRef(i).SrNo = rsTemp.Fields("SrNo").Value
            OpnItmInfo.udtItmJobIdRef(i).MasterCode1 = rsTemp.Fields("MasterCode1").Value
            OpnItmInfo.udtItmJobIdRef(i).MasterCode2 = rsTemp.Fields("MasterCode2").Value
            OpnItmInfo.udtItmJobIdRef(i).MasterCode3 = rsTemp.Fields("MasterCode3").Value
            ' The stored column is named DueDated, while the member is DueDate.
            OpnItmInfo.udtItmJobIdRef(i).DueDate = rsTemp.Fields("DueDated").Value
            OpnItmInfo.udtItmJobIdRef(i).ProcessID = rsTemp.Fields("ProcessID").Value
            ' The generic columns v1 to v19 are read by name. v1 to v4 carry the tag and main
            ' quantities and units; v5 to v14 the main and alternate list prices, conversion
            ' factors, and alternate and sub quantities and units; v15 to v18 the total and
            ' wastage figures; and v19 the sub list price. Repurposing any of those columns
            ' changes what the member receives.
            OpnItmInfo.udtItmJobIdRef(i).TagQty = rsTemp.Fields("v1").Value
            OpnItmInfo.udtItmJobIdRef(i).TagUnit = rsTemp.Fields("v2").Value
            OpnItmInfo.udtItmJobIdRef(i).MainQty = rsTemp.Fields("v3").Value
            OpnItmInfo.udtItmJobIdRef(i).MainUnit = rsTemp.Fields("v4").Value
            OpnItmInfo.udtItmJobIdRef(i).ListPriceMU = rsTemp.Fields("v5").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFAU = rsTemp.Fields("v6").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFTypeAU = rsTemp.Fields("v7").Value
            OpnItmInfo.udtItmJobIdRef(i).AltQty = rsTemp.Fields("v8").Value
            OpnItmInfo.udtItmJobIdRef(i).AltUnit = rsTemp.Fields("v9").Value
            OpnItmInfo.udtItmJobIdRef(i).ListPriceAU = rsTemp.Fields("v10").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFSU = rsTemp.Fields("v11").Value
            OpnItmInfo.udtItmJobIdRef(i).ConFTypeSU = rsTemp.Fields("v12").Value
            OpnItmInfo.udtItmJobIdRef(i).SubQty = rsTemp.Fields("v13").Value
            OpnItmInfo.udtItmJobIdRef(i).SubUnit = rsTemp.Fields("v14").Value
            OpnItmInfo.udtItmJobIdRef(i).TotalAmt = rsTemp.Fields("v15").Value
            OpnItmInfo.udtItmJobIdRef(i).WastagePer = rsTemp.Fields("v16").Value
            OpnItmInfo.udtItmJobIdRef(i).WastageQty = rsTemp.Fields("v17").Value
            OpnItmInfo.udtItmJobIdRef(i).WastageAmt = rsTemp.Fields("v18").Value
            OpnItmInfo.udtItmJobIdRef(i).ListPriceSU = rsTemp.Fields("v19").Value
            OpnItmInfo.udtItmJobIdRef(i).Remarks = rsTemp.Fields("Remarks").Value
            OpnItmInfo.udtItmJobIdRef(i).Rectype = rsTemp.Fields("RecType").Value
            ' The EnableParaBom column feeds the EnablePara member.
            OpnItmInfo.udtItmJobIdRef(i).EnablePara = rsTemp.Fields("EnableParaBom").Value
            If (IsDBNull(rsTemp.Fields("Para1").Value) = False) Then
                OpnItmInfo.udtItmJobIdRef(i).Par1 = rsTemp.Fields("Para1").Value
            End If
            If (IsDBNull(rsTemp.Fields("Para2").Value) = False) Then
                OpnItmInfo.udtItmJobIdRef(i).Par2 = rsTemp.Fields("Para2").Value
            End If
            If (IsDBNull(rsTemp.Fields("Para3").Value) = False) Then
                OpnItmInfo.udtItmJobIdRef(i).Par3 = rsTemp.Fields("Para3").Value
            End If
            If (IsDBNull(rsTemp.Fields("Para4").Value) = False) Then
                OpnItmInfo.udtItmJobIdRef(i).Par4 = rsTemp.Fields("Para4").Value
            End If
            If (IsDBNull(rsTemp.Fields("Para5").Value) = False) Then
                OpnItmInfo.udtItmJobIdRef(i).Par5 = rsTemp.Fields("Para5").Value
            End If
            ' i counts rows read, so it is both the next index to fill and, at the end, the number
            ' of job entries loaded.
            i = i + 1
            rsTemp.MoveNext()
        End While
        rsTemp.Close()
    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmBundleRef with MasterBundle rows for one grid row and one bin.
    ''' BinCode is passed by reference but is only read here.
    ''' </summary>
    Private Sub GetBundleDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim i As Integer
        Dim rsTemp As ADODB.Recordset
        Dim SqlStr As String
        ' With bundles disabled, the method returns before any query and leaves udtItmBundleRef
        ' untouched.
        If ConfInventoryVij.EnableBundle = False Then Exit Sub
        rsTemp = New ADODB.Recordset
        ' The grid row is matched on GridSN as GridRowIndex + 1, and BinCode narrows the result to
        ' one bin of that item, so an item stored in two bins needs two calls.
        SqlStr = "SELECT *  FROM MasterBundle  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSN = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        i = 0
        rsTemp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        While Not (rsTemp.EOF)
            ' Sized the same way as the job array: the upper bound ends one past the last filled
            ' element.
            ReDim Preserve OpnItmInfo.udtItmBundleRef(i + 1)
            OpnItmInfo.udtItmBundleRef(i).Vchcode = ModVchCode
            ' Vchtype is fixed at 9 here rather than taken from InventryVchtype, even though the
            ' query filtered on InventryVchtype.
            OpnItmInfo.udtItmBundleRef(i).Vchtype = 9
            OpnItmInfo.udtItmBundleRef(i).VchNo = txtVchNo.TextBox1.Text
            ' GridSN is set to 1 for every entry, whatever GridRowIndex was queried, while
            ' VchItemSrno keeps the stored value.
            OpnItmInfo.udtItmBundleRef(i).GridSN = 1
            OpnItmInfo.udtItmBundleRef(i).VchItemSrno = rsTemp.Fields("VchItemSrno").Value
            OpnItmInfo.udtItmBundleRef(i).Dated = rsTemp.Fields("Dated").Value
            OpnItmInfo.udtItmBundleRef(i).ItemCode = rsTemp.Fields("ItemCode").Value
            OpnItmInfo.udtItmBundleRef(i).MCCode = rsTemp.Fields("MCCode").Value
            OpnItmInfo.udtItmBundleRef(i).BinCode = rsTemp.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleRef(i).MainUnit = rsTemp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleRef(i).AltUnit = rsTemp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleRef(i).SubUnit = rsTemp.Fields("SubUnit").Value
            ' SrNo is renumbered from the loop counter instead of read from the row. Entries come
            ' out as 1, 2, 3 in Srno order even when the stored numbers have gaps, such as 2, 5,
            ' 9.
            OpnItmInfo.udtItmBundleRef(i).SrNo = i + 1
            OpnItmInfo.udtItmBundleRef(i).GridItemCode = rsTemp.Fields("GridItemCode").Value
            OpnItmInfo.udtItmBundleRef(i).MRP = rsTemp.Fields("GrdTag_MRP").Value
            OpnItmInfo.udtItmBundleRef(i).MainQty = rsTemp.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleRef(i).AltQty = rsTemp.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleRef(i).SubQty = rsTemp.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleRef(i).MainUnit = rsTemp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleRef(i).AltUnit = rsTemp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleRef(i).SubUnit = rsTemp.Fields("SubUnit").Value
            ' Main, alternate and sub prices, the two conversion factors, and v1 to v3 pass
            ' through KPCurrencyFormat with 2 as the second argument. List prices, discount,
            ' markup, notional values and the GrdTag amounts are copied straight from the
            ' recordset.
            OpnItmInfo.udtItmBundleRef(i).MainPrice = KPCurrencyFormat(rsTemp.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).AltPrice = KPCurrencyFormat(rsTemp.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).SubPrice = KPCurrencyFormat(rsTemp.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).ConFAU = KPCurrencyFormat(rsTemp.Fields("ConFAU").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).ConFSU = KPCurrencyFormat(rsTemp.Fields("ConFSU").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).ConFTypeAU = rsTemp.Fields("ConFTypeAU").Value
            OpnItmInfo.udtItmBundleRef(i).ConFTypeSU = rsTemp.Fields("ConFTypeSU").Value
            OpnItmInfo.udtItmBundleRef(i).ListPriceMU = rsTemp.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleRef(i).ListPriceAU = rsTemp.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleRef(i).ListPriceSU = rsTemp.Fields("ListPriceSU").Value
            OpnItmInfo.udtItmBundleRef(i).Discount = rsTemp.Fields("Discount").Value
            OpnItmInfo.udtItmBundleRef(i).Markup = rsTemp.Fields("Markup").Value
            OpnItmInfo.udtItmBundleRef(i).LotUID = rsTemp.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleRef(i).NotionalPer = rsTemp.Fields("NotionalPer").Value
            OpnItmInfo.udtItmBundleRef(i).NotionalAmt = rsTemp.Fields("NotionalAmt").Value
            OpnItmInfo.udtItmBundleRef(i).GrdTag_GrdPrice = rsTemp.Fields("GrdTag_GrdPrice").Value
            OpnItmInfo.udtItmBundleRef(i).GrdTag_GrdAmount = rsTemp.Fields("GrdTag_GrdAmount").Value
            OpnItmInfo.udtItmBundleRef(i).v1 = KPCurrencyFormat(rsTemp.Fields("v1").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).v2 = KPCurrencyFormat(rsTemp.Fields("v2").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).v3 = KPCurrencyFormat(rsTemp.Fields("v3").Value, 2)
            OpnItmInfo.udtItmBundleRef(i).GrdTag_Narration = rsTemp.Fields("GrdTag_Narration").Value
            i = i + 1
            rsTemp.MoveNext()
        End While
        rsTemp.Close()
    End Sub

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmBundleUID_LotRef with BundleUID lot rows for one grid row and bin.
    ''' Each lot entry is handed to GetBundleDetailsfromLotID as soon as it is built.
    ''' </summary>
    Private Sub GetBundleUIDDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim i As Integer
        Dim rsTemp As ADODB.Recordset
        Dim SqlStr As String
        ' This method is gated by the same EnableBundle flag as GetBundleDetails; when the flag is
        ' off, the lot array is left unchanged.
        If ConfInventoryVij.EnableBundle = False Then Exit Sub
        rsTemp = New ADODB.Recordset
        ' BundleUID keys the grid row as ItemSrno rather than GridSN, still one-based from
        ' GridRowIndex + 1, and is also filtered by BinCode.
        SqlStr = "SELECT *  FROM BundleUID  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        i = 0
        rsTemp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        While Not (rsTemp.EOF)
            ' As with the other arrays, the final upper bound is one past the last lot read.
            ReDim Preserve OpnItmInfo.udtItmBundleUID_LotRef(i + 1)
            OpnItmInfo.udtItmBundleUID_LotRef(i).Vchcode = ModVchCode
            OpnItmInfo.udtItmBundleUID_LotRef(i).Vchtype = 9
            ' Every loaded lot is marked with Method "New" and Vchtype 9, regardless of what the
            ' stored row held.
            OpnItmInfo.udtItmBundleUID_LotRef(i).Method = "New"
            OpnItmInfo.udtItmBundleUID_LotRef(i).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleUID_LotRef(i).Dated = rsTemp.Fields("Dated").Value
            ' Item and MC codes come from the generic MasterCode1 and MasterCode2 columns of
            ' BundleUID.
            OpnItmInfo.udtItmBundleUID_LotRef(i).ItemCode = rsTemp.Fields("MasterCode1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).MCCode = rsTemp.Fields("MasterCode2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).BinCode = rsTemp.Fields("BINCode").Value
            ' Unlike GetBundleDetails, GridSN and SrNo here keep the stored ItemSrno and Srno
            ' values rather than a constant or a loop count.
            OpnItmInfo.udtItmBundleUID_LotRef(i).GridSN = rsTemp.Fields("ItemSrno").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SrNo = rsTemp.Fields("Srno").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).MainQty = rsTemp.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).AltQty = rsTemp.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SubQty = rsTemp.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).MRP = rsTemp.Fields("MRP").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SalePrice1 = rsTemp.Fields("SalePrice1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SalePrice2 = rsTemp.Fields("SalePrice2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).SalePrice3 = rsTemp.Fields("SalePrice3").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).Narration = rsTemp.Fields("Narration").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).LotUID = rsTemp.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).LotAutoNo = rsTemp.Fields("LotAutoNo").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).ConFAU = rsTemp.Fields("ConFAU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).ListPriceMU = rsTemp.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).ListPriceAU = rsTemp.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).ListPriceSU = rsTemp.Fields("ListPriceSU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).AmountMU = rsTemp.Fields("AmountMU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).AmountAU = rsTemp.Fields("AmountAU").Value
            OpnItmInfo.udtItmBundleUID_LotRef(i).AmountSU = rsTemp.Fields("AmountSU").Value
            ' The call comes after every field of element i is set, so GetBundleDetailsfromLotID
            ' receives a complete lot entry together with the same grid row and bin. It runs once
            ' per lot row while this recordset is still open.
            GetBundleDetailsfromLotID(GridRowIndex, OpnItmInfo.udtItmBundleUID_LotRef(i), BinCode)
            i = i + 1
            rsTemp.MoveNext()
        End While

        rsTemp.Close()
    End Sub

End Class
