' Copies the serial-number rows of one voucher item from ItemSerialNumer into VchItemSerialNumer,
' stamping each copy with a form ID, and fills in the grid line's leading serial number while
' doing so. Rows are read through C_EQ.RunSqlQueryReturn and written back one INSERT at a time
' through C_EQ.RunTmpSqlQueryExecute. The INSERT text is built by concatenation, so text values
' pass through SqlQuoteText, numeric values through InvariantNum, and dates through KP_DateQry.
' The two voucher-type branches are identical except for how VchItemSN is carried over, so any
' change to one INSERT must be mirrored in the other.
Imports GALRAZO.ExecuteQuery
Imports ADODB
Partial Module InventryModify
    ''' <summary>
    ''' Reads every ItemSerialNumer row whose VchItemSN equals ItemSrno and whose vchcode equals
    ''' Master_code, in GridSN order. It writes each one to VchItemSerialNumer under FormID, and
    ''' sets gridinfo(ItemSrno).ItemSerialNo from the GridSN 1 row. Nothing is returned, and
    ''' gridinfo is changed in place.
    ''' </summary>
    Public Sub LoadModify_InvGridInfo_ItemSerialNumer(ByVal Master_code As Long, ByVal inventryvchtype As Long, ByRef gridinfo() As TranInvBodyDetails, Optional ByRef FormID As String = "", Optional ByRef ItemSrno As Integer = 0)
        '22_11_2020
        Dim rec_itemSerialNumer As ADODB.Recordset
        ' Holds ItemSrno and is used as the index into gridinfo, so the array must have an element
        ' at ItemSrno whenever a GridSN 1 row exists, or the assignment throws.
        Dim Gridsrno As Integer
        Dim sqlQuery As String

        rec_itemSerialNumer = New ADODB.Recordset
        rec_itemSerialNumer.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Gridsrno = ItemSrno
        sqlQuery = ""
        ' Voucher types 5 and 31 differ from the others only in that the copied VchItemSN is
        ' lowered by 1000.
        If inventryvchtype = 5 Or inventryvchtype = 31 Then
            ' Both filter values are spliced into the SQL as bare numbers. Sorting by GridSN fixes
            ' the order in which the copies are inserted.
            rec_itemSerialNumer = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemSerialNumer where VchItemSN = " & ItemSrno & " and  vchcode = " & Master_code & "  order by GridSN", 1)
            Do While Not rec_itemSerialNumer.EOF
                ' Only the row with GridSN 1 feeds the grid. If no such row exists, ItemSerialNo
                ' keeps whatever it held before. If several exist, the last one read wins.
                If rec_itemSerialNumer.Fields("GridSN").Value = 1 Then
                    gridinfo(Gridsrno).ItemSerialNo = rec_itemSerialNumer.Fields("SerialNo").Value
                End If
                ' Values are matched to this column list purely by position. Adding, removing or
                ' reordering a column means changing the value chain below in the same place, and
                ' doing the same in the other branch.
                sqlQuery = " INSERT INTO VchItemSerialNumer (FormID,[VchCode] ,[VchType] ,[VchNo] ,[VchItemSN] ,[Dated] ,[ItemCode] ,[MCCode] ,[BinCode],[GridSN],[SerialNo] ,[AutoSrNo] ,[MonthVal],[WarrantyMonth],[MainQty],[AltQty],[SubQty],[MRP],[SalePrice1],[SalePrice2],[SalePrice3],[Des1],[Des2],[Des3],[Des4],[Des5],[Des6],[Des7],[Des8],[Des9],[Des10],[Des11],[Des12],[Des13],[Des14],[Des15],[Des16],[Des17],[Des18],[Des19],[Des20],[v1],[v2],[v3],[v4],v5,Supplier) VALUES  (" & _
                    " '" & SqlQuoteText(FormID) & "'," & _
                    rec_itemSerialNumer.Fields("VchCode").Value & ", " & _
                    rec_itemSerialNumer.Fields("VchType").Value & ",'" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("VchNo").Value) & "'," & _
                    rec_itemSerialNumer.Fields("VchItemSN").Value - 1000 & "," & _
                    KP_DateQry(rec_itemSerialNumer.Fields("Dated").Value, 1) & "," & _
                    rec_itemSerialNumer.Fields("ItemCode").Value & " ," & _
                    rec_itemSerialNumer.Fields("MCCode").Value & " ," & _
                    rec_itemSerialNumer.Fields("BinCode").Value & "," & _
                    rec_itemSerialNumer.Fields("GridSN").Value & ",'" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("SerialNo").Value) & "'," & _
                    rec_itemSerialNumer.Fields("AutoSrNo").Value & "," & _
                    rec_itemSerialNumer.Fields("MonthVal").Value & "," & _
                    rec_itemSerialNumer.Fields("WarrantyMonth").Value & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("MainQty").Value) & " ," & _
                    InvariantNum(rec_itemSerialNumer.Fields("AltQty").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("SubQty").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("MRP").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("SalePrice1").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("SalePrice2").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("SalePrice3").Value) & " ,'" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des1").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des2").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des3").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des4").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des5").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des6").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des7").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des8").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des9").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des10").Value) & "' ,'" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des11").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des12").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des13").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des14").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des15").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des16").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des17").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des18").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des19").Value) & "','" & _
                    SqlQuoteText(rec_itemSerialNumer.Fields("Des20").Value) & "'," & _
                    InvariantNum(rec_itemSerialNumer.Fields("V1").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("V2").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("V3").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("V4").Value) & "," & _
                    InvariantNum(rec_itemSerialNumer.Fields("V5").Value) & "," & _
                    rec_itemSerialNumer.Fields("Supplier").Value & " "

                ' Closes the VALUES list opened at the end of the column list.
                sqlQuery = sqlQuery & " )"
                ' One INSERT is run per source row, so n serial rows produce n separate
                ' statements, issued in GridSN order.
                C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                ' Without this advance the EOF test never becomes true and the loop repeats the
                ' same row forever.
                rec_itemSerialNumer.MoveNext()
            Loop
        Else
            ' Same selection as the other branch. An empty result skips the loop, so nothing is
            ' inserted and the grid is untouched.
            rec_itemSerialNumer = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemSerialNumer where VchItemSN = " & ItemSrno & " and  vchcode = " & Master_code & "  order by GridSN", 1)
            Do While Not rec_itemSerialNumer.EOF
                If rec_itemSerialNumer.Fields("GridSN").Value = 1 Then
                    gridinfo(Gridsrno).ItemSerialNo = rec_itemSerialNumer.Fields("SerialNo").Value
                End If
                sqlQuery = " INSERT INTO VchItemSerialNumer (FormID,[VchCode] ,[VchType] ,[VchNo] ,[VchItemSN] ,[Dated] ,[ItemCode] ,[MCCode] ,[BinCode],[GridSN],[SerialNo] ,[AutoSrNo] ,[MonthVal],[WarrantyMonth],[MainQty],[AltQty],[SubQty],[MRP],[SalePrice1],[SalePrice2],[SalePrice3],[Des1],[Des2],[Des3],[Des4],[Des5],[Des6],[Des7],[Des8],[Des9],[Des10],[Des11],[Des12],[Des13],[Des14],[Des15],[Des16],[Des17],[Des18],[Des19],[Des20],[v1],[v2],[v3],[v4],v5,Supplier) VALUES  (" & _
                     " '" & SqlQuoteText(FormID) & "'," & _
                     rec_itemSerialNumer.Fields("VchCode").Value & ", " & _
                     rec_itemSerialNumer.Fields("VchType").Value & ",'" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("VchNo").Value) & "'," & _
                     rec_itemSerialNumer.Fields("VchItemSN").Value & "," & _
                     KP_DateQry(rec_itemSerialNumer.Fields("Dated").Value, 1) & "," & _
                     rec_itemSerialNumer.Fields("ItemCode").Value & " ," & _
                     rec_itemSerialNumer.Fields("MCCode").Value & " ," & _
                     rec_itemSerialNumer.Fields("BinCode").Value & "," & _
                     rec_itemSerialNumer.Fields("GridSN").Value & ",'" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("SerialNo").Value) & "'," & _
                     rec_itemSerialNumer.Fields("AutoSrNo").Value & "," & _
                     rec_itemSerialNumer.Fields("MonthVal").Value & "," & _
                     rec_itemSerialNumer.Fields("WarrantyMonth").Value & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("MainQty").Value) & " ," & _
                     InvariantNum(rec_itemSerialNumer.Fields("AltQty").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("SubQty").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("MRP").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("SalePrice1").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("SalePrice2").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("SalePrice3").Value) & " ,'" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des1").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des2").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des3").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des4").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des5").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des6").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des7").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des8").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des9").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des10").Value) & "' ,'" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des11").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des12").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des13").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des14").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des15").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des16").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des17").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des18").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des19").Value) & "','" & _
                     SqlQuoteText(rec_itemSerialNumer.Fields("Des20").Value) & "'," & _
                     InvariantNum(rec_itemSerialNumer.Fields("V1").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("V2").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("V3").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("V4").Value) & "," & _
                     InvariantNum(rec_itemSerialNumer.Fields("V5").Value) & "," & _
                     rec_itemSerialNumer.Fields("Supplier").Value & " "

                sqlQuery = sqlQuery & " )"
                ' Runs through the same executor and with the same second argument as the type 5
                ' and 31 branch.
                C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
                rec_itemSerialNumer.MoveNext()
            Loop
        End If
        ' Reached by both branches after the loop ends at EOF, releasing the recordset returned by
        ' the query.
        rec_itemSerialNumer.Close()
    End Sub

    ''' <summary>
    ''' Turns any field value into text that is safe to place between single quotes in the INSERT.
    ''' Convert.ToString maps Nothing and DBNull to an empty string, and Replace doubles each
    ''' apostrophe, so "it's" becomes "it''s". The caller supplies the surrounding quotes.
    ''' </summary>
    Private Function SqlQuoteText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function
End Module
