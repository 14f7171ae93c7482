' Reloads the stored bin rows for one item line of a saved voucher and fills that grid row's
' nested bin array. It also writes a matching copy of each bin row into VchBinItem, tagged with
' the caller's FormID. The voucher type on gridinfo(0) decides, for every row, whether the six
' stored numeric values are copied as they are, negated, or flipped according to the sign of v1.
' The same choice is applied to the grid entry and to the inserted row, so the two always agree.
' InvariantNum formats each numeric value for the SQL text. The caller must have sized gridinfo
' and set VchType on gridinfo(0) before the call, since the loader only grows the inner bin
' arrays.
Partial Module InventryModify


#Region "Modification "
#Region "load grid info from Records"

    '****************** Bin Item portion**********************
    Sub LoadModify_InvGridInfo_MasterBinItem(ByVal Master_code As Long, ByVal inventryvchtype As Long, ByRef gridinfo() As MasterStuctures.TranInvBodyDetails, Optional ByRef FormID As String = "", Optional ByRef ItemSrno As Integer = 0)
        ' rs starts as a new recordset but is replaced by the one returned from RunSqlQueryReturn;
        ' that returned recordset is the one closed in the Finally block.
        Dim rs As New ADODB.Recordset
        Dim i As Integer
        Dim r As Integer
        ' sql holds the single INSERT statement built for the current bin row; each type branch
        ' below assigns it fresh and then appends to it.
        Dim sql As String = ""
        ' Selects only the bin rows of one item line, where MCSrNo equals ItemSrno, of the voucher
        ' whose vchcode is Master_code. Ordering by Srno lets the bin array below grow one slot at
        ' a time. If no rows match, the loop body never runs, gridinfo is left as it was and only
        ' the close happens.
        rs = C_EQ.RunSqlQueryReturn("SELECT *  FROM MasterBinItem where MCSrNo = " & ItemSrno & " and  vchcode = " & Master_code & "  order by Srno", 1)
        ' The Try covers only the loop. The recordset is closed whether all rows finish or a field
        ' read, a cast or an insert throws, and any exception still reaches the caller.
        Try
        ' Each pass turns one stored bin row into one entry of gridinfo(i).udtVchItemMCBinRef and
        ' one INSERT into VchBinItem.
        Do While Not rs.EOF
            ' MCSrNo is one-based in the table while gridinfo is zero-based. Because the query
            ' filters on MCSrNo = ItemSrno, i is the same for every row; ItemSrno 3, for example,
            ' gives i = 2. gridinfo must already hold that element, because this method never
            ' resizes gridinfo itself.
            i = rs.Fields("MCSrNo").Value - 1
            ' Srno is also one-based, so the bin row with Srno 1 lands at index 0.
            r = rs.Fields("Srno").Value - 1
            ' ReDim Preserve keeps the entries already filled for this grid row and widens the
            ' array to upper bound r. With Srno 1, 2, 3 the upper bound becomes 0, then 1, then 2.
            ' If Srno skips a number, such as 1 then 3, the bound jumps to 2 and index 1 keeps
            ' default values. The Srno ordering of the query stops a later row from shrinking the
            ' array.
            ReDim Preserve gridinfo(i).udtVchItemMCBinRef(r)
            ' The codes and TargetBin are copied unchanged for every voucher type; only the six
            ' numeric values below depend on the type. ItemCode comes from column MasterCode,
            ' MCCode from MasterCode1 and MasterCode from MasterCode2, so keep this shifted
            ' mapping in step with the INSERT when changing either side.
            gridinfo(i).udtVchItemMCBinRef(r).ItemCode = rs.Fields("MasterCode").Value
            gridinfo(i).udtVchItemMCBinRef(r).MCCode = rs.Fields("MasterCode1").Value
            gridinfo(i).udtVchItemMCBinRef(r).MasterCode = rs.Fields("MasterCode2").Value
            gridinfo(i).udtVchItemMCBinRef(r).TargetBin = rs.Fields("TargetBin").Value
            ' The voucher type is read from gridinfo(0), not gridinfo(i), so one type governs
            ' every row of this call. Types 2, 32, 27, 13, 4 and 3 copy v1 to v6 exactly as
            ' stored. Their branches are identical and differ only in the number tested.
            If gridinfo(0).VchType = 2 Then
                ' v1 to v6 map in order to MainQty, AltQty, SubQty, Amount, Discount and NetAmt.
                ' Every branch uses this mapping and the same V1 to V6 order in its INSERT.
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                ' The insert mirrors the grid entry: GridSrNo takes MCSrNo, ItemCode takes
                ' MasterCode, and BranchCode and Rectype are both written as 0. The column list
                ' here must stay in the same order as the VALUES built on the next line.
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2],[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                ' FormID has each single quote doubled, so ab'c is written as 'ab''c' and the
                ' string literal stays intact. Codes and serial numbers are appended as the
                ' recordset returns them, while V1 to V6 pass through InvariantNum so their
                ' decimal point is always a period.
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 32 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin],[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 27 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2],[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 13 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin],[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 4 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin],[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 3 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2],[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 11 Then
                ' For type 11, and for types 9, 40, 5, 31, 12, 26 and 10 below, every stored value
                ' is negated on both the grid entry and the inserted row. A stored v1 of -4
                ' therefore appears as 4 in both places. Each of these branches builds the same
                ' statement.
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin],[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                ' The negation is applied before InvariantNum, so the text written to VchBinItem
                ' carries the flipped sign and matches the grid entry.
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 9 Or gridinfo(0).VchType = 40 Then
                ' The Or test lets either type 9 or type 40 select this negating branch.
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin],[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 5 Or gridinfo(0).VchType = 31 Then
                ' Types 5 and 31 share one branch and use the same all-negated handling as type
                ' 11.
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 12 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 26 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin],[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 10 Then
                gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1
                sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                sql &= " )"

            ElseIf gridinfo(0).VchType = 8 Or gridinfo(0).VchType = 6 Then
                ' For types 8 and 6 the sign of v1 alone decides the whole row: a positive v1
                ' copies all six values, otherwise all six are negated. With v1 = -5 and v4 = -250
                ' the entry gets MainQty 5 and Amount 250. With v1 = 0 the else branch runs, so
                ' the other values are flipped even though MainQty stays 0.
                If rs.Fields("v1").Value > 0 Then
                    gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                    gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                    gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                    gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                    gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                    gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                    sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2],[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                    sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                    sql &= " )"
                Else
                    ' On this path MainQty ends up zero or positive, but v2 to v6 are flipped
                    ' without checking their own signs. For example, v1 = -2 with v5 = 3 gives
                    ' Discount -3.
                    gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1

                    sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                    ' The inserted row receives the same negated values as the grid entry, which
                    ' keeps VchBinItem and the grid in step.
                    sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                    sql &= " )"
                End If

            ElseIf gridinfo(0).VchType = 39 Then
                ' Type 39 follows the same rule as types 8 and 6: a positive v1 copies the row as
                ' stored, and zero or negative negates all six values.
                If rs.Fields("v1").Value > 0 Then
                    gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value
                    gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value
                    gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value
                    gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value
                    gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value
                    gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value
                    ' In the positive case the stored values are written as they are, matching the
                    ' grid entry set just above.
                    sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo],[ItemCode] ,[MasterCode1] ,[MasterCode2],[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                    sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & "," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value) & "," & InvariantNum(rs.Fields("v2").Value) & " ," & InvariantNum(rs.Fields("V3").Value) & " ," & InvariantNum(rs.Fields("V4").Value) & "," & InvariantNum(rs.Fields("V5").Value) & "," & InvariantNum(rs.Fields("V6").Value) & ",0,0  "
                    sql &= " )"
                Else
                    gridinfo(i).udtVchItemMCBinRef(r).MainQty = rs.Fields("v1").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).AltQty = rs.Fields("v2").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).SubQty = rs.Fields("v3").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).Amount = rs.Fields("v4").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).Discount = rs.Fields("v5").Value * -1
                    gridinfo(i).udtVchItemMCBinRef(r).NetAmt = rs.Fields("v6").Value * -1

                    sql = " INSERT INTO VchBinItem (FormID,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[TargetBin] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                    ' The values are negated here exactly as in the grid entry above, so the
                    ' inserted row and the grid row match.
                    sql &= " '" & Replace(FormID, "'", "''") & "'," & rs.Fields("MCSrNo").Value & ", " & rs.Fields("SrNo").Value & " ," & rs.Fields("MasterCode").Value & "," & rs.Fields("MasterCode1").Value & "," & rs.Fields("MasterCode2").Value & "," & rs.Fields("TargetBin").Value & "," & InvariantNum(rs.Fields("V1").Value * -1) & "," & InvariantNum(rs.Fields("v2").Value * -1) & " ," & InvariantNum(rs.Fields("V3").Value * -1) & " ," & InvariantNum(rs.Fields("V4").Value * -1) & "," & InvariantNum(rs.Fields("V5").Value * -1) & "," & InvariantNum(rs.Fields("V6").Value * -1) & ",0,0  "
                    sql &= " )"
                End If
            End If


            ' Runs the statement built for this row before moving on, so each bin row is inserted
            ' as soon as it is loaded. If this call throws, the loop stops, and rows inserted on
            ' earlier passes stay written.
            C_EQ.RunTmpSqlQueryExecute(sql, 1)
            ' DoEvents lets the application handle pending window messages between rows, so a long
            ' list of bins does not freeze the form. Any event handler that runs here sees
            ' gridinfo only partly filled.
            Application.DoEvents()
            ' Advancing only after the insert keeps the recordset position, the grid entry and the
            ' inserted row tied to the same stored bin row.
            rs.MoveNext()
        Loop
        Finally
            ' Closes the recordset on both the normal path and the exception path.
            rs.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Formats a database value as SQL number text that does not depend on the machine's regional
    ''' settings.
    ''' </summary>
    Private Function InvariantNum(ByVal v As Object) As String
        ' CDbl converts the field value to Double, and InvariantCulture fixes the decimal
        ' separator to a period. For example, 1234.5 becomes "1234.5" even where the current
        ' culture would write "1234,5", which would otherwise split into two values in the
        ' comma-separated VALUES list. A DBNull value cannot be converted by CDbl and throws, and
        ' the Finally above still closes the recordset.
        Return CDbl(v).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
#End Region
#End Region


End Module
