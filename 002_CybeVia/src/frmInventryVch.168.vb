' Applies a change of material centre in the voucher header to the voucher's temporary rows and
' on-screen grids. It first refreshes header-driven settings and fills any price-list selector
' still marked -10 from account defaults, with the group of voucher types deciding which defaults
' apply. Then, only for certain voucher types and Type2/Mode captions, it resolves the centre name
' to a code and rewrites centre and bin codes in four temporary tables scoped by FormID. It also
' copies the centre name into the item grids. It ends by refreshing the total, focusing the first
' grid cell, re-enabling the form and hiding the progress bar.
Imports BarcodeLib
Imports System.Data.OleDb
Partial Public Class frmInventryVch

    ''' <summary>
    ''' MCValidation and MCValidation2 are not declared here, so the codes resolved below stay set
    ''' on the form after the call; the InventryVchtype and FormID values decide which branch runs
    ''' and which rows are touched.
    ''' </summary>
    Private Async Sub ChangeMCinHeader()
        ' The sale type is reset before loadChanges runs, so the reload already sees the account's
        ' default name.
        If Acc.SpcDefSaleType Then txtSaleType.TextBox1.Text = Acc.DefaultSaleTypeName
        loadChanges(HeaderSalePurType_ChangeIndex)

        ' -10 marks a selector that has not been chosen yet, so only those are filled and a list
        ' already picked is kept. For example, type 9 with ItemMultiPriceLst = -10 gets
        ' Acc.TagSalesPList, while a value of 3 stays 3.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            If vchData.ItemMultiPriceLst = -10 Then vchData.ItemMultiPriceLst = Acc.TagSalesPList
            If vchData.ItemSrnoPriceLst = -10 Then vchData.ItemSrnoPriceLst = Acc.ItemSRNo_SalePrice
            If vchData.ParameterPriceLst = -10 Then vchData.ParameterPriceLst = Acc.Parameter_SalePrice
            If vchData.BatchPriceLst = -10 Then vchData.BatchPriceLst = Acc.Batch_SalePrice
            If vchData.MRPWisePriceLst = -10 Then vchData.MRPWisePriceLst = Acc.MRP_SalePrice
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            If vchData.ItemMultiPriceLst = -10 Then vchData.ItemMultiPriceLst = Acc.TagPurPList
            If vchData.ItemSrnoPriceLst = -10 Then vchData.ItemSrnoPriceLst = Acc.ItemSRNo_SalePrice
            If vchData.ParameterPriceLst = -10 Then vchData.ParameterPriceLst = Acc.Parameter_SalePrice
            If vchData.BatchPriceLst = -10 Then vchData.BatchPriceLst = Acc.Batch_SalePrice
            If vchData.MRPWisePriceLst = -10 Then vchData.MRPWisePriceLst = Acc.MRP_SalePrice
        End If

        ' Unlike the branches below, this one does not re-resolve MCValidation from txtMatCent. It
        ' writes whatever code the form already holds.
        If InventryVchtype = 4 And txtMode.TextBox1.Text = "Received after Job Work" And txtType2.TextBox1.Text = "Against Work Order" Then
            ' Each update is limited to this form's FormID. Codes are concatenated as numbers, and
            ' in VchBinItem the MasterCode2 column receives the centre's default bin code, not the
            ' centre code.
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set MasterCode1 = " & MCValidation & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set MCCode = " & MCValidation & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            ' Replace doubles each single quote, so a name like A'B becomes A''B inside the SQL
            ' literal and does not end the string early.
            C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "   where  FormID = '" & FormID & "'", 1)
            Dim rowIndex As Integer
            ' The loop stops at the first row whose item name is empty or unset, because Len of
            ' Nothing is 0. Rows after a blank row keep their old centre.
            For rowIndex = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
            Next

        End If
        ' Types 2 and 13 first look up the header centre name with MasterName2Code, then apply the
        ' same four updates and the same grid fill.
        If InventryVchtype = 2 Or InventryVchtype = 13 Then
            MCValidation = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)

            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set MasterCode1 = " & MCValidation & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set MCCode = " & MCValidation & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "   where  FormID = '" & FormID & "'", 1)

            Dim rowIndex As Integer
            For rowIndex = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
            Next
        End If
        If InventryVchtype = 11 And txtType2.TextBox1.Text = "Against Work Order" Then
            MCValidation = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set MasterCode1 = " & MCValidation & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set MCCode = " & MCValidation & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "   where  FormID = '" & FormID & "'", 1)

            Dim rowIndex As Integer
            For rowIndex = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
            Next
        End If
        ' Type 5 uses two centres. The txtMatCent2 code goes to MCValidation and vchData.Party and
        ' becomes the target, while the txtMatCent code goes to MCValidation2 and becomes the
        ' source. Only rows numbered below 999 are changed, so serial 5 is updated and serial 1005
        ' is not.
        If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Work Order" Then

            MCValidation = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            MCValidation2 = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            vchData.Party = MCValidation

            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & MCValidation2 & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation2) & ", TargetMC = " & MCValidation & " , TargetBin  = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrno < 999  and  FormID = '" & FormID & "'", 1)
            ' Here VchBinItem also gets TargetBin from the target centre. tran2 uses SrNo < 1000,
            ' so serial 999 is changed there but not in the other three tables.
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation2) & " , TargetBin  = " & C_MS.MasterMC2BinDefCode(MCValidation) & "  where GridSrNo < 999  and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set   MCCode = " & MCValidation2 & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation2) & " where ItemSrNo < 999 and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation2 & "  where SrNo < 1000 and  FormID = '" & FormID & "'", 1)

            Dim rowIndex As Integer
            For rowIndex = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
            Next
        End If
        ' For type 8 the two serial ranges get opposite roles. Rows above 999 take the txtMatCent
        ' centre as source, matching what KpGridConsumed shows. Rows below 999 take txtMatCent2,
        ' matching KpGridW1. In the first three tables, serial 999 falls in neither range.
        If InventryVchtype = 8 And txtType2.TextBox1.Text = "Against Work Order" Then
            MCValidation = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            MCValidation2 = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            ' Inside this branch the type is 8, so Party and MatCent receive the same codes just
            ' stored in MCValidation and MCValidation2.
            If InventryVchtype = 6 Or InventryVchtype = 8 Or InventryVchtype = 31 Then
                vchData.Party = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
                vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            End If

            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & MCValidation2 & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation2) & " , TargetMC = " & MCValidation & " , TargetBin  = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrno > 999 and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set   MasterCode1 = " & MCValidation2 & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation2) & " where GridSrNo > 999 and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set   MCCode = " & MCValidation2 & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation2) & " where ItemSrNo > 999 and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation2 & "  where SrNo > 999  and  FormID = '" & FormID & "'", 1)


            ' Expense or Section Change Code Here
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemParameterDetails set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & MCValidation & ", BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " , TargetMC = " & MCValidation2 & " , TargetBin  = " & C_MS.MasterMC2BinDefCode(MCValidation2) & " where ItemSrno < 999  and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set   MasterCode1 = " & MCValidation & " , MasterCode2 = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where GridSrNo < 999 and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE VchItemRef set   MCCode = " & MCValidation & " ,  BinCode = " & C_MS.MasterMC2BinDefCode(MCValidation) & " where ItemSrNo < 999  and  FormID = '" & FormID & "'", 1)
            C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 set  MCName = '" & Replace(txtMatCent2.TextBox1.Text, "'", "''") & "' , MatCentCode = " & MCValidation & "  where SrNo < 1000  and  FormID = '" & FormID & "'", 1)
            Dim rowIndex As Integer
            For rowIndex = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = txtMatCent2.TextBox1.Text
            Next

            ' rowIndex is reused; the consumed grid gets the txtMatCent name, the centre the
            ' above-999 rows were given.
            For rowIndex = 0 To KpGridConsumed.Grid.RowCount - 1
                If Len(KpGridConsumed.Grid.Rows(rowIndex).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                KpGridConsumed.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
            Next

        End If
        ' The total label is refreshed after every branch, including when no centre update ran.
        UpdateFormTotalLabel(True)
        ' This line needs KpGridW1 to have at least one row; Rows(0) fails on an empty grid.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
        EnterKey_GridList = True
        Me.Enabled = True
        KpBackScreen1.ProgBar.Value = 100
        KpBackScreen1.ProgBar.Visible = False
        ' DoEvents lets the re-enabled form and the hidden progress bar repaint before control
        ' returns.
        Application.DoEvents()
    End Sub


End Class
