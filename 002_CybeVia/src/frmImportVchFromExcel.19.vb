' Writes an imported voucher's item references and automatic GST bill-sundry rows into working
' tables keyed by the form's FormID. Create_VchItemRef turns grid rows of the shared vchData into
' VchItemRef rows. Each row is first inserted as a skeleton and then filled in by one UPDATE built
' from column/value pairs. UpdateBSunTax totals the BSunInfo rows with negative SrNo and adds IGST
' at SrNo 0, or CGST at SrNo 0 and SGST at SrNo 1, then rescales GSTSummary and calls
' Vchdata_UdtGst. Both methods read FormID, vchData and STypes, so these must be set before either
' runs.
Imports GALRAZO
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports NewGlobalConstant
Imports System.Resources
Imports ReportModule
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RecTypeID and RectypeAdjustID choose which ItemCode and PartyCode each reference row
    ''' receives; neither is changed here despite being ByRef.
    ''' </summary>
    Private Sub Create_VchItemRef(ByRef RecTypeID As Long, ByRef RectypeAdjustID As Long)
        ' A runtime error jumps to Err_Header, which just ends the sub, so rows already written
        ' stay and later grid rows are skipped without any message.
        On Error GoTo Err_Header
        Dim tmpRecordset As New ADODB.Recordset
        Dim i As Integer, VchItemCode As Long, ParID As Long, RefCode As Long
        Dim tmpSql As String
        Dim NewList As List(Of Galaxy)
        Dim Para1 As String, Para2 As String, Para3 As String, Para4 As String, Para5 As String

        i = 0
        RefCode = 0
        ' Removes this form's earlier Method 1 references, so a rerun rebuilds them instead of
        ' leaving a second row with the same FormID and SrNo.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where FormID = '" & FormID & "' and FormID = '" & FormID & "'   and Method = 1", 1)

        ' The loop stops at UBound - 1, so the last slot of GridInfo is never read; with UBound 5
        ' only rows 0 to 4 are processed.
        For i = 0 To UBound(vchData.GridInfo) - 1
            ' The first row with ItemCode 0 ends the whole method, not just that row, so any
            ' filled rows after a blank one are never written.
            If vchData.GridInfo(i).ItemCode = 0 Then Exit Sub
            VchItemCode = vchData.GridInfo(i).ItemCode                   'Itemcode
            ' ParID, the item's parent group code, is only used to load ConfigParam further down.
            ParID = GlobalConstant.C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode) 'ParGrpCode

            Dim tmpRecordset1 As New ADODB.Recordset

            ' The skeleton row holds just the key columns that the later UPDATE's WHERE clause
            ' matches on; SrNo is the zero-based grid index.
            tmpSql = "Insert into  VchItemRef (FormID,SrNo,ItemCode,Method) VALUES " & _
                     " ('" & FormID & "'," & i & "," & VchItemCode & ",1  )"


            tmpRecordset = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)

            NewList = New List(Of Galaxy)
            NewList.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            NewList.Add(New Galaxy("Vchcode", 0))
            NewList.Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
            NewList.Add(New Galaxy("SrNo", KP_LongValue(i)))
            ' Arithmetic binds tighter than &, so i + 1 is added before joining: Vchno "S12" at i
            ' = 0 gives RefNo "S12/1", matching ItemSrNo 1.
            NewList.Add(New Galaxy("RefNo", KP_StringValue(Trim(vchData.Vchno) & "/" & i + 1)))
            NewList.Add(New Galaxy("ItemSrNo", KP_LongValue(i + 1)))
            NewList.Add(New Galaxy("RefCode", KP_LongValue(0)))
            NewList.Add(New Galaxy("Method", 1))
            NewList.Add(New Galaxy("RecType", RecTypeID))
            NewList.Add(New Galaxy("AdjRecType", RectypeAdjustID))
            NewList.Add(New Galaxy("VchType", InventryVchtype))
            ' When RectypeAdjustID is 50 and the inventory voucher type is 4, the material centre
            ' is stored as the party; every other combination uses the voucher's party.
            If RectypeAdjustID = 50 And InventryVchtype = 4 Then
                NewList.Add(New Galaxy("PartyCode", vchData.MatCent))
            Else
                NewList.Add(New Galaxy("PartyCode", vchData.Party))
            End If


            ' RecTypeID 12 and 29 store the configured job-work in or job-work out default item
            ' instead of the grid item. The UPDATE still finds the row because its WHERE uses
            ' VchItemCode from the insert, then overwrites ItemCode.
            If RecTypeID = 12 Then 'JobWorkQty 
                NewList.Add(New Galaxy("ItemCode", ConfInventoryVij.udtInvJobworkInDet.EnableJobWorkIn_DefaultItem))
            ElseIf RectypeAdjustID = 50 Then

                NewList.Add(New Galaxy("ItemCode", VchItemCode))

            ElseIf RecTypeID = 29 Then
                NewList.Add(New Galaxy("ItemCode", ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_DefaultItem))
            Else
                NewList.Add(New Galaxy("ItemCode", VchItemCode))
            End If


            NewList.Add(New Galaxy("MCCode", vchData.MatCent))

            ' With bin references present the first bin is used; otherwise the material centre's
            ' default bin is looked up.
            If Not IsNothing(vchData.GridInfo(i).udtVchItemMCBinRef) Then
                NewList.Add(New Galaxy("BinCode", vchData.GridInfo(i).udtVchItemMCBinRef(0).Bin))
            Else
                NewList.Add(New Galaxy("BinCode", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            End If

            NewList.Add(New Galaxy("RefGrp", 0))
            NewList.Add(New Galaxy("MainQty", KP_DoubleValue(vchData.GridInfo(i).MainQty, 0)))
            NewList.Add(New Galaxy("AltQty", KP_DoubleValue(vchData.GridInfo(i).AltQty, 0)))
            NewList.Add(New Galaxy("SubQty", KP_DoubleValue(vchData.GridInfo(i).SubQty, 0)))
            NewList.Add(New Galaxy("Amount", KP_DoubleValue(vchData.GridInfo(i).NetAmt, 0)))
            NewList.Add(New Galaxy("MarkupPrice", KP_DoubleValue(0, 0)))
            ' UBound > 0 needs at least two parameter entries, yet only entry 0 is read. With one
            ' or no entries the parameters and a ParaItemSrno of 0 come from the grid row itself.
            If Not IsNothing(vchData.GridInfo(i).udtVchItemMCBinRef) AndAlso UBound(vchData.GridInfo(i).udtVchItemMCBinRef(0).udtItmParameterRef) > 0 Then
                Para1 = vchData.GridInfo(i).udtVchItemMCBinRef(0).udtItmParameterRef(0).Para1
                Para2 = vchData.GridInfo(i).udtVchItemMCBinRef(0).udtItmParameterRef(0).Para2
                Para3 = vchData.GridInfo(i).udtVchItemMCBinRef(0).udtItmParameterRef(0).Para3
                Para4 = vchData.GridInfo(i).udtVchItemMCBinRef(0).udtItmParameterRef(0).Para4
                Para5 = vchData.GridInfo(i).udtVchItemMCBinRef(0).udtItmParameterRef(0).Para5
                NewList.Add(New Galaxy("ParaItemSrno", vchData.GridInfo(i).udtVchItemMCBinRef(0).udtItmParameterRef(0).Srno))
            Else
                Para1 = vchData.GridInfo(i).Para1
                Para2 = vchData.GridInfo(i).Para2
                Para3 = vchData.GridInfo(i).Para3
                Para4 = vchData.GridInfo(i).Para4
                Para5 = vchData.GridInfo(i).Para5

                NewList.Add(New Galaxy("ParaItemSrno", 0))
            End If
            ' Reloaded for every row, so after the loop the shared ConfigParam reflects the parent
            ' group of the last item processed.
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ParID)
            NewList.Add(New Galaxy("Para1", KP_StringValue(Para1)))
            NewList.Add(New Galaxy("Para2", KP_StringValue(Para2)))
            NewList.Add(New Galaxy("Para3", KP_StringValue(Para3)))
            NewList.Add(New Galaxy("Para4", KP_StringValue(Para4)))
            NewList.Add(New Galaxy("Para5", KP_StringValue(Para5)))
            NewList.Add(New Galaxy("Narration", KP_StringValue("")))
            NewList.Add(New Galaxy("T4", KP_StringValue(tmpParameterTrackID)))
            NewList.Add(New Galaxy("T5", KP_StringValue(GlobalConstant.JobCardNoTrack)))
            ' The # delimiters make the formatted text a date literal in the SQL, and the voucher
            ' date is used for Dated, DueDate and MfgDate alike.
            NewList.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            NewList.Add(New Galaxy("DueDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            NewList.Add(New Galaxy("MfgDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            NewList.Add(New Galaxy("NepaliDate", KP_StringValue(GlobalConstant.SetDateString_2_NepaliDateString(Format(vchData.VchDate, "dd-MMM-yyyy")))))
            ' The financial-year label is the start year of FYBegin and the following year joined
            ' by a dash, for example Y-(Y+1).
            NewList.Add(New Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & (Year(CompanyInfoIxdatix.FYBegin) + 1))))

            ' Builds "column = value" pairs separated by commas in list order. Values are
            ' concatenated with no quoting here, so each ColumnValue must already be in SQL
            ' literal form, as the #-wrapped dates are.
            tmpSql = ""
            tmpSql = tmpSql & "UPDATE VchItemRef set "
            For TmpCnt As Integer = 0 To NewList.Count - 1
                Dim TmpGal As Galaxy = NewList.Item(TmpCnt)
                If TmpCnt > 0 Then
                    tmpSql = tmpSql & ","
                End If
                tmpSql = tmpSql & TmpGal.ColumnName & " = " & TmpGal.ColumnValue
                TmpGal = Nothing
            Next


            ' All four branches produce the same WHERE clause, keyed on FormID, SrNo, the grid
            ' ItemCode and Method 1.
            If RecTypeID = 12 Then 'JobWorkQty 
                tmpSql = tmpSql & " where FormID = '" & FormID & "' and SrNo = " & i & _
                         " and ItemCode =  " & VchItemCode & " and Method = 1 "
            ElseIf RectypeAdjustID = 50 Then
                tmpSql = tmpSql & " where FormID = '" & FormID & "' and SrNo = " & i & _
                         " and ItemCode =  " & VchItemCode & " and Method = 1 "

            ElseIf RecTypeID = 29 Then
                tmpSql = tmpSql & " where FormID = '" & FormID & "' and SrNo = " & i & _
                        " and ItemCode =  " & VchItemCode & " and Method = 1 "
            Else
                tmpSql = tmpSql & " where FormID = '" & FormID & "' and SrNo = " & i & _
                     " and ItemCode =  " & VchItemCode & " and Method = 1 "
            End If

            ' Runs one UPDATE per grid row, right after that row's insert, so each row is complete
            ' before the next one starts.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpSql, 1)

        Next

        Exit Sub
Err_Header:
    End Sub
    ''' <summary>
    ''' Adds automatic GST rows to BSunInfo for this form when auto tax is "Y" and TaxType is 0.
    ''' Region 1 gets one IGST row, and Region 0 gets a CGST row and an SGST row. The tax base is
    ''' the summed Amount of the existing rows with negative SrNo.
    ''' </summary>
    Private Sub UpdateBSunTax()
        Dim TmpRecordSetBSun As New ADODB.Recordset
        Dim TmpSql As String
        Dim tmpQuantity As Double = 0
        ' Region 1 takes the IGST path. The ElseIf below handles Region 0, and any other
        ' combination adds no rows but still reaches Vchdata_UdtGst.
        If STypes.TaxType = 0 And STypes.Region = 1 And txtAutoTax.TextBox1.Text = "Y" Then
            ' The aggregate query returns a single row, so the loop leaves tmpQuantity holding the
            ' total Amount of the rows with SrNo below 0. The tax rows at SrNo 0 and 1 never count
            ' toward their own base.
            TmpRecordSetBSun = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Select sum(Amount) as tmpAmount,sum(BSNetAmount) as tmpBSNetAmount,sum(TaxAmount) as tmpTaxAmount,sum(ZeroTax) as tmpZeroTax from BSunInfo where  FormID = '" & FormID & "' and  srno < 0", 1)
            While Not TmpRecordSetBSun.EOF
                tmpQuantity = TmpRecordSetBSun.Fields("tmpAmount").Value
                TmpRecordSetBSun.MoveNext()
            End While

            ' Inserts the key columns for the SrNo 0 row with VchType 2. The following UPDATEs
            ' fill in the rest by matching SrNo and FormID.
            TmpSql = "  Insert into  BSunInfo (FormID,SrNo,SeriesCode,VchType) VALUES " & _
                                " ('" & FormID & "',0, " & vchData.SeriesCode & ", 2  )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            ' Zeroes the stock-adjustment posting flags on the new row and sets its AccountPost.
            TmpSql = " update BSunInfo set   AccountPost = 1114 , " & _
                     " RecIssStk_AffectAcc  = 0 , " & _
                     " RecIssStk_OtherSideHere = 0, " & _
                     " RecIssStk_AffectHeadPost = 0 ," & _
                     "RecIssStk_AdjustParty  = 0 , " & _
                     " RecIssStk_AdjustHere = 0, " & _
                     " RecIssStk_AdjustHeadPost = 0 where SrNo =   0  and FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            ' The outer If already requires TaxType 0, so in practice only TypeTrans = 1 decides
            ' whether the full row is written. With a base of 1000 and IGST 18, Amount,
            ' BSNetAmount and BS_MultiCurrency all become 1000 * 18 / 100 = 180.
            If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = 1 Then 'aiw_1.0
                TmpSql = "UPDATE BSunInfo set SrNo = 0" & _
                            ",SeriesCode = " & vchData.SeriesCode & ",VchType = " & vchData.VchType & ",BSCode = " & 1164 & ",Dated = #" & _
                            Format(vchData.VchDate, "dd-MMM-yyyy") & "#,VchNo = '" & Replace(vchData.Vchno, "'", "''") & "',TranType = 2,VchCode = 0,Nature = 6,AppliedOn = 3,Calculateon = " & _
                            tmpQuantity & ",Percentage = " & STypes.IGST & ",Amount = " & tmpQuantity * STypes.IGST / 100 & _
                            " ,BSNetAmount = " & tmpQuantity * STypes.IGST / 100 & ",TaxAmount = 0,ZeroTax = 0,AccountPost = " & 1114 & _
                            ",AdjustInSaleAmt = False,AccountPartyPost = 0,BSType = 0,BSPerRs = 3,BS_MultiCurrency = " & _
                            tmpQuantity * STypes.IGST / 100 & _
                            " ,BS_CurrCode = 1391,BS_CurrRate = 1,AffectGoodsInSale = False," & _
                            "AffectAccounting = 1,BS_Adjustment = 0 where SrNo = 0  and FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            End If
            ' Runs even when TypeTrans is not 1, so GSTSummary gets IGSTAmt = ActualAmt * rate /
            ' 100 for every row of this form; with 18 percent an ActualAmt of 500 gives 90.
            TmpSql = "UPDATE GSTSummary set IGSTAmt = ActualAmt * " & STypes.IGST / 100 & " where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)


        ElseIf STypes.TaxType = 0 And STypes.Region = 0 And txtAutoTax.TextBox1.Text = "Y" Then
            ' Same base total as the IGST path, split into two rows: CGST at SrNo 0 and SGST at
            ' SrNo 1.
            TmpRecordSetBSun = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Select sum(Amount) as tmpAmount,sum(BSNetAmount) as tmpBSNetAmount,sum(TaxAmount) as tmpTaxAmount,sum(ZeroTax) as tmpZeroTax from BSunInfo where  FormID = '" & FormID & "' and  srno < 0", 1)
            While Not TmpRecordSetBSun.EOF
                tmpQuantity = TmpRecordSetBSun.Fields("tmpAmount").Value
                TmpRecordSetBSun.MoveNext()
            End While

            TmpSql = "  Insert into  BSunInfo (FormID,SrNo,SeriesCode,VchType) VALUES " & _
                                " ('" & FormID & "',0, " & vchData.SeriesCode & ", 2  )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            TmpSql = " update BSunInfo set   AccountPost = 1114 , " & _
                     " RecIssStk_AffectAcc  = 0 , " & _
                     " RecIssStk_OtherSideHere = 0, " & _
                     " RecIssStk_AffectHeadPost = 0 ," & _
                     "RecIssStk_AdjustParty  = 0 , " & _
                     " RecIssStk_AdjustHere = 0, " & _
                     " RecIssStk_AdjustHeadPost = 0 where SrNo =   0  and FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = 1 Then 'aiw_1.0
                ' With a base of 1000 and CGST 9, Amount becomes 90. This row overrides
                ' AccountPost with a different code from the one set by the flag update above.
                TmpSql = "UPDATE BSunInfo set SrNo = 0" & _
                            ",SeriesCode = " & vchData.SeriesCode & ",VchType = " & vchData.VchType & ",BSCode = " & 1162 & ",Dated = #" & _
                            Format(vchData.VchDate, "dd-MMM-yyyy") & "#,VchNo = '" & Replace(vchData.Vchno, "'", "''") & "',TranType = 2,VchCode = 0,Nature = 6,AppliedOn = 3,Calculateon = " & _
                            tmpQuantity & ",Percentage = " & STypes.CGST & ",Amount = " & tmpQuantity * STypes.CGST / 100 & _
                            " ,BSNetAmount = " & tmpQuantity * STypes.CGST / 100 & ",TaxAmount = 0,ZeroTax = 0,AccountPost = " & 1113 & _
                            ",AdjustInSaleAmt = False,AccountPartyPost = 0,BSType = 0,BSPerRs = 3,BS_MultiCurrency = " & _
                            tmpQuantity * STypes.CGST / 100 & _
                            " ,BS_CurrCode = 1391,BS_CurrRate = 1,AffectGoodsInSale = False," & _
                            "AffectAccounting = 1,BS_Adjustment = 0 where SrNo = 0  and FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            End If
            ' As with IGST, the CGST summary amount is rescaled whether or not the BSunInfo row
            ' was fully written.
            TmpSql = "UPDATE GSTSummary set CGSTAmt = ActualAmt * " & STypes.CGST / 100 & " where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)

            ' The second sundry row uses SrNo 1 so it stays separate from the CGST row at SrNo 0
            ' when each UPDATE matches on SrNo.
            TmpSql = "  Insert into  BSunInfo (FormID,SrNo,SeriesCode,VchType) VALUES " & _
                                " ('" & FormID & "',1, " & vchData.SeriesCode & ", 2  )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            TmpSql = " update BSunInfo set   AccountPost = 1114 , " & _
                     " RecIssStk_AffectAcc  = 0 , " & _
                     " RecIssStk_OtherSideHere = 0, " & _
                     " RecIssStk_AffectHeadPost = 0 ," & _
                     "RecIssStk_AdjustParty  = 0 , " & _
                     " RecIssStk_AdjustHere = 0, " & _
                     " RecIssStk_AdjustHeadPost = 0 where SrNo =   1  and FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = 1 Then 'aiw_1.0
                ' With a base of 1000 and SGST 9, Amount becomes 90, and AccountPost is set to its
                ' own code distinct from the CGST row.
                TmpSql = "UPDATE BSunInfo set SrNo = 1" & _
                            ",SeriesCode = " & vchData.SeriesCode & ",VchType = " & vchData.VchType & ",BSCode = " & 1163 & ",Dated = #" & _
                            Format(vchData.VchDate, "dd-MMM-yyyy") & "#,VchNo = '" & Replace(vchData.Vchno, "'", "''") & "',TranType = 2,VchCode = 0,Nature = 6,AppliedOn = 3,Calculateon = " & _
                            tmpQuantity & ",Percentage = " & STypes.SGST & ",Amount = " & tmpQuantity * STypes.SGST / 100 & _
                            " ,BSNetAmount = " & tmpQuantity * STypes.SGST / 100 & ",TaxAmount = 0,ZeroTax = 0,AccountPost = " & 1112 & _
                            ",AdjustInSaleAmt = False,AccountPartyPost = 0,BSType = 0,BSPerRs = 3,BS_MultiCurrency = " & _
                               tmpQuantity * STypes.SGST / 100 & _
                              " ,BS_CurrCode = 1391,BS_CurrRate = 1,AffectGoodsInSale = False," & _
                            "AffectAccounting = 1,BS_Adjustment = 0 where SrNo = 1  and FormID = '" & FormID & "'"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
            End If
            TmpSql = "UPDATE GSTSummary set SGSTAmt = ActualAmt * " & STypes.SGST / 100 & " where  FormID = '" & FormID & "'"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSql, 1)
        End If
        ' Called on every path, including when no tax rows were added, so the voucher's GST data
        ' is refreshed after any change above.
        Vchdata_UdtGst()                                                                                                    'AIw_1.0
    End Sub

End Class
