' Copies pending finished-goods tracking records into staging rows that belong to this form, for
' the job card being created. TrackFinishGood_ItemWise first reads every method-1 TrackFinishGoods
' row whose RefCode is in the caller's list, then deletes the staging rows this form's FormID
' wrote earlier. For each source row it writes one TrackFinishGoods row, a matching
' TrackFinishGoods2 row, and one VchItemParameterDetails row for each FGParameterDetails entry of
' that item. Voucher identity and dates come from the shared vchData, while quantities come from
' totals summed per RefCode. The ByRef row counter advances by one per source row, so the caller
' can go on numbering from where this left off.
Imports GALRAZO
Imports System.Drawing.Printing
Imports System.IO.Ports

Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form


#Region "TrackFinishGoods Item Wise"

    ''' <summary>
    ''' PendingRefCode is pasted straight into an SQL IN (...) clause, so it must already be a
    ''' comma-separated list of RefCode literals. tmpRow is the last used row number: each source
    ''' row is written with Srno tmpRow + 1 and then tmpRow is incremented. For example, entering
    ''' with 3 and two source rows writes Srno 4 and 5 and hands back 5.
    ''' </summary>
    Private Sub TrackFinishGood_ItemWise(ByRef PendingRefCode As String, ByRef tmpRow As Integer, Optional ByRef AdjRectype As Long = 0, Optional ByRef TmpVchtype As Long = 0)

        Dim mQty As Double = 0.0
        Dim aQty As Double = 0.0
        Dim sQty As Double = 0.0
        Dim srno As Integer = 0
        Dim Srno1 As Integer = 0


        Dim RSA As New ADODB.Recordset
        RSA.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim RsTmpPara As New ADODB.Recordset
        RsTmpPara.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim Rs As New ADODB.Recordset

        ' The v1-v3 subqueries sum over every TrackFinishGoods row with the same RefCode, not only
        ' the method-1 rows. So two rows sharing a RefCode with v1 of 4 and 6 both report mqty 10.
        ' The P1-P5, TrackingID and Narration subqueries read only the srno 1 parameter row of the
        ' item, and come back null when there is none.
        RSA = C_EQ.RunSqlQueryReturn("select *,(select sum(v1) from TrackFinishGoods where refcode = tf.RefCode ) as mqty,(select sum(v2) from TrackFinishGoods where refcode = tf.RefCode ) as aqty,(select sum(v3) from TrackFinishGoods where refcode = tf.RefCode ) as Sqty," & _
                                      "(select Para1 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P1," & _
                                      "(select Para2 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P2," & _
                                      "(select Para3 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P3," & _
                                      "(select Para4 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P4," & _
                                      "(select Para5 from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as P5, " & _
                                      "(select TrackingID from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as TrackingID, " & _
                                      "(select Narration from FGParameterDetails as fg where   fg.vchcode =TF.vchcode  and itemsrno = TF.srno and srno = 1) as Narration" & _
                                      " from TrackFinishGoods as TF where method = 1 and  refcode in ( " & PendingRefCode & ") ", 1)
        ' Clears this form's earlier staging rows, keyed by FormID, so running again replaces them
        ' instead of adding duplicates. The clearing happens after the source rows are read.
        C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where FormID = '" & Me.FormID & "'   ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" & Me.FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods2 where  FormID = '" & Me.FormID & "' ", 1)
        While RSA.EOF <> True


            ' A fresh list is built for each source row. Each Galaxy pairs a column name with a
            ' value already in SQL literal form, because the value is spliced into the statement
            ' unchanged.
            Dim TrackPair As New List(Of Galaxy)
            TrackPair.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            TrackPair.Add(New Galaxy("Srno", tmpRow + 1))
            TrackPair.Add(New Galaxy("vchcode", 0))
            ' Dates are wrapped in # and written with the month as a name, so day and month cannot
            ' be swapped when the literal is parsed.
            TrackPair.Add(New Galaxy("Dated", "#" & Format(CDate(RSA.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
            TrackPair.Add(New Galaxy("DueDated", "#" & Format(CDate(RSA.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
            TrackPair.Add(New Galaxy("RecType", RSA.Fields("RecType").Value))
            TrackPair.Add(New Galaxy("AdjRecType", RSA.Fields("AdjRecType").Value))
            TrackPair.Add(New Galaxy("SeriesCode", vchData.SeriesCode))

            TrackPair.Add(New Galaxy("vchtype", vchData.VchType))
            ' The filter in the query reads only method-1 rows, so the copies written here with
            ' method 2 are kept apart from the source rows.
            TrackPair.Add(New Galaxy("Method", 2))  '///////////  Method :1 means track and 2 through this transfer
            TrackPair.Add(New Galaxy("ItemCode", RSA.Fields("ItemCode").Value))
            TrackPair.Add(New Galaxy("ProcessCode", RSA.Fields("ProcessCode").Value))
            ' The RefCode totals from the query replace this row's own v1-v3, while v4-v10 are
            ' copied from the source row as they are.
            TrackPair.Add(New Galaxy("v1", KP_DoubleValue(RSA.Fields("mqty").Value, 0)))
            TrackPair.Add(New Galaxy("v2", KP_DoubleValue(RSA.Fields("aqty").Value, 0)))
            TrackPair.Add(New Galaxy("v3", KP_DoubleValue(RSA.Fields("sqty").Value, 0)))
            TrackPair.Add(New Galaxy("v4", RSA.Fields("v4").Value))
            TrackPair.Add(New Galaxy("v5", RSA.Fields("v5").Value))
            TrackPair.Add(New Galaxy("v6", RSA.Fields("v6").Value))
            TrackPair.Add(New Galaxy("v7", RSA.Fields("v7").Value))
            TrackPair.Add(New Galaxy("v8", RSA.Fields("v8").Value))
            TrackPair.Add(New Galaxy("v9", RSA.Fields("V9").Value))
            TrackPair.Add(New Galaxy("v10", RSA.Fields("V10").Value))
            ' Only P1 is tested, and that single test decides all five parameters. A missing srno
            ' 1 parameter row makes all five empty strings.
            If IsDBNull(RSA.Fields("P1").Value) = False Then
                TrackPair.Add(New Galaxy("Par1", KP_StringValue(RSA.Fields("P1").Value)))
                TrackPair.Add(New Galaxy("Par2", KP_StringValue(RSA.Fields("P2").Value)))
                TrackPair.Add(New Galaxy("Par3", KP_StringValue(RSA.Fields("P3").Value)))
                TrackPair.Add(New Galaxy("Par4", KP_StringValue(RSA.Fields("P4").Value)))
                TrackPair.Add(New Galaxy("Par5", KP_StringValue(RSA.Fields("P5").Value)))
            Else
                TrackPair.Add(New Galaxy("Par1", KP_StringValue("")))
                TrackPair.Add(New Galaxy("Par2", KP_StringValue("")))
                TrackPair.Add(New Galaxy("Par3", KP_StringValue("")))
                TrackPair.Add(New Galaxy("Par4", KP_StringValue("")))
                TrackPair.Add(New Galaxy("Par5", KP_StringValue("")))
            End If
            TrackPair.Add(New Galaxy("JobId", KP_StringValue(RSA.Fields("JobId").Value)))
            TrackPair.Add(New Galaxy("PartyCode", RSA.Fields("PartyCode").Value))
            TrackPair.Add(New Galaxy("RefCode", RSA.Fields("RefCode").Value)) '/// for company itemwise transfer to job card   
            ' A null MCCode, TrackJobCard or TrackID leaves that column out of the insert
            ' entirely, so the column count changes from row to row. This is why the statement is
            ' built from the list.
            If IsDBNull(RSA.Fields("MCCode").Value) = False Then
                TrackPair.Add(New Galaxy("MCCode", RSA.Fields("MCCode").Value))
            End If
            If IsDBNull(RSA.Fields("TrackJobCard").Value) = False Then
                TrackPair.Add(New Galaxy("TrackJobCard", KP_StringValue(RSA.Fields("TrackJobCard").Value)))

            End If
            If IsDBNull(RSA.Fields("TrackID").Value) = False Then
                TrackPair.Add(New Galaxy("TrackID", KP_StringValue(RSA.Fields("TrackID").Value)))

            End If

            Dim cmd As String = ""
            cmd = ""
            ' Column names and values are both taken from the same list in the same order, so
            ' their positions always line up.
            cmd = " INSERT INTO TrackFinishGoods ("
            For i = 0 To TrackPair.Count - 1
                If i > 0 Then cmd &= ","
                cmd &= TrackPair(i).ColumnName
            Next
            cmd &= ") values ( "
            For i = 0 To TrackPair.Count - 1
                If i > 0 Then cmd &= ","
                cmd &= TrackPair(i).ColumnValue
            Next
            cmd &= " )"
            C_EQ.RunTmpSqlQueryExecute(cmd, 1)

            ' ItemSrNo is added only after the first insert. TrackFinishGoods2 therefore gets the
            ' same columns plus ItemSrNo, which equals the Srno just written.
            TrackPair.Add(New Galaxy("ItemSrNo", tmpRow + 1))

            Dim cmdItem As String = ""
            cmdItem = ""
            cmdItem = " INSERT INTO TrackFinishGoods2 ("
            For i = 0 To TrackPair.Count - 1
                If i > 0 Then cmdItem &= ","
                cmdItem &= TrackPair(i).ColumnName
            Next
            cmdItem &= ") values ( "
            For i = 0 To TrackPair.Count - 1
                If i > 0 Then cmdItem &= ","
                cmdItem &= TrackPair(i).ColumnValue
            Next
            cmdItem &= " )"

            C_EQ.RunTmpSqlQueryExecute(cmdItem, 1)
            ' Loads every parameter row of the source item, matched by its vchcode and Srno, not
            ' just srno 1. The vchcode is spliced in unquoted, so it must be numeric.
            RsTmpPara = C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where   vchcode in ( " & RSA.Fields("vchcode").Value & ") and ItemSrno =  " & RSA.Fields("Srno").Value, 1)
            ' Numbering restarts at 1 for each source item, so its parameter rows become 1, 2, 3
            ' and so on.
            Srno1 = 1
            While RsTmpPara.EOF <> True

                ' The list is reused here, so it is cleared to drop the track columns before the
                ' parameter-table columns go in.
                TrackPair.Clear()


                TrackPair.Add(New Galaxy("FormID", KP_StringValue(FormID)))
                ' Voucher code, type, number and date come from the current vchData, not from the
                ' source record.
                TrackPair.Add(New Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                TrackPair.Add(New Galaxy("VchType", KP_LongValue(vchData.VchType)))
                TrackPair.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                TrackPair.Add(New Galaxy("Dated", KP_DateQry(vchData.VchDate, 0)))
                TrackPair.Add(New Galaxy("ItemCode", KP_LongValue(RsTmpPara.Fields("ItemCode").Value)))
                TrackPair.Add(New Galaxy("MasterCode1", vchData.MatCent))
                ' The bin is the default bin of the voucher's material centre.
                TrackPair.Add(New Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
                ' ItemSrno is always written as 1, whatever tmpRow is.
                TrackPair.Add(New Galaxy("ItemSrno", 1))
                TrackPair.Add(New Galaxy("Srno", Srno1))
                TrackPair.Add(New Galaxy("MainPrice", 0))
                TrackPair.Add(New Galaxy("AltPrice", 0))
                TrackPair.Add(New Galaxy("SubPrice", 0))
                TrackPair.Add(New Galaxy("MRP", RsTmpPara.Fields("mrp").Value))
                TrackPair.Add(New Galaxy("SalePrice1", RsTmpPara.Fields("SalePrice1").Value))
                TrackPair.Add(New Galaxy("SalePrice2", RsTmpPara.Fields("SalePrice2").Value))
                TrackPair.Add(New Galaxy("SalePrice3", RsTmpPara.Fields("SalePrice3").Value))
                TrackPair.Add(New Galaxy("ListPrice", 0))
                TrackPair.Add(New Galaxy("Discount", 0))
                TrackPair.Add(New Galaxy("Markup", 0))
                TrackPair.Add(New Galaxy("Amount", 0))
                TrackPair.Add(New Galaxy("BCN", KP_StringValue("")))
                TrackPair.Add(New Galaxy("AutoBCN", 0))
                If IsDBNull(RsTmpPara.Fields("LotNo").Value) = False Then
                    TrackPair.Add(New Galaxy("LotNo", KP_StringValue(RsTmpPara.Fields("LotNo").Value)))
                Else
                    TrackPair.Add(New Galaxy("LotNo", KP_StringValue("")))
                End If
                ' TrackingID and Narration come from the srno 1 parameter row through the main
                ' query. Every parameter row of the item therefore carries those values, even
                ' where its own differ.
                If IsDBNull(RSA.Fields("TrackingID").Value) = False Then
                    TrackPair.Add(New Galaxy("TrackingID", KP_StringValue(RSA.Fields("TrackingID").Value)))
                Else
                    TrackPair.Add(New Galaxy("TrackingID", KP_StringValue("")))
                End If
                If IsDBNull(RSA.Fields("Narration").Value) = False Then
                    TrackPair.Add(New Galaxy("Narration", KP_StringValue(RSA.Fields("Narration").Value)))
                Else
                    TrackPair.Add(New Galaxy("Narration", KP_StringValue("")))
                End If
                TrackPair.Add(New Galaxy("Supplier", RsTmpPara.Fields("Supplier").Value))
                TrackPair.Add(New Galaxy("v1", 0))
                TrackPair.Add(New Galaxy("v2", 0))
                TrackPair.Add(New Galaxy("v3", 0))
                TrackPair.Add(New Galaxy("v4", 0))
                TrackPair.Add(New Galaxy("v5", 0))
                ' Expiry and manufacturing dates are both set to the voucher date.
                TrackPair.Add(New Galaxy("ExpDated", KP_DateQry(vchData.VchDate, 0)))
                TrackPair.Add(New Galaxy("MfgDated", KP_DateQry(vchData.VchDate, 0)))
                TrackPair.Add(New Galaxy("BatchNo", KP_StringValue("")))
                TrackPair.Add(New Galaxy("Rectype", KP_LongValue(RSA.Fields("RecType").Value)))
                TrackPair.Add(New Galaxy("MasterCode2", KP_LongValue(vchData.Party)))

                ' The RefCode totals are repeated on each parameter row. An item with three
                ' parameter rows and mqty 10 writes three rows, each with MainQty 10.
                TrackPair.Add(New Galaxy("MainQty", KP_DoubleValue(RSA.Fields("MQty").Value, 0)))

                TrackPair.Add(New Galaxy("AltQty", KP_DoubleValue(RSA.Fields("aQty").Value, 0)))
                TrackPair.Add(New Galaxy("SubQty", KP_DoubleValue(RSA.Fields("sQty").Value, 0)))

                TrackPair.Add(New Galaxy("Para1", KP_StringValue(RsTmpPara.Fields("Para1").Value)))
                TrackPair.Add(New Galaxy("Para2", KP_StringValue(RsTmpPara.Fields("Para2").Value)))
                TrackPair.Add(New Galaxy("Para3", KP_StringValue(RsTmpPara.Fields("Para3").Value)))
                TrackPair.Add(New Galaxy("Para4", KP_StringValue(RsTmpPara.Fields("Para4").Value)))
                TrackPair.Add(New Galaxy("Para5", KP_StringValue(RsTmpPara.Fields("Para5").Value)))


                TrackPair.Add(New Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                ' & binds looser than +, so the addition happens first. A financial year beginning
                ' in year Y gives the string "Y-(Y+1)".
                TrackPair.Add(New Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)))
                cmd = ""
                cmd &= "Insert into  VchItemParameterDetails ("
                For i = 0 To TrackPair.Count - 1
                    If i > 0 Then cmd &= ","
                    cmd &= TrackPair(i).ColumnName
                Next
                cmd &= ") values ("
                Srno = 0
                For i = 0 To TrackPair.Count - 1
                    If i > 0 Then cmd &= ","
                    cmd &= TrackPair(i).ColumnValue
                Next
                cmd &= " )"

                C_EQ.RunTmpSqlQueryExecute(cmd, 1)
                Srno1 = Srno1 + 1

                RsTmpPara.MoveNext()
            End While
            RsTmpPara.Close()


            ' Lets the form process pending window messages between source rows while the loop
            ' runs.
            Application.DoEvents()

            ' Advancing the ByRef counter here gives the next source row the next Srno, and the
            ' caller receives the final value.
            tmpRow = tmpRow + 1

            RSA.MoveNext()

        End While
        RSA.Close()
        ' Returns input focus to the grid once staging is complete.
        KpGridW1.Focus()

    End Sub
#End Region

End Class
