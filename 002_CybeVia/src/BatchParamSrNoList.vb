' Rebuilds the ParamLotNoDetails table for one lot number from item parameter stock rows. One
' query groups itemparameterdetails by item, five parameters, prices, batch, dates, tracking ID
' and HSN number. It keeps only groups whose main quantity sums above zero, and attaches a
' per-group total of v5 from inward rows. The table is then emptied and refilled row by row from
' that result, so the query must run before the delete and each call replaces the previous lot's
' rows.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ICS.Connection
Imports GALRAZO
Imports GlobalConstant
Imports System
Module BatchParamSrNoList


    Dim ConfigParam As ConfigurationInfo.udtInvParameterSetting

    ''' <summary>
    ''' LotNo is embedded in the SQL with single quotes doubled, so a lot such as O'12 is matched as
    ''' the literal text O'12.
    ''' </summary>
    Public Sub LotNoWiseParameterstk(ByVal LotNo As String, Optional ByVal Dated As Date = Nothing)

        Dim str1 As String = ""
        Dim str2 As String = ""
        ' The flag is Boolean, so exactly one of each pair of checks assigns the filter; the only
        ' difference is that voucher type 39 is also excluded when the flag is False.
        If ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_JobTranfQty = True Then
            str1 = "vchtype not in (12,13,26,27,30,31,32,36)"
        End If

        If ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_JobTranfQty = False Then
            str1 = "vchtype not in (12,13,26,27,30,31,32,39,36)"
        End If

        If ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_JobTranfQty = True Then
            str2 = "ip1.vchtype not in (12,13,26,27,30,31,32,36)"
        End If

        If ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_JobTranfQty = False Then
            str2 = "ip1.vchtype not in (12,13,26,27,30,31,32,39,36)"
        End If

        Dim str As String

        str = ""
        str = " select itemcode,lotno,para1,para2,para3,para4,para5,mrp,SalePrice1,SalePrice2,SalePrice3"

        str = str + ",bcn,BatchNo,ExpDated,MfgDated  ,TrackingID ,HSNNo "

        str = str + ",sum(mainqty) as mq,sum(altqty) as aq,sum(subqty) as sq"

        ' Correlated subquery for amt: sums v5 over rows that match the outer group on every
        ' grouping column, have a positive main quantity, and pass the same voucher type and
        ' voucher exclusions as the outer query. Because the match uses plain equality, a NULL in
        ' any compared column matches nothing and amt comes back NULL.
        str = str + " ,(select sum(v5)  from itemparameterdetails as ip1 where ip1.itemcode=i1.itemcode and ip1.lotno=i1.lotno "
        str = str + " and ip1.para1=i1.para1 and ip1.para2=i1.para2 and ip1.para3=i1.para3 and ip1.para4=i1.para4 and ip1.para5=i1.para5 and ip1.mrp=i1.mrp "
        str = str + " and ip1.SalePrice1=i1.SalePrice1 and ip1.SalePrice2=i1.SalePrice2 and ip1.SalePrice3=i1.SalePrice3"

        str = str + " and ip1.bcn=i1.bcn and ip1.BatchNo=i1.BatchNo and ip1.ExpDated=i1.ExpDated and ip1.MfgDated=i1.MfgDated   "
        str = str + " and ip1.TrackingID=i1.TrackingID  and ip1.HSNNo=i1.HSNNo and  ip1.mainqty>0 "
        str = str + " and " & (str1) & "   "
        ' AND binds tighter than OR, so a voucher is excluded if it has adjrectype 25 or 8 with
        ' vchtype 9 or 2, or if its series code is in the list whatever its type.
        str = str + " and ip1.vchcode not in (select vchcode from tran1 where adjrectype in(25,8) and vchtype in(9,2)  "
        str = str + " or SeriesCode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  "
        str = str + " ) as amt "
        str = str + " from itemparameterdetails   as i1"
        str = str + " where  lotno='" & Replace(LotNo, "'", "''") & "' and " & (str1) & "   "
        str = str + " and vchcode not in (select vchcode from tran1 where adjrectype in(25,8) and vchtype in(9,2)  "
        str = str + " or SeriesCode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  "
        str = str + " group by itemcode,para1,para2,para3,para4,para5,lotno,mrp,SalePrice1,SalePrice2,SalePrice3 "

        str = str + " ,bcn,BatchNo,ExpDated ,MfgDated  ,TrackingID ,HSNNo  "
        ' Groups whose quantities net to zero or below are dropped; for example 10 in and 10 out
        ' gives a sum of 0 and no row.
        str = str + " having sum(mainqty) > 0"
        Dim rs1 As New ADODB.Recordset
        rs1 = C_EQ.RunSqlQueryReturn(str, 1)

        ' Clearing happens after the read, so the table holds only this call's lot even when the
        ' query returns nothing.
        C_EQ.RunTmpSqlQueryExecute("Delete from ParamLotNoDetails", 1)

        Dim substr As String = ""
        Dim SubItemcode As Long = 0
        Dim SubLotNo As String = "", SubPara1 As String = "", Subpara2 As String = "", SubPara3 As String = "", SubPara4 As String = "", SubPara5 As String = ""
        Dim SubBcn As String = "", SubBatchNo As String = "", SubExpDated As Date, SubMfgDated As Date, SubTrackingId As String = "", SubHsnNo As String = ""
        Dim SubMrp As Double = 0, SubSalePrice1 As Double = 0, SubSalePrice2 As Double = 0, SubSalePrice3 As Double = 0
        Dim SubMainQty As Double = 0, SubAltQty As Double = 0, SubSubQty As Double = 0, amount As Double = 0
        While rs1.EOF = False
            ' Every holder is reset per row so a NULL column yields zero, empty text or the
            ' default date instead of the previous row's value.
            SubItemcode = 0 : SubLotNo = "" : SubPara1 = "" : Subpara2 = "" : SubPara3 = "" : SubPara4 = "" : SubPara5 = ""
            SubBcn = "" : SubBatchNo = "" : SubTrackingId = "" : SubHsnNo = "" : SubExpDated = Nothing : SubMfgDated = Nothing
            SubMrp = 0 : SubSalePrice1 = 0 : SubSalePrice2 = 0 : SubSalePrice3 = 0
            SubMainQty = 0 : SubAltQty = 0 : SubSubQty = 0 : amount = 0

            If IsDBNull(rs1.Fields("itemcode").Value) = False Then SubItemcode = rs1.Fields("itemcode").Value
            If IsDBNull(rs1.Fields("lotno").Value) = False Then SubLotNo = rs1.Fields("lotno").Value
            If IsDBNull(rs1.Fields("para1").Value) = False Then SubPara1 = rs1.Fields("para1").Value
            If IsDBNull(rs1.Fields("para2").Value) = False Then Subpara2 = rs1.Fields("para2").Value
            If IsDBNull(rs1.Fields("para3").Value) = False Then SubPara3 = rs1.Fields("para3").Value
            If IsDBNull(rs1.Fields("para4").Value) = False Then SubPara4 = rs1.Fields("para4").Value
            If IsDBNull(rs1.Fields("para5").Value) = False Then SubPara5 = rs1.Fields("para5").Value

            If IsDBNull(rs1.Fields("mrp").Value) = False Then SubMrp = rs1.Fields("mrp").Value
            If IsDBNull(rs1.Fields("SalePrice1").Value) = False Then SubSalePrice1 = rs1.Fields("SalePrice1").Value
            If IsDBNull(rs1.Fields("SalePrice2").Value) = False Then SubSalePrice2 = rs1.Fields("SalePrice2").Value
            If IsDBNull(rs1.Fields("SalePrice3").Value) = False Then SubSalePrice3 = rs1.Fields("SalePrice3").Value

            If IsDBNull(rs1.Fields("bcn").Value) = False Then SubBcn = rs1.Fields("bcn").Value
            If IsDBNull(rs1.Fields("BatchNo").Value) = False Then SubBatchNo = rs1.Fields("BatchNo").Value
            If IsDBNull(rs1.Fields("ExpDated").Value) = False Then SubExpDated = rs1.Fields("ExpDated").Value
            If IsDBNull(rs1.Fields("MfgDated").Value) = False Then SubMfgDated = rs1.Fields("MfgDated").Value

            If IsDBNull(rs1.Fields("TrackingID").Value) = False Then SubTrackingId = rs1.Fields("TrackingID").Value
            If IsDBNull(rs1.Fields("HSNNo").Value) = False Then SubHsnNo = rs1.Fields("HSNNo").Value

            If IsDBNull(rs1.Fields("mq").Value) = False Then SubMainQty = rs1.Fields("mq").Value
            If IsDBNull(rs1.Fields("aq").Value) = False Then SubAltQty = rs1.Fields("aq").Value
            If IsDBNull(rs1.Fields("sq").Value) = False Then SubSubQty = rs1.Fields("sq").Value

            ' A NULL amt, as in the equality case of the subquery, is stored as 0.
            If IsDBNull(rs1.Fields("amt").Value) = False Then amount = rs1.Fields("amt").Value

            substr = "Insert Into ParamLotNoDetails (ItemCode,LotNo,Para1,Para2,Para3,Para4,Para5,[MQty],[AQty],[SQty]"
            substr = substr + ",[Mrp],[SalePrice1],[SalePrice2],[SalePrice3],[amt],BCN,BatchNo,ExpDated,MfgDated,TrackingID,HSNNo ) "

            substr = substr + " values ( " & (SubItemcode)

            substr = substr + ",'" & Replace(SubLotNo, "'", "''") & "'"

            substr = substr + ",'" & Replace(SubPara1, "'", "''") & "','" & Replace(Subpara2, "'", "''") & "','" & Replace(SubPara3, "'", "''") & "','" & Replace(SubPara4, "'", "''") & "','" & Replace(SubPara5, "'", "''") & "'"

            substr = substr + "," & (SubMainQty) & "," & (SubAltQty) & "," & (SubSubQty) & " "

            substr = substr + "," & (SubMrp) & "," & (SubSalePrice1) & "," & (SubSalePrice2) & "," & (SubSalePrice3) & "," & (amount) & " "

            ' Dates are written between # delimiters in their default string form; a NULL date was
            ' left as Nothing, so the Date default value is inserted.
            substr = substr + ",'" & Replace(SubBcn, "'", "''") & "','" & Replace(SubBatchNo, "'", "''") & "'," & "#" & (SubExpDated) & "#" & ",#" & (SubMfgDated) & "#,'" & Replace(SubTrackingId, "'", "''") & "','" & Replace(SubHsnNo, "'", "''") & "' "

            substr = substr + " ) "
            ' Each group becomes its own INSERT in the temporary database.
            C_EQ.RunTmpSqlQueryExecute(substr, 1)
            rs1.MoveNext()
        End While

    End Sub
End Module
