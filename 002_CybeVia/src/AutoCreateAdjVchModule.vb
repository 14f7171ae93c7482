' Builds and checks the per-line reference rows in VchItemRef for one item (Master_Code) of the
' voucher being edited under FormID. Each of the three worker functions first runs one netting
' query. When parameter details are off, it uses tran2 line totals. When they are on, it uses
' VchItemParameterDetails rows. Either way, it unions in what VchItemRef already holds and groups
' by line. AutoCreateVchRef deletes and rebuilds the method-1 rows, taking unique reference
' numbers from CreateNew_RefNumber. AutoCreateAdjVchRef overwrites method-1 rows in place. Both
' write by inserting a bare row and then issuing an UPDATE assembled from a list of Galaxy
' column/value pairs. AutoAdjustVchRef writes nothing and only reports whether quantities are out
' of balance.
Imports ADODB

Module AutoCreateAdjVchModule

    ''' <summary>
    ''' Computes, for Master_Code on form FormID, the quantity each line still has to reference, and
    ''' writes a method-1 VchItemRef row for every line whose net quantity is non-zero. Rows that
    ''' already exist are kept and overwritten rather than deleted first. A bare row is inserted
    ''' only when a line has none. The function result is never assigned, so callers receive the
    ''' Boolean default, False.
    ''' </summary>
    Function AutoCreateAdjVchRef(ByVal PartyCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal Master_Code As Long, ByVal ItemGrpCode As Long, ByVal RecTypeID As Long, ByVal RectypeAdjustID As Long, ByVal VchNo As String, _
           ByVal Vchcode As Long, ByVal Vchtype As Long, ByVal Dated As Date, Optional ByVal FormID As String = "") As Boolean
        Dim rsC As ADODB.Recordset
        Dim DRefNumber As String

        Dim rsA, rsB As ADODB.Recordset

        Dim lastitem As Long

        Dim tmpSrNo As Integer
        Dim rSrNo As Integer
        Dim Tmp As String
        Dim Sqtmp As String
        Dim udtMasterItem As GALRAZO.NewMasterService.udtMasterItem
        Dim BDataParameter As Boolean
        Dim PcolSrno As Integer
        Dim Row As List(Of NewGlobalConstant.Galaxy)
        Dim rd, rdp, Para1, Para2, Para3, Para4, Para5 As String
        Dim rON As Integer

        rsA = New ADODB.Recordset
        rsB = New ADODB.Recordset
        rsB.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsC = New ADODB.Recordset
        rsC.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' PcolSrno is not changed anywhere in this function, so the RefNo suffix built from it
        ' below is "/0".
        PcolSrno = 0

        ' The five fragments join into one OR-ed condition: a row passes when at least one of
        ' Para1..Para5 differs from the literal in its list. rd is the same text as rdp wrapped in
        ' one more pair of parentheses. The Para1..Para5 variables are reused later to hold each
        ' result row's parameter values.
        Para1 = "(Para1 not in ('-99999','-99999')"
        Para2 = " or Para2 not in ('-99999','-99999')"
        Para3 = " or Para3 not in ('-99999','-99999')"
        Para4 = " or Para4 not in ('-99999','-99999')"
        Para5 = " or Para5 not in ('-99999','-99999'))"

        rd = Para1 & Para2 & Para3 & Para4 & Para5
        rdp = Para1 & Para2 & Para3 & Para4 & Para5
        rd = "( " & rd & " )"
        ' rON carries RecTypeID into the parameter-detail query; the non-parameter query below
        ' matches rectype = 1 instead.
        rON = RecTypeID

        ' The item master is loaded here only to read its ParameterDet flag.
        udtMasterItem = C_NMS.LoadItemMaster(Master_Code, "", False, 0, 9, Date.MinValue, 0)
        BDataParameter = False
        ' Parameter-level rows are used only when both the global ParameterDetails setting and the
        ' item's own ParameterDet flag are on; otherwise whole tran2 lines are the source.
        If GlobalConstant.ConfInventoryVij.ParameterDetails And udtMasterItem.ParameterDet = True Then BDataParameter = True

        If BDataParameter = False Then
            ' Inner part sums tran2 per line for this item and form, adding free units into main,
            ' alt and sub quantities and summing NetAmt. It is limited to Srno < 1000. Correlated
            ' subqueries then fetch the line's net price and Markamt1..Markamt5 from tran2 by item
            ' and srno = tmpSrNo. The outer grouping also splits by TrackID.
            Sqtmp = " select ItemCode,tmpSrNo,Srno2,sum(mq) as tmq,sum(aq) as taq,sum(sq) as tsq ,Para1,Para2,Para3,Para4,Para5, sum(ParaAmt) as PAmt " & _
                " , " & _
                " (select  iif ( MainQty <> 0, (netamt/mainqty), 0) " & _
                " from tran2 where FormID = '" + FormID + "' and FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as PenPrice" & _
                " , " & _
                " (select  iif ( MainQty <> 0, (netamt/mainqty), 0) " & _
                " from tran2 where  FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as v4" & _
                " ,TrackID as TrackingID " & _
                " , " & _
                " (select Markamt1 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark1 " & _
                " , " & _
                " (select Markamt2 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark2 " & _
                " , " & _
                " (select Markamt3 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark3 " & _
                " , " & _
                " (select Markamt4 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark4 " & _
                " , " & _
                " (select Markamt5 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark5" & _
                " from" & _
                "(SELECT ItemCode ,Srno as tmpSrNo  ,Srno as  Srno2 , sum(MainQty+FreeMU) as mq, sum(AltQty+FreeAU) as aq" & _
                " , sum(SubQty+FreeSU)  as sq ,'' as Para1 ,''  as Para2,''  as Para3,''  as Para4,''  as Para5, sum(NetAmt) as ParaAmt" & _
                " ,TrackID " & _
                " from tran2 where FormID = '" + FormID + "' and  ItemCode = " & Master_Code & " and Srno < 1000 group by ItemCode ,Srno,TrackID  "

            ' The union subtracts the method-1, rectype-1 VchItemRef rows of this form, using
            ' ItemSrNo-1 to line them up with the tran2 Srno. The VchItemRef side supplies an
            ' empty TrackID. Example: tran2 Srno 0 with MainQty 10 and FreeMU 2, plus a VchItemRef
            ' row at ItemSrNo 1 with MainQty 5 and a matching TrackID, nets to tmq = 7. Amount is
            ' summed with its sign unchanged, so PAmt adds both sides.
            Sqtmp += " Union All "
            Sqtmp += " SELECT ItemCode ,ItemSrNo-1  ,ItemSrNo-1, sum(MainQty) *-1, sum(AltQty)*-1 , sum(SubQty)*-1,Para1,Para2,Para3,Para4,Para5 " & _
                         " ,sum(Amount) as ParaAmt" & _
                         ",''" & _
                         "  from VchItemRef  where  FormID = '" + FormID + "' and FormID = '" + FormID + "' and  method = 1 and" & _
                         "   ItemCode =   " & Master_Code & "  and rectype = 1" & _
                         " and ItemSrno < 1000 " & _
                         " group by  ItemCode,ItemSrNo,Para1,Para2,Para3,Para4,Para5) as v  " & _
                         " group by ItemCode,tmpSrNo,Srno2 ,Para1,Para2,Para3,Para4,Para5,TrackID"
        Else
            ' Parameter mode sums VchItemParameterDetails per line and per detail srno (Srno2),
            ' taking the amount from v5 and carrying v4 through. The source rows are filtered by
            ' the Para condition in rd. Correlated subqueries read price and markup columns from
            ' tran2 as above.
            Sqtmp = " select ItemCode,tmpSrno,Srno2 ,sum(mq) as tmq,sum(aq) as taq,sum(sq) as tsq ,Para1,Para2,Para3,Para4,Para5  ,sum(ParaAmt) as PAmt" & _
                            " ,  (select netamt/mainqty from tran2 where itemcode = v.itemcode and srno=v.tmpSrno and FormID = '" + FormID + "') as PenPrice,v4 " & _
                            " ,  (select Markamt1 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark1 " & _
                            " ,  (select Markamt2 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark2 " & _
                            " ,  (select Markamt3 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark3 " & _
                            " ,  (select Markamt4 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark4 " & _
                            " ,  (select Markamt5 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark5 from " & _
                            "(SELECT ItemCode,ItemSrno-1 as tmpSrno ,srno as Srno2 , sum(MainQty) as mq, sum(AltQty) as aq" & _
                            " , sum(SubQty)  as sq ,Para1,Para2,Para3,Para4,Para5  , sum(v5) as ParaAmt,v4  from VchItemParameterDetails where   " + rd + " and " & _
                            " ItemCode = " & Master_Code & "  and FormID = '" + FormID + "'  group by ItemCode,ItemSrNo,srno,Para1,Para2,Para3,Para4,Para5,v4"
            ' VchItemRef rows of rectype RecTypeID are added here with quantities as stored, not
            ' negated, and 0 in the v4 position; the outer query then groups by line, detail srno,
            ' the five parameters and v4.
            Sqtmp = Sqtmp & " Union All  "
            Sqtmp = Sqtmp & " SELECT ItemCode,ItemSrNo-1 as tmpSrno ,srno as Srno2 , sum(MainQty), sum(AltQty) , sum(SubQty),Para1,Para2,Para3,Para4,Para5" & _
                   " ,sum(Amount) as paraamt,0" & _
                   " from VchItemRef  where  " & rdp & " and  " & _
                   "   ItemCode =  " & Master_Code & "  and rectype = " & rON & "  and FormID = '" + FormID + "' " & _
                   "   group by ItemCode,ItemSrNo,srno,Para1,Para2,Para3,Para4,Para5) as v group by ItemCode,tmpSrno,Srno2, Para1,Para2,Para3,Para4,Para5,v4"
        End If

        tmpSrNo = 0
        rSrNo = 0

        ' In the result, tmpSrNo is the zero-based line number, while VchItemRef.ItemSrNo stores
        ' that value plus one, which is why every lookup and write below adds 1.
        rsB = C_EQ.RunTmpSqlQueryReturn(Sqtmp, 1)


        ' lastitem starts at 0, so the first written row takes the new-item branch unless the item
        ' code itself is 0. Both halves of the query filter on Master_Code, so later rows share
        ' that item and take the other branch.
        lastitem = 0


        While Not rsB.EOF
            ' Lines whose net main quantity is zero are skipped completely: no row is created or
            ' updated and rSrNo does not advance.
            If rsB.Fields("tmq").Value <> 0 Then
                ' Looks for an existing method-1 row of RecTypeID for this line. When none is
                ' found, a bare row is inserted carrying the form, SrNo = rSrNo, the item, Method
                ' 1, RefCode 0 and the one-based ItemSrNo. The UPDATE below then fills in that
                ' row. The check ignores parameters and Srno2, so in parameter mode several result
                ' rows of one line lead to the same target.
                rsC = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where ItemCode =  " & Master_Code & " and RecType = " & RecTypeID & " and Method = 1  and FormID = '" + FormID + "'  and ItemSrNo = " & rsB.Fields("tmpSrNo").Value + 1, 1)
                If rsC.RecordCount = 0 Then
                    Tmp = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method,RefCode,ItemSrNo) VALUES "
                    Tmp = Tmp & " (" & KP_StringValue(FormID) & "," & rSrNo & "," & rsB.Fields("ItemCode").Value & ",1,0," & KP_LongValue(rsB.Fields("tmpSrNo").Value + 1) & "  )"
                    rsA = C_EQ.RunTmpSqlQueryExecute(Tmp, 1)
                End If

                ' Each Galaxy pair becomes "ColumnName = ColumnValue" in the UPDATE text exactly
                ' as given. Text values go through KP_StringValue and dates are wrapped in #
                ' before being added.
                Row = New List(Of NewGlobalConstant.Galaxy)()
                Row.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
                Row.Add(New NewGlobalConstant.Galaxy("Vchcode", Vchcode))
                Row.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(VchNo)))
                Row.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(rSrNo)))
                ' The first written row takes the plain voucher number as RefNo and resets rSrNo
                ' to 0; SrNo has already been added with the old value by then. Later rows get
                ' VchNo & "/" & PcolSrno, so with VchNo "S12" the first row is "S12" and the rest
                ' "S12/0".
                If rsB.Fields("ItemCode").Value <> lastitem Then

                    lastitem = rsB.Fields("ItemCode").Value

                    Row.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(VchNo)))
                    rSrNo = 0
                Else
                    Row.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(VchNo + "/" + CStr(PcolSrno))))
                End If
                Row.Add(New NewGlobalConstant.Galaxy("ItemSrNo", KP_LongValue(rsB.Fields("tmpSrNo").Value + 1)))
                Row.Add(New NewGlobalConstant.Galaxy("Method", 1))
                Row.Add(New NewGlobalConstant.Galaxy("RecType", RecTypeID))
                Row.Add(New NewGlobalConstant.Galaxy("AdjRecType", RectypeAdjustID))
                Row.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))
                Row.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))
                Row.Add(New NewGlobalConstant.Galaxy("ItemCode", rsB.Fields("ItemCode").Value))
                Row.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))
                Row.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
                Row.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))

                ' The netted totals tmq, taq and tsq become the row's quantities; each field value
                ' is turned into text with CStr and handed to KP_DoubleValue with 0 as its second
                ' argument.
                Row.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(CStr(rsB.Fields("tmq").Value), 0)))
                Row.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(CStr(rsB.Fields("taq").Value), 0)))
                Row.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(CStr(rsB.Fields("tsq").Value), 0)))
                Row.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(CStr(rsB.Fields("PAmt").Value), 0)))

                ' EnableJobWorkOut_PickChargesFrom picks the markup source: 0 writes zero, and 1
                ' to 5 take Mark1 to Mark5 from the tran2 line. Any other value adds no
                ' MarkupPrice pair, so that column keeps whatever the row already held.
                If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 0 Then
                    Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(0, 0)))
                ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 1 Then
                    Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark1").Value), 0)))
                ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 2 Then
                    Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark2").Value), 0)))
                ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 3 Then
                    Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark3").Value), 0)))
                ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 4 Then
                    Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark4").Value), 0)))
                ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 5 Then
                    Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark5").Value), 0)))
                End If

                ' Parameter codes from the query are first converted to names; the loop below
                ' turns some of them back into codes.
                Para1 = C_MS.MasterParameterCode2Name(rsB.Fields("Para1").Value)
                Para2 = C_MS.MasterParameterCode2Name(rsB.Fields("Para2").Value)
                Para3 = C_MS.MasterParameterCode2Name(rsB.Fields("Para3").Value)
                Para4 = C_MS.MasterParameterCode2Name(rsB.Fields("Para4").Value)
                Para5 = C_MS.MasterParameterCode2Name(rsB.Fields("Para5").Value)

                ' For each of the first NumberofParameter parameters whose Predefine flag is 1,
                ' the name is converted to a code for ItemGrpCode and prefixed with "@#@#@#".
                ' Example: with NumberofParameter = 2 and Predefine4 = 1, Para4 keeps its plain
                ' name because index 3 is never reached. tmpSrNo is reused as the loop counter.
                For tmpSrNo = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                    If tmpSrNo = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, Nothing, ItemGrpCode)
                    If tmpSrNo = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, Nothing, ItemGrpCode)
                    If tmpSrNo = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, Nothing, ItemGrpCode)
                    If tmpSrNo = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, Nothing, ItemGrpCode)
                    If tmpSrNo = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, Nothing, ItemGrpCode)
                Next
                Row.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(Para1)))
                Row.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(Para2)))
                Row.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(Para3)))
                Row.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(Para4)))
                Row.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(Para5)))
                ' ParaItemSrno receives Srno2, which is the tran2 Srno in non-parameter mode and
                ' the detail row's srno in parameter mode. Val makes it numeric.
                Row.Add(New NewGlobalConstant.Galaxy("ParaItemSrno", (Val(rsB.Fields("Srno2").Value))))
                Row.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))
                ' Dated, DueDate and MfgDate all receive the voucher date, written as a
                ' #dd-MMM-yyyy# date literal inside the SQL text.
                Row.Add(New NewGlobalConstant.Galaxy("Dated", "#" + CStr(Format(Dated, "dd-MMM-yyyy")) + "#"))
                Row.Add(New NewGlobalConstant.Galaxy("DueDate", "#" + CStr(Format(Dated, "dd-MMM-yyyy")) + "#"))
                Row.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" + CStr(Format(Dated, "dd-MMM-yyyy")) + "#"))

                ' DRefNumber is reused here as the UPDATE builder; the pairs are joined with
                ' commas, giving "UPDATE VchItemRef set FormID = ...,Vchcode = ...".
                DRefNumber = ""
                DRefNumber += "UPDATE VchItemRef set "

                For i = 0 To Row.Count - 1

                    Dim FC As NewGlobalConstant.Galaxy = Row(i)

                    If (i > 0) Then
                        DRefNumber += ","
                    End If
                    DRefNumber += FC.ColumnName & " = " & FC.ColumnValue
                Next
                ' The WHERE matches only line, item, method 1 and form. Every row meeting those
                ' conditions gets these values, whatever its SrNo or RecType.
                DRefNumber += " where   ItemSrNo = " & rsB.Fields("tmpSrNo").Value + 1 & " and ItemCode =  " & rsB.Fields("ItemCode").Value & " and Method = 1  and FormID = '" + FormID + "' "
                C_EQ.RunTmpSqlQueryExecute(DRefNumber, 1)
                ' rSrNo counts rows written since the item-change reset and becomes the SrNo of
                ' the next bare row inserted.
                rSrNo = rSrNo + 1
            End If
            rsB.MoveNext()
        End While
    End Function
    ''' <summary>
    ''' Rebuilds the method-1 references of RecTypeID for Master_Code on form FormID. It deletes the
    ''' existing rows, recomputes the netting query, and writes one row per result row, each with a
    ''' reference number made unique by CreateNew_RefNumber. The function result is never assigned,
    ''' so callers receive False.
    ''' </summary>
    Function AutoCreateVchRef(ByVal PartyCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal Master_Code As Long, ByVal ItemGrpCode As Long, ByVal RecTypeID As Long, ByVal RectypeAdjustID As Long, ByVal VchNo As String, _
            ByVal Vchcode As Long, ByVal Vchtype As Long, ByVal Dated As Date, Optional ByVal FormID As String = "") As Boolean

        Dim rsC As ADODB.Recordset
        Dim DRefNumber As String

        Dim rsA, rsB As ADODB.Recordset

        Dim lastitem As Long

        Dim tmpSrNo As Integer
        Dim rSrNo As Integer
        Dim Tmp As String
        Dim Sqtmp As String
        Dim udtMasterItemGrp As MasterStuctures.udtMasterItemGrp
        Dim udtMasterItem As GALRAZO.NewMasterService.udtMasterItem
        Dim BDataParameter As Boolean
        Dim PcolSrno As Integer
        Dim Row As List(Of NewGlobalConstant.Galaxy)
        Dim rd, rdp, Para1, Para2, Para3, Para4, Para5 As String
        Dim rON As Integer

        rsA = New ADODB.Recordset

        ' The delete runs before the query. When RecTypeID is 1, it removes exactly the rows that
        ' the non-parameter query subtracts, so each tmq comes out as the full tran2 total for its
        ' line.
        rsA = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where ItemCode =  " & Master_Code & " and RecType = " & RecTypeID & " and Method = 1 and FormID = '" + FormID + "' ", 1)
        rsB = New ADODB.Recordset
        rsB.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsC = New ADODB.Recordset
        rsC.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        PcolSrno = 0

        Para1 = "(Para1 not in ('-99999','-99999')"
        Para2 = " or Para2 not in ('-99999','-99999')"
        Para3 = " or Para3 not in ('-99999','-99999')"
        Para4 = " or Para4 not in ('-99999','-99999')"
        Para5 = " or Para5 not in ('-99999','-99999'))"

        rd = Para1 & Para2 & Para3 & Para4 & Para5
        rdp = Para1 & Para2 & Para3 & Para4 & Para5
        rd = "( " & rd & " )"
        rON = RecTypeID

        udtMasterItem = C_NMS.LoadItemMaster(Master_Code, "", False, 0, 9, Date.MinValue, 0)
        BDataParameter = False
        If GlobalConstant.ConfInventoryVij.ParameterDetails And udtMasterItem.ParameterDet = True Then BDataParameter = True
        If BDataParameter = False Then
            ' Same netting query as in AutoCreateAdjVchRef, except that tran2 lines are grouped by
            ' item and Srno only, with no TrackID column or TrackID grouping.
            Sqtmp = " select ItemCode,tmpSrNo,Srno2,sum(mq) as tmq,sum(aq) as taq,sum(sq) as tsq ,Para1,Para2,Para3,Para4,Para5, sum(ParaAmt) as PAmt " & _
                " , " & _
                " (select  iif ( MainQty <> 0, (netamt/mainqty), 0) " & _
                " from tran2 where FormID = '" + FormID + "' and FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as PenPrice" & _
                " , " & _
                " (select  iif ( MainQty <> 0, (netamt/mainqty), 0) " & _
                " from tran2 where  FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as v4" & _
                "  " & _
                " , " & _
                " (select Markamt1 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark1 " & _
                " , " & _
                " (select Markamt2 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark2 " & _
                " , " & _
                " (select Markamt3 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark3 " & _
                " , " & _
                " (select Markamt4 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark4 " & _
                " , " & _
                " (select Markamt5 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark5" & _
                " from" & _
                "(SELECT ItemCode ,Srno as tmpSrNo  ,Srno as  Srno2 , sum(MainQty+FreeMU) as mq, sum(AltQty+FreeAU) as aq" & _
                " , sum(SubQty+FreeSU)  as sq ,'' as Para1 ,''  as Para2,''  as Para3,''  as Para4,''  as Para5, sum(NetAmt) as ParaAmt " & _
                "  from tran2 where FormID = '" + FormID + "' and  ItemCode =  " & Master_Code & "  and Srno < 1000 group by ItemCode ,Srno  "

            Sqtmp += " Union All "
            Sqtmp += " SELECT ItemCode ,ItemSrNo-1  ,ItemSrNo-1, sum(MainQty) *-1, sum(AltQty)*-1 , sum(SubQty)*-1,Para1,Para2,Para3,Para4,Para5 " & _
                         " ,sum(Amount) as ParaAmt " & _
                         " from VchItemRef  where  FormID = '" + FormID + "' and FormID = '" + FormID + "' and  method = 1 and" & _
                         "   ItemCode =   " & Master_Code & "  and rectype = 1" & _
                         " and ItemSrno < 1000 " & _
                         " group by  ItemCode,ItemSrNo,Para1,Para2,Para3,Para4,Para5) as v  " & _
                         " group by ItemCode,tmpSrNo,Srno2 ,Para1,Para2,Para3,Para4,Para5"
        Else
            ' In parameter mode the VchItemRef side supplies its t4 column in the v4 position. The
            ' VchItemRef quantities are added as stored. The outer grouping uses the inner alias
            ' v4.
            Sqtmp = " select ItemCode,tmpSrno,Srno2 ,sum(mq) as tmq,sum(aq) as taq,sum(sq) as tsq ,Para1,Para2,Para3,Para4,Para5  ,sum(ParaAmt) as PAmt" & _
                            " ,  (select netamt/mainqty from tran2 where itemcode = v.itemcode and srno=v.tmpSrno and FormID = '" + FormID + "') as PenPrice,v4 " & _
                            " ,  (select Markamt1 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark1 " & _
                            " ,  (select Markamt2 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark2 " & _
                            " ,  (select Markamt3 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark3 " & _
                            " ,  (select Markamt4 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark4 " & _
                            " ,  (select Markamt5 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark5 from " & _
                            "(SELECT ItemCode,ItemSrno-1 as tmpSrno ,srno as Srno2 , sum(MainQty) as mq, sum(AltQty) as aq" & _
                            " , sum(SubQty)  as sq ,Para1,Para2,Para3,Para4,Para5  , sum(v5) as ParaAmt,v4  from VchItemParameterDetails where   " + rd + " and " & _
                            " ItemCode = " & Master_Code & "  and FormID = '" + FormID + "'  group by ItemCode,ItemSrNo,srno,Para1,Para2,Para3,Para4,Para5,v4"
            Sqtmp = Sqtmp & " Union All  "
            Sqtmp = Sqtmp & " SELECT ItemCode,ItemSrNo-1 as tmpSrno ,srno as Srno2 , sum(MainQty), sum(AltQty) , sum(SubQty),Para1,Para2,Para3,Para4,Para5" & _
                   " ,sum(Amount) as paraamt,t4" & _
                   " from VchItemRef  where  " & rdp & " and  " & _
                   "   ItemCode =  " & Master_Code & "  and rectype = " & rON & "  and FormID = '" + FormID + "' " & _
                   "   group by ItemCode,ItemSrNo,srno,Para1,Para2,Para3,Para4,Para5,t4) as v group by ItemCode,tmpSrno,Srno2, Para1,Para2,Para3,Para4,Para5,v4"

        End If

        tmpSrNo = 0
        rSrNo = 0

        rsB = C_EQ.RunTmpSqlQueryReturn(Sqtmp, 1)

        lastitem = 0

        ' When the item group's ParameterConfigType is 0, the parameter name-to-code lookups below
        ' receive -1 instead of the group code. ItemGrpCode is ByVal, so the caller's value is
        ' unaffected.
        udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        If udtMasterItemGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else
        End If

        While Not rsB.EOF
            ' A bare row is inserted only for non-zero lines. The existence check also compares
            ' ParaItemSrno with Srno2, so each parameter row of a line gets its own bare row.
            If rsB.Fields("tmq").Value <> 0 Then
                rsC = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where ItemCode =  " & Master_Code & " and RecType = " & RecTypeID & " and Method = 1  and FormID = '" + FormID + "'  and ItemSrNo = " & rsB.Fields("tmpSrNo").Value + 1 & " and ParaItemSrno = " & rsB.Fields("Srno2").Value & "", 1)
                If rsC.RecordCount = 0 Then
                    Tmp = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method,RefCode,ItemSrNo) VALUES "
                    Tmp = Tmp & " (" & KP_StringValue(FormID) & "," & rSrNo & "," & rsB.Fields("ItemCode").Value & ",1,0," & KP_LongValue(rsB.Fields("tmpSrNo").Value + 1) & "  )"
                    rsA = C_EQ.RunTmpSqlQueryExecute(Tmp, 1)
                End If


            End If
            ' Unlike in AutoCreateAdjVchRef, everything from here runs for every result row,
            ' including those with zero net quantity. Each result row builds an UPDATE and
            ' advances rSrNo. Zero rows leave the quantity columns out and update a row only if
            ' one with that Srno already exists.
            Row = New List(Of NewGlobalConstant.Galaxy)()
            Row.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
            Row.Add(New NewGlobalConstant.Galaxy("Vchcode", Vchcode))
            Row.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(VchNo)))
            Row.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(rSrNo)))

            ' The reference number is unique per voucher type, party and item. Example with VchNo
            ' "S12": the first row is stored as "S12". The next call finds "S12" among this form's
            ' rows for the same voucher and returns "S12/1".
            DRefNumber = CreateNew_RefNumber(PartyCode, rsB.Fields("ItemCode").Value, VchNo, Vchcode, Vchtype, rsB.Fields("tmpSrNo").Value + 1, FormID)

            Row.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(DRefNumber)))

            ' T4 keeps the plain voucher number even when RefNo carries a numeric suffix.
            Row.Add(New NewGlobalConstant.Galaxy("T4", KP_StringValue(VchNo)))
            Row.Add(New NewGlobalConstant.Galaxy("ItemSrNo", KP_LongValue(rsB.Fields("tmpSrNo").Value + 1)))
            Row.Add(New NewGlobalConstant.Galaxy("Method", 1))
            Row.Add(New NewGlobalConstant.Galaxy("RecType", RecTypeID))
            Row.Add(New NewGlobalConstant.Galaxy("AdjRecType", RectypeAdjustID))
            Row.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))
            Row.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))
            Row.Add(New NewGlobalConstant.Galaxy("ItemCode", rsB.Fields("ItemCode").Value))
            Row.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))
            Row.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
            Row.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))

            ' Quantities are written only for non-zero lines; Amount and the columns after it are
            ' written for every row.
            If rsB.Fields("tmq").Value <> 0 Then

                Row.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(CStr(rsB.Fields("tmq").Value), 0)))
                Row.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(CStr(rsB.Fields("taq").Value), 0)))
                Row.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(CStr(rsB.Fields("tsq").Value), 0)))
            End If

            Row.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(CStr(rsB.Fields("PAmt").Value), 0)))

            If GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 0 Then
                Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(0, 0)))
            ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 1 Then
                Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark1").Value), 0)))
            ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 2 Then
                Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark2").Value), 0)))
            ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 3 Then
                Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark3").Value), 0)))
            ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 4 Then
                Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark4").Value), 0)))
            ElseIf GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_PickChargesFrom = 5 Then
                Row.Add(New NewGlobalConstant.Galaxy("MarkupPrice", KP_DoubleValue(CStr(rsB.Fields("Mark5").Value), 0)))
            End If

            Para1 = C_MS.MasterParameterCode2Name(rsB.Fields("Para1").Value)
            Para2 = C_MS.MasterParameterCode2Name(rsB.Fields("Para2").Value)
            Para3 = C_MS.MasterParameterCode2Name(rsB.Fields("Para3").Value)
            Para4 = C_MS.MasterParameterCode2Name(rsB.Fields("Para4").Value)
            Para5 = C_MS.MasterParameterCode2Name(rsB.Fields("Para5").Value)

            For tmpSrNo = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                If tmpSrNo = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then Para1 = "@#@#@#" & C_MS.MasterParaName2Code(Para1, 1, Nothing, ItemGrpCode)
                If tmpSrNo = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then Para2 = "@#@#@#" & C_MS.MasterParaName2Code(Para2, 2, Nothing, ItemGrpCode)
                If tmpSrNo = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then Para3 = "@#@#@#" & C_MS.MasterParaName2Code(Para3, 3, Nothing, ItemGrpCode)
                If tmpSrNo = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then Para4 = "@#@#@#" & C_MS.MasterParaName2Code(Para4, 4, Nothing, ItemGrpCode)
                If tmpSrNo = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then Para5 = "@#@#@#" & C_MS.MasterParaName2Code(Para5, 5, Nothing, ItemGrpCode)
            Next
            Row.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(Para1)))
            Row.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(Para2)))
            Row.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(Para3)))
            Row.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(Para4)))
            Row.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(Para5)))
            Row.Add(New NewGlobalConstant.Galaxy("ParaItemSrno", (Val(rsB.Fields("Srno2").Value))))
            Row.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))
            Row.Add(New NewGlobalConstant.Galaxy("Dated", "#" + CStr(Format(Dated, "dd-MMM-yyyy")) + "#"))
            Row.Add(New NewGlobalConstant.Galaxy("DueDate", "#" + CStr(Format(Dated, "dd-MMM-yyyy")) + "#"))
            Row.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" + CStr(Format(Dated, "dd-MMM-yyyy")) + "#"))

            DRefNumber = ""
            DRefNumber += "UPDATE VchItemRef set "

            For i = 0 To Row.Count - 1

                Dim FC As NewGlobalConstant.Galaxy = Row(i)

                If (i > 0) Then
                    DRefNumber += ","
                End If
                DRefNumber += FC.ColumnName & " = " & FC.ColumnValue
            Next
            ' Adding Srno = rSrNo targets the bare row inserted in this same pass, which got the
            ' same rSrNo, so each result row updates its own record. rSrNo is never reset here, so
            ' SrNo runs 0, 1, 2 across all result rows.
            DRefNumber += " where   ItemSrNo = " & rsB.Fields("tmpSrNo").Value + 1 & " and ItemCode =  " & rsB.Fields("ItemCode").Value & " and Method = 1  and FormID = '" + FormID + "'  and Srno = " & rSrNo & ""
            C_EQ.RunTmpSqlQueryExecute(DRefNumber, 1)
            rSrNo = rSrNo + 1
            rsB.MoveNext()
        End While

    End Function

    ''' <summary>
    ''' Returns RefNo itself or the first free RefNo &amp; "/" &amp; n for n = 1, 2, and so on. The
    ''' first check looks at other vouchers with the same type, party and item through the shared
    ''' CompInfo.KP_dr on KP_Conn. The second looks at this voucher's rows under FormID through
    ''' RunTmpSqlQueryReturn. A hit in either raises n and jumps back to label 1 to recheck both.
    ''' The suffix is always added to the original RefNo, giving "S12/2" after "S12/1", never
    ''' "S12/1/1".
    ''' </summary>
    Public Function CreateNew_RefNumber(ByVal Party_Code As Long, ByVal Item_Code As Long, ByVal RefNo As String, Optional ByVal vchcode As Long = 0, Optional ByVal Vchtype As Long = 0, Optional ByVal ItemSrno As Long = 0, Optional ByVal FormID As String = "") As String
        Dim flag As Integer = 0
        CreateNew_RefNumber = RefNo
1:
        ' KP_dr is shared and may still be open from earlier use, so it is closed before being
        ' reopened. The expression compares State with adStateOpen and that result with True.
        If CompInfo.KP_dr.State = Adodb.ObjectStateEnum.adStateOpen = True Then CompInfo.KP_dr.Close()
        ' Apostrophes in the candidate are doubled so that it stays a single SQL string literal.
        CompInfo.KP_dr.Open("SELECT * FROM VchItemRef where vchcode <> " & vchcode & " and   vchtype = " & Vchtype & "  and PartyCode = " & Party_Code & " and ItemCode = " & Item_Code & " and Refno = '" & Replace(CreateNew_RefNumber, "'", "''") & "'", CompInfo.KP_Conn, Adodb.CursorTypeEnum.adOpenDynamic, Adodb.LockTypeEnum.adLockOptimistic, -1)
        If CompInfo.KP_dr.RecordCount > 0 Then
            flag = flag + 1
            CreateNew_RefNumber = RefNo & "/" & flag
            GoTo 1
        End If
        Dim createnumber As ADODB.Recordset

        createnumber = New ADODB.Recordset
        createnumber.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' This second check catches a candidate already given to another row of the same voucher
        ' on this form, for example an earlier line of the same item written by AutoCreateVchRef.
        createnumber = C_EQ.RunTmpSqlQueryReturn("SELECT * FROM VchItemRef where FormID = '" + FormID + "' and  vchcode = " & vchcode & " and   vchtype = " & Vchtype & "  and PartyCode = " & Party_Code & " and ItemCode = " & Item_Code & " and Refno = '" & Replace(CreateNew_RefNumber, "'", "''") & "'", 1)

        ' The While acts as an If: the first row found jumps back to label 1. The function ends
        ' only once both queries find no match.
        While Not createnumber.EOF
            flag = flag + 1
            CreateNew_RefNumber = RefNo & "/" & flag
            GoTo 1
        End While
    End Function

    ''' <summary>
    ''' Writes nothing and only reports imbalance. It returns True when any line's tran2 quantity
    ''' differs from its method-2 adjustment rows of RectypeAdjustID. It also returns True when a
    ''' RecTypeID reference of this form carries more quantity than the other store records. The
    ''' result is never set to False explicitly, so the default False stands when no check trips.
    ''' </summary>
    Function AutoAdjustVchRef(ByVal PartyCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal Master_Code As Long, ByVal ItemGrpCode As Long, ByVal RecTypeID As Long, ByVal RectypeAdjustID As Long, ByVal VchNo As String, _
           ByVal Vchcode As Long, ByVal Vchtype As Long, ByVal Dated As Date, Optional ByVal FormID As String = "") As Boolean

        Dim rsC As ADODB.Recordset

        Dim rsA, rsB As ADODB.Recordset

        Dim lastitem As Long

        Dim tmpSrNo As Integer
        Dim rSrNo As Integer
        Dim Sqtmp As String
        Dim udtMasterItem As GALRAZO.NewMasterService.udtMasterItem
        Dim BDataParameter As Boolean
        Dim PcolSrno As Integer
        Dim rd, rdp, Para1, Para2, Para3, Para4, Para5 As String
        Dim rON As Integer

        rsA = New ADODB.Recordset
        rsB = New ADODB.Recordset
        rsB.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsC = New ADODB.Recordset
        rsC.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim rds1 As New ADODB.Recordset
        rds1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        PcolSrno = 0

        Para1 = "(Para1 not in ('-99999','-99999')"
        Para2 = " or Para2 not in ('-99999','-99999')"
        Para3 = " or Para3 not in ('-99999','-99999')"
        Para4 = " or Para4 not in ('-99999','-99999')"
        Para5 = " or Para5 not in ('-99999','-99999'))"

        rd = Para1 & Para2 & Para3 & Para4 & Para5
        rdp = Para1 & Para2 & Para3 & Para4 & Para5
        rd = "( " & rd & " )"
        rON = RecTypeID

        udtMasterItem = C_NMS.LoadItemMaster(Master_Code, "", False, 0, 9, Date.MinValue, 0)
        BDataParameter = False
        If GlobalConstant.ConfInventoryVij.ParameterDetails And udtMasterItem.ParameterDet = True Then BDataParameter = True
        If BDataParameter = False Then
            Sqtmp = " select ItemCode,tmpSrNo,Srno2,sum(mq) as tmq,sum(aq) as taq,sum(sq) as tsq ,Para1,Para2,Para3,Para4,Para5, sum(ParaAmt) as PAmt " & _
                " , " & _
                " (select  iif ( MainQty <> 0, (netamt/mainqty), 0) " & _
                " from tran2 where FormID = '" + FormID + "' and FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as PenPrice" & _
                " , " & _
                " (select  iif ( MainQty <> 0, (netamt/mainqty), 0) " & _
                " from tran2 where  FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as v4" & _
                "  " & _
                " , " & _
                " (select Markamt1 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark1 " & _
                " , " & _
                " (select Markamt2 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark2 " & _
                " , " & _
                " (select Markamt3 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark3 " & _
                " , " & _
                " (select Markamt4 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark4 " & _
                " , " & _
                " (select Markamt5 from tran2 where FormID = '" + FormID + "' and itemcode = v.itemcode and srno=v.tmpSrNo) as Mark5" & _
                " from" & _
                "(SELECT ItemCode ,Srno as tmpSrNo  ,Srno as  Srno2 , sum(MainQty+FreeMU) as mq, sum(AltQty+FreeAU) as aq" & _
                " , sum(SubQty+FreeSU)  as sq ,'' as Para1 ,''  as Para2,''  as Para3,''  as Para4,''  as Para5, sum(NetAmt) as ParaAmt " & _
                "  from tran2 where FormID = '" + FormID + "' and  ItemCode =  " & Master_Code & "  and Srno < 1000 group by ItemCode ,Srno  "

            Sqtmp += " Union All "
            ' Method-2 rows of RectypeAdjustID are subtracted here. Any non-zero tmq counts, in
            ' either direction: tran2 10 against adjustments of 10 nets to 0, while adjustments of
            ' 12 give -2 and still trip the check.
            Sqtmp += " SELECT ItemCode ,ItemSrNo-1  ,ItemSrNo-1, sum(MainQty) *-1, sum(AltQty)*-1 , sum(SubQty)*-1,Para1,Para2,Para3,Para4,Para5 " & _
                         " ,sum(Amount) as ParaAmt " & _
                         " from VchItemRef  where  FormID = '" + FormID + "' and FormID = '" + FormID + "' and  method = 2 and" & _
                         "   ItemCode =   " & Master_Code & "  and rectype = " & RectypeAdjustID & " and ItemSrno < 1000 " & _
                         " group by  ItemCode,ItemSrNo,Para1,Para2,Para3,Para4,Para5) as v  " & _
                         " group by ItemCode,tmpSrNo,Srno2 ,Para1,Para2,Para3,Para4,Para5"
        Else
            ' In parameter mode the detail sums are compared with VchItemRef rows of
            ' RectypeAdjustID, negated and matched on the Para condition, with no method filter.
            Sqtmp = " select ItemCode,tmpSrno,Srno2 ,sum(mq) as tmq,sum(aq) as taq,sum(sq) as tsq ,Para1,Para2,Para3,Para4,Para5  ,sum(ParaAmt) as PAmt" & _
                            " ,  (select netamt/mainqty from tran2 where itemcode = v.itemcode and srno=v.tmpSrno and FormID = '" + FormID + "') as PenPrice " & _
                            " ,  (select Markamt1 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark1 " & _
                            " ,  (select Markamt2 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark2 " & _
                            " ,  (select Markamt3 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark3 " & _
                            " ,  (select Markamt4 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark4 " & _
                            " ,  (select Markamt5 from tran2 where itemcode = v.itemcode and srno=v.tmpSrno  and FormID = '" + FormID + "') as Mark5 from " & _
                            "(SELECT ItemCode,ItemSrno-1 as tmpSrno ,srno as Srno2 , sum(MainQty) as mq, sum(AltQty) as aq" & _
                            " , sum(SubQty)  as sq ,Para1,Para2,Para3,Para4,Para5  , sum(v5) as ParaAmt  from VchItemParameterDetails where   " + rd + " and " & _
                            " ItemCode = " & Master_Code & "  and FormID = '" + FormID + "'  group by ItemCode,ItemSrNo,srno,Para1,Para2,Para3,Para4,Para5"
            Sqtmp = Sqtmp & " Union All  "
            Sqtmp = Sqtmp & " SELECT ItemCode,ItemSrNo-1 as tmpSrno ,srno as Srno2 , sum(MainQty) *-1, sum(AltQty) *-1 , sum(SubQty) *-1,Para1,Para2,Para3,Para4,Para5" & _
                   " ,sum(Amount) as paraamt from VchItemRef  where  " & rdp & " and  " & _
                   "   ItemCode =  " & Master_Code & "  and rectype = " & RectypeAdjustID & "  and FormID = '" + FormID + "' " & _
                   "   group by ItemCode,ItemSrNo,srno,Para1,Para2,Para3,Para4,Para5) as v group by ItemCode,tmpSrno,Srno2, Para1,Para2,Para3,Para4,Para5"
        End If

        tmpSrNo = 0
        rSrNo = 0

        rsB = C_EQ.RunTmpSqlQueryReturn(Sqtmp, 1)


        lastitem = 0



        ' First pass: any line with a non-zero net quantity sets the result to True. The loop
        ' still walks every row, but only ever sets True.
        While Not rsB.EOF
            If rsB.Fields("tmq").Value <> 0 Then
                AutoAdjustVchRef = True
            End If

            rsB.MoveNext()
        End While
        Dim ods, odsc As New ADODB.Recordset
        Dim Qty2 As Integer
        Qty2 = 0

        ' Second pass, over every RecTypeID row of this item in the form. ods sums this form's
        ' main quantity for the same refcode and item. odsc sums, through RunSqlQueryReturn, the
        ' same refcode and item over rows with method other than 3 whose vchtype is 1300 or whose
        ' voucher differs from Vchcode.
        rsC = C_EQ.RunTmpSqlQueryReturn("select * from vchitemref where ItemCode =  " & Master_Code & "  and rectype = " & rON & "  and FormID = '" + FormID + "'", 1)
        While Not rsC.EOF
            ' For RecTypeID 21 or 5, the comparison side sums maxmainqty instead of mainqty; the
            ' form side is the same in both branches.
            If (RecTypeID <> 21 And RecTypeID <> 5) Then
                ods = C_EQ.RunTmpSqlQueryReturn("Select sum(mainqty) as mqty from vchitemref  where  FormID = '" + FormID + "' and  refcode=" & rsC.Fields("refcode").Value & " and itemcode = " & rsC.Fields("ItemCode").Value & "", 1)
                odsc = C_EQ.RunSqlQueryReturn("Select sum(mainqty) as mqty from vchitemref where    method <> 3 and refcode=" & rsC.Fields("refcode").Value & " and itemcode = " & rsC.Fields("ItemCode").Value & " and (vchtype = 1300 or Vchcode <>  " & Vchcode & ")", 1)
            Else
                ods = C_EQ.RunTmpSqlQueryReturn("Select sum(mainqty) as mqty from vchitemref  where  FormID = '" + FormID + "' and  refcode=" & rsC.Fields("refcode").Value & " and itemcode = " & rsC.Fields("ItemCode").Value & "", 1)
                odsc = C_EQ.RunSqlQueryReturn("Select sum(maxmainqty) as mqty from vchitemref where  method <> 3 and refcode=" & rsC.Fields("refcode").Value & " and itemcode = " & rsC.Fields("ItemCode").Value & " and (vchtype = 1300 or Vchcode <>  " & Vchcode & ")", 1)
            End If
            ' When odsc reports no rows, control jumps to the label at the end of the function.
            ' The remaining reference rows are then not examined and the result keeps whatever was
            ' set so far.
            If odsc.RecordCount = 0 Then
                GoTo 1
            End If

            ' A NULL sum on either side counts as out of balance. Otherwise True is set only when
            ' this form's quantity is larger: 12 against 10 sets True, while 10 against 12 leaves
            ' the result unchanged.
            If IsDBNull(ods.Fields("mqty").Value) = True Or IsDBNull(odsc.Fields("mqty").Value) = True Then

                AutoAdjustVchRef = True

            Else
                If ods.Fields("mqty").Value > odsc.Fields("mqty").Value Then
                    AutoAdjustVchRef = True
                End If
            End If
            rsC.MoveNext()
        End While
1:

    End Function

End Module
