' Copies the item parameter rows of one voucher line from ItemParameterDetails into
' VchItemParameterDetails, tagging each copy with a form identifier supplied by the caller.
' LoadModify_InvGridInfo_ItemParameterDetails reads the source rows with one query. It then builds
' and runs one INSERT per row in Srno order. The inventory voucher type decides whether quantities
' and some v columns change sign, and whether the item serial is shifted. EscapeParameterSqlText
' is the shared helper that doubles single quotes in text before the text is placed between quotes
' in the SQL.
Partial Module InventryModify


     ''' <summary>
     ''' Master_code is matched against the vchcode column and ItemSrno against the item serial.
     ''' When ItemSrno is omitted it is 0, because Nothing for an Integer is 0, so only rows stored
     ''' with ItemSrno 0 are copied. There are three write shapes: types 5 and 31, a fixed list of
     ''' other types, and every remaining type. FormID defaults to an empty string, which is written
     ''' as an empty quoted literal.
     ''' </summary>
     Public Sub LoadModify_InvGridInfo_ItemParameterDetails(ByVal Master_code As Long, ByVal inventryvchtype As Long, ByRef gridinfo() As MasterStuctures.TranInvBodyDetails, Optional ByRef FormID As String = "", Optional ByRef ItemSrno As Integer = Nothing)
        ' Holds the source rows for whichever branch runs and is closed once at the end of the
        ' method.
        Dim rs_P1 As New ADODB.Recordset
        ' Rebuilt from scratch for each row, so no text from a previous row's statement is carried
        ' over.
        Dim SQL As String = ""

        ' Types 5 and 31 use this shape. It adds TargetMC and TargetBin and shifts the stored item
        ' serial. Because this test runs first, a type that matches here never reaches the else
        ' branch.
        If (inventryvchtype = 5 Or inventryvchtype = 31) Then
            ' Only rows whose ItemSrno and vchcode both match are read. They are ordered by Srno,
            ' so the inserts follow line order. Both numbers are concatenated straight into the
            ' query text.
            rs_P1 = C_EQ.RunSqlQueryReturn("SELECT * " & _
                 "  FROM ItemParameterDetails where ItemSrno = " & ItemSrno & " and  vchcode = " & Master_code & "  order by Srno", 1)
            ' An empty result skips the loop entirely and nothing is inserted. Each pass builds
            ' and executes exactly one INSERT.
            Do While Not rs_P1.EOF
                ' This column list has TargetMC and TargetBin before HSNNo. The VALUES text below
                ' must keep exactly this order and count, so any added column needs a matching
                ' value in the same position.
                SQL = " INSERT INTO VchItemParameterDetails (FormID,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] " & _
                      ",[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice " & _
                      ",AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 " & _
                      ", Narration " & _
                       ", Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount " & _
                       ", BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo ,TargetMC,TargetBin,HSNNo) " & _
                          "VALUES  (" & ""

                ' The stored ItemSrno is reduced by 1000, so a source value of 1003 is written as
                ' 3. MainQty, AltQty, SubQty, v1, v2 and v3 are multiplied by -1, so a MainQty of
                ' 5 becomes -5. Prices, v4 and v5 keep their sign. Text values are escaped and
                ' single-quoted, and dates pass through KP_DateQry with mode 1. Narration and
                ' Para1 to Para5 come from KP_StringValue, with no quotes added here.
                SQL = SQL & " '" & EscapeParameterSqlText(FormID) & "'" & "," & rs_P1.Fields("VchCode").Value & ", " & _
                                    rs_P1.Fields("VchType").Value & ", " & _
                                    rs_P1.Fields("Rectype").Value & ",'" & _
                                    EscapeParameterSqlText(rs_P1.Fields("VchNo").Value) & "'," & _
                                    GlobalVariables.KP_DateQry(rs_P1.Fields("VchDate").Value, 1) & "," & _
                                    GlobalVariables.KP_DateQry(rs_P1.Fields("Dated").Value, 1) & "," & _
                                    rs_P1.Fields("ItemCode").Value & " ," & _
                                    rs_P1.Fields("MasterCode1").Value & "," & _
                                    rs_P1.Fields("MasterCode2").Value & " ," & _
                                      rs_P1.Fields("BinCode").Value & "," & _
                                    rs_P1.Fields("ItemSrno").Value - 1000 & "," & _
                                    rs_P1.Fields("SrNo").Value & "," & _
                                    InvariantNum(rs_P1.Fields("MainQty").Value * -1) & "," & _
                                    InvariantNum(rs_P1.Fields("MainPrice").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("AltQty").Value * -1) & "," & _
                                    InvariantNum(rs_P1.Fields("AltPrice").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("SubQty").Value * -1) & "," & _
                                    InvariantNum(rs_P1.Fields("SubPrice").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("MRP").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("SalePrice1").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("SalePrice2").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("SalePrice3").Value) & " ," & _
                                    KP_StringValue(rs_P1.Fields("Narration").Value) & "," & _
                                    KP_StringValue(rs_P1.Fields("Para1").Value) & "," & _
                                    KP_StringValue(rs_P1.Fields("Para2").Value) & "," & _
                                    KP_StringValue(rs_P1.Fields("Para3").Value) & "," & _
                                    KP_StringValue(rs_P1.Fields("Para4").Value) & "," & _
                                    KP_StringValue(rs_P1.Fields("Para5").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("ListPrice").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("Discount").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("Markup").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("Amount").Value) & " ,'" & _
                                    EscapeParameterSqlText(rs_P1.Fields("BCN").Value) & "' ," & _
                                    InvariantNum(rs_P1.Fields("AutoBCN").Value) & " ,'" & _
                                    EscapeParameterSqlText(rs_P1.Fields("LotNo").Value) & "' ," & _
                                    InvariantNum(rs_P1.Fields("Supplier").Value) & " ," & _
                                    InvariantNum(rs_P1.Fields("v1").Value * -1) & "," & _
                                    InvariantNum(rs_P1.Fields("v2").Value * -1) & "," & _
                                    InvariantNum(rs_P1.Fields("v3").Value * -1) & "," & _
                                    InvariantNum(rs_P1.Fields("v4").Value) & "," & _
                                    InvariantNum(rs_P1.Fields("v5").Value) & " ," & _
                                     GlobalVariables.KP_DateQry(rs_P1.Fields("ExpDated").Value, 1) & "," & _
                                    GlobalVariables.KP_DateQry(rs_P1.Fields("MfgDated").Value, 1) & ",'" & EscapeParameterSqlText(rs_P1.Fields("BatchNo").Value) & "' ," & rs_P1.Fields("TargetMC").Value & "," & rs_P1.Fields("TargetBin").Value & ",'" & EscapeParameterSqlText(rs_P1.Fields("HSNNo").Value) & "'  "

                SQL = SQL & " )"
                ' The statement runs before the cursor advances, so each source row produces its
                ' own insert.
                C_EQ.RunTmpSqlQueryExecute(SQL, 1)
                ' Advancing is required. Without it EOF never turns true and the same row would be
                ' inserted again and again.
                rs_P1.MoveNext()
            Loop

        Else

            ' This is the same read as the first branch. The voucher-type test is then repeated
            ' inside the loop for each row, although it gives the same answer for every row of one
            ' call.
            rs_P1 = C_EQ.RunSqlQueryReturn("SELECT * " & _
                     "  FROM ItemParameterDetails where ItemSrno = " & ItemSrno & " and  vchcode = " & Master_code & "  order by Srno", 1)
            Do While Not rs_P1.EOF

                ' These listed types take the negating shape below. Any type not listed and not 5
                ' or 31 falls through to the unchanged copy.
                If (inventryvchtype = 5 Or inventryvchtype = 9 _
                    Or inventryvchtype = 40 Or inventryvchtype = 11 _
                    Or inventryvchtype = 12 Or inventryvchtype = 26 _
                    Or inventryvchtype = 10) Then

                    ' Unlike the 5/31 shape, this column list ends with BatchNo and HSNNo and has
                    ' no TargetMC or TargetBin, so those two columns are not written for these
                    ' types.
                    SQL = " INSERT INTO VchItemParameterDetails (FormID,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] " & _
                     ",[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice " & _
                     ",AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 " & _
                     ", Narration " & _
                      ", Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount " & _
                      ", BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo,HSNNo ) " & _
                         "VALUES  (" & ""
                    ' ItemSrno is copied unchanged here. MainQty, AltQty, SubQty, v1, v2, v3 and
                    ' v5 are negated, so v5 flips sign here even though it keeps its sign for
                    ' types 5 and 31. For example, a row with SubQty 2 and v5 4 is written with -2
                    ' and -4. v4 and all prices, discounts and amounts keep their sign.
                    SQL = SQL & " '" & EscapeParameterSqlText(FormID) & "'" & "," & rs_P1.Fields("VchCode").Value & ", " & _
                                        rs_P1.Fields("VchType").Value & ", " & _
                                        rs_P1.Fields("Rectype").Value & ",'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("VchNo").Value) & "'," & _
                                        GlobalVariables.KP_DateQry(rs_P1.Fields("VchDate").Value, 1) & "," & _
                                        GlobalVariables.KP_DateQry(rs_P1.Fields("Dated").Value, 1) & "," & _
                                        rs_P1.Fields("ItemCode").Value & " ," & _
                                        rs_P1.Fields("MasterCode1").Value & "," & _
                                        rs_P1.Fields("MasterCode2").Value & " ," & _
                                         rs_P1.Fields("BinCode").Value & "," & _
                                       rs_P1.Fields("ItemSrno").Value & "," & _
                                        rs_P1.Fields("SrNo").Value & "," & _
                                        InvariantNum(rs_P1.Fields("MainQty").Value * -1) & "," & _
                                        InvariantNum(rs_P1.Fields("MainPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("AltQty").Value * -1) & "," & _
                                        InvariantNum(rs_P1.Fields("AltPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SubQty").Value * -1) & "," & _
                                        InvariantNum(rs_P1.Fields("SubPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("MRP").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SalePrice1").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SalePrice2").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SalePrice3").Value) & " ," & _
                                        KP_StringValue(rs_P1.Fields("Narration").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para1").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para2").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para3").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para4").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para5").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("ListPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("Discount").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("Markup").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("Amount").Value) & " ,'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("BCN").Value) & "' ," & _
                                        InvariantNum(rs_P1.Fields("AutoBCN").Value) & " ,'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("LotNo").Value) & "' ," & _
                                        InvariantNum(rs_P1.Fields("Supplier").Value) & " ," & _
                                        InvariantNum(rs_P1.Fields("v1").Value * -1) & "," & _
                                        InvariantNum(rs_P1.Fields("v2").Value * -1) & "," & _
                                        InvariantNum(rs_P1.Fields("v3").Value * -1) & "," & _
                                        InvariantNum(rs_P1.Fields("v4").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("v5").Value * -1) & " ," & _
                                         GlobalVariables.KP_DateQry(rs_P1.Fields("ExpDated").Value, 1) & "," & _
                                                                         GlobalVariables.KP_DateQry(rs_P1.Fields("MfgDated").Value, 1) & ",'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("BatchNo").Value) & "','" & _
                                        EscapeParameterSqlText(rs_P1.Fields("HSNNo").Value) & "' "

                    ' Closes the VALUES list opened at the end of the column text, the same as in
                    ' the other two builders.
                    SQL = SQL & " )"

                Else
                    ' Every other voucher type copies the row as stored. It uses the same columns
                    ' as the block above, negates nothing and leaves ItemSrno unchanged.
                    SQL = " INSERT INTO VchItemParameterDetails (FormID,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] " & _
                     ",[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice " & _
                     ",AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 " & _
                     ", Narration " & _
                      ", Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount " & _
                      ", BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo,HSNNo ) " & _
                         "VALUES  (" & ""
                    ' Only the signs differ from the block above. A column or format change must
                    ' therefore be repeated in all three builders to keep the three shapes
                    ' aligned.
                    SQL = SQL & " '" & EscapeParameterSqlText(FormID) & "'" & "," & rs_P1.Fields("VchCode").Value & ", " & _
                                        rs_P1.Fields("VchType").Value & ", " & _
                                        rs_P1.Fields("Rectype").Value & ",'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("VchNo").Value) & "'," & _
                                        GlobalVariables.KP_DateQry(rs_P1.Fields("VchDate").Value, 1) & "," & _
                                        GlobalVariables.KP_DateQry(rs_P1.Fields("Dated").Value, 1) & "," & _
                                        rs_P1.Fields("ItemCode").Value & " ," & _
                                        rs_P1.Fields("MasterCode1").Value & "," & _
                                        rs_P1.Fields("MasterCode2").Value & " ," & _
                                         rs_P1.Fields("BinCode").Value & "," & _
                                       rs_P1.Fields("ItemSrno").Value & "," & _
                                        rs_P1.Fields("SrNo").Value & "," & _
                                        InvariantNum(rs_P1.Fields("MainQty").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("MainPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("AltQty").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("AltPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SubQty").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SubPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("MRP").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SalePrice1").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SalePrice2").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("SalePrice3").Value) & " ," & _
                                        KP_StringValue(rs_P1.Fields("Narration").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para1").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para2").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para3").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para4").Value) & "," & _
                                        KP_StringValue(rs_P1.Fields("Para5").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("ListPrice").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("Discount").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("Markup").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("Amount").Value) & " ,'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("BCN").Value) & "' ," & _
                                        InvariantNum(rs_P1.Fields("AutoBCN").Value) & " ,'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("LotNo").Value) & "' ," & _
                                        InvariantNum(rs_P1.Fields("Supplier").Value) & " ," & _
                                           InvariantNum(rs_P1.Fields("v1").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("v2").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("v3").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("v4").Value) & "," & _
                                        InvariantNum(rs_P1.Fields("v5").Value) & " ," & _
                                         GlobalVariables.KP_DateQry(rs_P1.Fields("ExpDated").Value, 1) & "," & _
                                             GlobalVariables.KP_DateQry(rs_P1.Fields("MfgDated").Value, 1) & ",'" & _
                                        EscapeParameterSqlText(rs_P1.Fields("BatchNo").Value) & "','" & _
                                        EscapeParameterSqlText(rs_P1.Fields("HSNNo").Value) & "' "

                    ' Same closing step as the other builders, so both else shapes end in a
                    ' complete statement before the shared execute below.
                    SQL = SQL & " )"
                End If

                ' One execute serves both else shapes, and it runs once per source row.
                C_EQ.RunTmpSqlQueryExecute(SQL, 1)
                ' Moves to the next Srno row. As in the first branch, the loop ends only when the
                ' cursor reaches EOF.
                rs_P1.MoveNext()
            Loop

        End If
        ' Closed once after whichever branch ran. The recordset was filled by RunSqlQueryReturn in
        ' that branch.
        rs_P1.Close()
    End Sub

    ''' <summary>
    ''' Used for every single-quoted text value in the three INSERT builders, including FormID,
    ''' VchNo, BCN, LotNo, BatchNo and HSNNo.
    ''' </summary>
    Private Function EscapeParameterSqlText(ByVal value As Object) As String
        ' Appending an empty string turns Nothing into an empty string before CStr. Each single
        ' quote is then doubled, so A'B becomes A''B and stays one literal between the surrounding
        ' quotes.
        Return Replace(CStr(value & ""), "'", "''")
    End Function



End Module
