' After a voucher's lines are brought in from other vouchers, these three steps finish the job.
' The header first takes the account's default sale type and any price lists still unset. The
' chosen locations and bins are then written both into the working tables, which are keyed by
' FormID, and into the grid's location cells. Last, the totals are refreshed and the form is given
' back to the user. AgainstDataFilling relies on the shared MCValidation and MCValidation2 fields,
' and it can fill either every row or a single one.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ' The three steps of AgainstInfoSetting. Header: the account's default sale type and price lists.
    Private Sub GridSettingAgainst()

        ' The account's default sale type goes into the box before the loadChanges call below, so
        ' that call runs with the default already in place.
        If Acc.SpcDefSaleType = True Then
            txtSaleType.TextBox1.Text = Acc.DefaultSaleTypeName
        End If

        loadChanges(HeaderSalePurType_ChangeIndex)

        ' Default Select A Price List According to ACC Master
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' -10 marks a price list that has not been chosen yet, and only such a list takes the
            ' account's value. For example, if ItemMultiPriceLst is -10 it becomes
            ' Acc.TagSalesPList, while any other value, including 0, is kept.
            If vchData.ItemMultiPriceLst = -10 Then
                vchData.ItemMultiPriceLst = Acc.TagSalesPList
            End If
            If vchData.ItemSrnoPriceLst = -10 Then
                vchData.ItemSrnoPriceLst = Acc.ItemSRNo_SalePrice
            End If
            If vchData.ParameterPriceLst = -10 Then
                vchData.ParameterPriceLst = Acc.Parameter_SalePrice
            End If
            If vchData.BatchPriceLst = -10 Then
                vchData.BatchPriceLst = Acc.Batch_SalePrice
            End If
            If vchData.MRPWisePriceLst = -10 Then
                vchData.MRPWisePriceLst = Acc.MRP_SalePrice
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If vchData.ItemMultiPriceLst = -10 Then
                vchData.ItemMultiPriceLst = Acc.TagPurPList
            End If
            If vchData.ItemSrnoPriceLst = -10 Then
                vchData.ItemSrnoPriceLst = Acc.ItemSRNo_SalePrice
            End If
            If vchData.ParameterPriceLst = -10 Then
                vchData.ParameterPriceLst = Acc.Parameter_SalePrice
            End If
            If vchData.BatchPriceLst = -10 Then
                vchData.BatchPriceLst = Acc.Batch_SalePrice
            End If
            If vchData.MRPWisePriceLst = -10 Then
                vchData.MRPWisePriceLst = Acc.MRP_SalePrice
            End If
        End If

    End Sub

    ' Moves the voucher's lines to the chosen locations and bins in the temporary tables and the grid cells;
    ' RowIndex -1 sets every grid row, else that row only.
    Private Sub AgainstDataFilling(ByVal RowIndex As Integer)
        Dim I As Integer
        ' Unlike the blocks below, this branch does not load MCValidation from the location box.
        ' It uses whatever value MCValidation already holds when the method is called.
        If InventryVchtype = 4 And txtMode.TextBox1.Text = "Received after Job Work" And txtType2.TextBox1.Text = "Against Work Order" Then

            ' Every working row of this form's FormID gets the location: VchItemParameterDetails,
            ' VchBinItem, VchItemRef and tran2. VchBinItem takes the location's default bin in
            ' MasterCode2, while the parameter rows take the location in both codes plus the bin
            ' in BinCode.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set MasterCode1 = " & MCValidation & " , MasterCode2 = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set MCCode = " & MCValidation & " ,  BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            ' Replace doubles each apostrophe so that the location name stays inside the quoted
            ' SQL literal.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "   where  FormID = '" & FormID & "'", 1)
            ' With RowIndex below 0 the loop runs from 0 to RowCount - 1; otherwise it covers only
            ' that row, so RowIndex 3 sets row 3 alone. Len(...) = Nothing is a test for length 0,
            ' so the first row with no item name ends the loop and the rows after it stay
            ' untouched.
            For I = If(RowIndex < 0, 0, RowIndex) To If(RowIndex < 0, KpGridW1.Grid.RowCount - 1, RowIndex)
                If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = Nothing Then
                    Exit For
                Else
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
                End If
            Next
        End If

        ' Purchases (2) and purchase orders (13) take this step whatever their mode and type.
        ' MCValidation is read again from the location box each time.
        If InventryVchtype = 2 Or InventryVchtype = 13 Then
            MCValidation = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set MasterCode1 = " & MCValidation & " , MasterCode2 = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set MCCode = " & MCValidation & " ,  BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "   where  FormID = '" & FormID & "'", 1)
            For I = If(RowIndex < 0, 0, RowIndex) To If(RowIndex < 0, KpGridW1.Grid.RowCount - 1, RowIndex)
                If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = Nothing Then
                    Exit For
                Else
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
                End If
            Next
        End If

        If InventryVchtype = 11 And txtType2.TextBox1.Text = "Against Work Order" Then

            ' Here too the location code is looked up again from the box, so the table updates
            ' below use the location currently shown.
            MCValidation = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set MasterCode1 = " & MCValidation & " , MasterCode2 = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set MCCode = " & MCValidation & " ,  BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "   where  FormID = '" & FormID & "'", 1)
            For I = If(RowIndex < 0, 0, RowIndex) To If(RowIndex < 0, KpGridW1.Grid.RowCount - 1, RowIndex)
                If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = Nothing Then
                    Exit For
                Else
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
                End If
            Next
        End If

        If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Work Order" Then

            ' A stock transfer against a work order uses two locations. The target in txtMatCent2
            ' becomes MCValidation and also the voucher's party. The source in txtMatCent becomes
            ' MCValidation2.
            MCValidation = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            MCValidation2 = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            vchData.Party = MCValidation
            ' Only lines numbered below 999 (below 1000 in tran2) are changed. They take the
            ' source as their location and bin, and the target as TargetMC and TargetBin.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & MCValidation2 & ", BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation2) & ", TargetMC = " & MCValidation & " , TargetBin  = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrno < 999  and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation2) & " , TargetBin  = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & "  where GridSrNo < 999  and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set   MCCode = " & MCValidation2 & " ,  BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation2) & " where ItemSrNo < 999 and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation2 & "  where SrNo < 1000 and  FormID = '" & FormID & "'", 1)

            For I = If(RowIndex < 0, 0, RowIndex) To If(RowIndex < 0, KpGridW1.Grid.RowCount - 1, RowIndex)
                If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = Nothing Then
                    Exit For
                Else
                    ' The grid shows the source location, which matches what the working rows now
                    ' hold.
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
                End If
            Next
        End If

        If InventryVchtype = 8 And txtType2.TextBox1.Text = "Against Work Order" Then
            ' Stock journals against a work order fill two groups of lines with the two locations
            ' swapped between them.
            MCValidation = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            MCValidation2 = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)

            ' Inside this block the type is always 8, so this test always holds and the party and
            ' material centre are always set from the two boxes.
            If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Then
                vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            End If

            ' Lines numbered above 999 take the txtMatCent location, with txtMatCent2's location
            ' as their target. These rows carry the same location that the consumed grid shows
            ' below.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & MCValidation2 & ", BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation2) & " , TargetMC = " & MCValidation & " , TargetBin  = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrno > 999 and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation2) & " where GridSrNo > 999 and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set   MCCode = " & MCValidation2 & " ,  BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation2) & " where ItemSrNo > 999 and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation2 & "  where SrNo > 999  and  FormID = '" & FormID & "'", 1)

            ' Lines numbered below 999 get the reverse: the txtMatCent2 location, with
            ' txtMatCent's location as their target. These match the item grid below.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " , TargetMC = " & MCValidation2 & " , TargetBin  = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation2) & " where ItemSrno < 999  and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where GridSrNo < 999 and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set   MCCode = " & MCValidation & " ,  BinCode = " & GlobalConstant.C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrNo < 999  and  FormID = '" & FormID & "'", 1)
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent2.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "  where SrNo < 1000  and  FormID = '" & FormID & "'", 1)

            For I = If(RowIndex < 0, 0, RowIndex) To If(RowIndex < 0, KpGridW1.Grid.RowCount - 1, RowIndex)
                If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = Nothing Then
                    Exit For
                Else
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = txtMatCent2.TextBox1.Text
                End If
            Next

            ' The same RowIndex also picks the consumed grid's row, so a single-row call sets that
            ' row number in both grids.
            For I = If(RowIndex < 0, 0, RowIndex) To If(RowIndex < 0, KpGridConsumed.Grid.RowCount - 1, RowIndex)
                If Len(KpGridConsumed.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = Nothing Then
                    Exit For
                Else
                    KpGridConsumed.Grid.Rows(I).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
                End If
            Next


        End If

    End Sub

    ' Totals, the grid's current cell and the form re-enabled once the against data is in.
    Private Sub ManualAgainstUpdate()
        ' The totals are refreshed first, now that the working rows and grid cells hold the loaded
        ' lines.
        UpdateFormTotalLabel(True)

        ' The cursor is put back on the first cell of the item grid, so the user starts editing
        ' from the top.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
        EnterKey_GridList = True

        ' This gives the form back after a pending-voucher load; PendingRef_PartyEntered disables
        ' the form before it loads the picked lines.
        Me.Enabled = True
        KpBackScreen1.ProgBar.Value = 100
        KpBackScreen1.ProgBar.Visible = False
        ' DoEvents handles the waiting window messages, so the hidden progress bar and the new
        ' totals are painted before the method returns. Other queued events may also run at this
        ' point.
        Application.DoEvents()
    End Sub
End Class
