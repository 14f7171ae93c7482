' Saves the parameter values of one voucher grid line into the temporary table
' VchItemParameterDetails, keyed by FormID and a one-based line number. InsertParameterSaleGrid
' reads the line's grid cells and vchData, looks up the item's parameter group, its price data and
' the parameter configuration, and stops early when the item carries no parameters. It then reads
' back any stored MRP and sale prices for that line, asks ParaCellsConvert whether the numeric
' cells will convert, and only then deletes and re-inserts the row. It shares form state with the
' rest of the class: KpGridW1, vchData, InventryVchtype, FormID, ModVchCode and ConfigParam, which
' it overwrites.
Imports GALRAZO
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


#Region "Parameter Grid"


    ''' <summary>
    ''' ItemGridSrno is the zero-based grid row and also the index into vchData.GridInfo. The table
    ''' stores it plus one, so row 0 is saved as ItemSrno 1.
    ''' </summary>
    Private Sub InsertParameterSaleGrid(ByVal ItemGridSrno As Integer)
        ' Any runtime error moves on to the next statement, so a failed lookup or query does not
        ' stop the method and later steps may run on default values.
        On Error Resume Next
        Dim RsTmp As ADODB.Recordset
        Dim PMC1 As Integer
        Dim ItemMasterData As NewMasterService.udtMasterItem
        Dim PCode As Long
        Dim ItemParaG As MasterStuctures.udtMasterItemGrp

        Dim RsStk As ADODB.Recordset

        Dim MRP As Double
        Dim SP1 As Double
        Dim SP2 As Double
        Dim SP3 As Double

        Dim ParaStrt() As String

        Dim index As Integer

        Dim ItemGridSrno_I As Integer
        Dim Nof_Para As Integer

        ' When all five parameter cells of the row are hidden, the line has no parameters to save
        ' and nothing is read or written.
        If KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para1).Visible = False And KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para2).Visible = False And KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para3).Visible = False And KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para4).Visible = False And KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para5).Visible = False Then
            Exit Sub
        End If
        RsStk = New ADODB.Recordset

        ItemGridSrno_I = ItemGridSrno

        ReDim ParaStrt(5)

        ' The item code is mapped to its parameter group code, and that group's master record
        ' decides which code the configuration is loaded with.
        PCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(ItemGridSrno).ItemCode)
        ItemParaG = MasterStuctures.LoadItemGrpMaster(PCode)

        ' A group with ParameterConfigType 0 makes the configuration and name-to-code lookups
        ' below use -1 in place of the group code.
        If ItemParaG.ParameterConfigType = 0 Then
            PCode = -1
        End If

        ' Without PickItemdetails, a purchase voucher code from an earlier pick is cleared to 0
        ' before it is passed to LoadItemInfo_Vch.
        If MasterStuctures.udtPurchaseVch_Det.PickItemdetails = False Then
            MasterStuctures.udtPurchaseVch_Det.PurVchCode = 0
        End If

        ' The voucher types in this first list load item data with the sale multi-price-list mode.
        ' The types in the ElseIf list use the purchase mode. Both calls pass the same other
        ' arguments.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or _
            InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 40 Or InventryVchtype = 41 Or _
                InventryVchtype = 31 Or InventryVchtype = 12 Or _
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or _
                InventryVchtype = 26 Or InventryVchtype = 3 Then

            ItemMasterData = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(ItemGridSrno).ItemCode, ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst).Value, GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 8 Or _
                    InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or _
                        InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then

            ItemMasterData = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(ItemGridSrno).ItemCode, ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst).Value, GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)
        End If

        ' ParameterDet on the loaded item is the gate: an item without parameter details leaves
        ' any stored row untouched.
        If ItemMasterData.ParameterDet = False Then
            Exit Sub
        End If

        ' ConfigParam.SrNo is the number of configured parameters. It bounds the loop below, and 0
        ' ends the method before anything is deleted.
        ConfigParam = C_Config.LoadConfigParameter(PCode)

        If ConfigParam.SrNo = 0 Then
            Exit Sub
        End If
        MRP = 0
        SP1 = 0
        SP2 = 0
        SP3 = 0

        RsTmp = New ADODB.Recordset


        ' Reads any row already saved for this form and line, to recover prices stored with it.
        RsTmp = C_EQ.RunTmpSqlQueryReturn("select * from  VchItemParameterDetails where FormID = '" & FormID & "' and   ItemSrno = " & ItemGridSrno + 1 & " ", 1)

        index = 0

        ' If several rows match, the values of the last row returned win. If no row matches, all
        ' four stay 0, which selects the first insert branch.
        While RsTmp.EOF = False
            MRP = RsTmp!MRP
            SP1 = RsTmp!SalePrice1
            SP2 = RsTmp!SalePrice2
            SP3 = RsTmp!SalePrice3
            RsTmp.MoveNext()
        End While

        ' The delete followed by the insert keeps one row per FormID and line. If a quantity or
        ' price cell cannot be converted, nothing is deleted and the earlier row stays.
        If Not ParaCellsConvert(ItemGridSrno, MRP = 0 And SP1 = 0 And SP2 = 0 And SP3 = 0) Then
            Exit Sub
        End If
        RsStk = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where FormID = '" & FormID & "' and   ItemSrno = " & ItemGridSrno + 1 & " ", 1)


        ' Builds one string per configured parameter. Predefined parameters are stored as the
        ' marker "@#@#@#" followed by the code found for the cell text, so a lookup returning 17
        ' gives "@#@#@#17". Free-form parameters keep the cell text as is.
        For PMC1 = 0 To ConfigParam.SrNo - 1
            If PMC1 = 0 And ConfigParam.Predefine1 = 1 Then     ''param1
                ' The second argument is the parameter's position, 1 to 5, matching the
                ' GrdTag_Para cell it reads.
                ParaStrt(PMC1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para1).Value, 1, 0, PCode)

            ElseIf PMC1 = 1 And ConfigParam.Predefine2 = 1 Then ''param2
                ParaStrt(PMC1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para2).Value, 2, 0, PCode)

            ElseIf PMC1 = 2 And ConfigParam.Predefine3 = 1 Then ''param3
                ParaStrt(PMC1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para3).Value, 3, 0, PCode)

            ElseIf PMC1 = 3 And ConfigParam.Predefine4 = 1 Then 'param4 
                ParaStrt(PMC1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para4).Value, 4, 0, PCode)

            ElseIf PMC1 = 4 And ConfigParam.Predefine5 = 1 Then 'param5 
                ParaStrt(PMC1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para5).Value, 5, 0, PCode)
            Else
                ' A parameter that is not predefined takes the cell text without any lookup.
                If PMC1 = 0 Then
                    ParaStrt(PMC1) = KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para1).Value
                ElseIf PMC1 = 1 Then
                    ParaStrt(PMC1) = KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para2).Value
                ElseIf PMC1 = 2 Then
                    ParaStrt(PMC1) = KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para3).Value
                ElseIf PMC1 = 3 Then
                    ParaStrt(PMC1) = KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para4).Value
                ElseIf PMC1 = 4 Then
                    ParaStrt(PMC1) = KpGridW1.Grid.Rows(ItemGridSrno_I).Cells(GrdTag_Para5).Value
                End If
            End If
        Next

        ' Doubles single quotes so the text can sit inside a quoted SQL literal; 5'6 becomes 5''6.
        ' Slots past SrNo are never set and are written as empty strings.
        For PMC1 = 0 To 4
            ParaStrt(PMC1) = Replace(ParaStrt(PMC1), "'", "''")
        Next

        ' All four stored prices at 0 means there was no earlier row, or an earlier row without
        ' prices. This branch takes MRP from the grid's MRP cell, puts the item's MainSalePrice in
        ' all three sale price columns, and uses the material centre's default bin.
        If MRP = 0 And SP1 = 0 And SP2 = 0 And SP3 = 0 Then
            ' VALUES has no column list, so the value order must match the table's column order.
            ' Dates are written as #dd-MMM-yyyy# literals. Quantity and price cells are checked
            ' with CDbl before the delete, so a cell it cannot convert keeps the earlier row.
            RsStk = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfo(ItemGridSrno).ItemCode & " ," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & vchData.Party & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(ItemGridSrno).MatCentCode) & "," & ItemGridSrno + 1 & " , " & 1 & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMRP).Value) & ", " & ItemMasterData.MainSalePrice & ", " & ItemMasterData.MainSalePrice & ", " & ItemMasterData.MainSalePrice & ", '' , '" & ParaStrt(0) & "', '" & ParaStrt(1) & "', '" & ParaStrt(2) & "', '" & ParaStrt(3) & "', '" & ParaStrt(4) & "', " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , 0 , 0 , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value) & " , '" & Replace(System.Convert.ToString(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_BCN).Value), "'", "''") & "', 0, '', 1 , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", 0, " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & 0 & ",0,0," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(ItemGridSrno).MatCentCode) & ",'','','','') ", 1)
        Else
            ' A line saved before keeps its stored MRP and three sale prices, so re-saving it does
            ' not reset them. The bin comes from the line's first material-centre bin reference,
            ' not from the centre's default.
            RsStk = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfo(ItemGridSrno).ItemCode & " ," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & vchData.Party & "," & vchData.GridInfo(ItemGridSrno).udtVchItemMCBinRef(0).Bin & "," & ItemGridSrno + 1 & " , " & 1 & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value) & ", " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value) & " , " & MRP & ", " & SP1 & ", " & SP2 & ", " & SP3 & ", '' , '" & ParaStrt(0) & "', '" & ParaStrt(1) & "', '" & ParaStrt(2) & "', '" & ParaStrt(3) & "', '" & ParaStrt(4) & "', " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , 0 , 0 , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value) & " , '" & Replace(System.Convert.ToString(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_BCN).Value), "'", "''") & "', 0, '', 1 , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", 0, " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & CDbl(KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & 0 & ",0,0," & vchData.GridInfo(ItemGridSrno).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(ItemGridSrno).MatCentCode) & ",'','','','') ", 1)
        End If


    End Sub

    ''' <summary>
    ''' Reports whether every numeric cell the insert reads can be converted with CDbl. The values
    ''' themselves are discarded; Tot only holds the last result.
    ''' </summary>
    Private Function ParaCellsConvert(ByVal RowNo As Integer, ByVal ChkMRP As Boolean) As Boolean
        Dim Tot As Double
        Try
            With KpGridW1.Grid.Rows(RowNo)
                ' Converts the quantity, list price and net amount cells of all three units. An
                ' empty or non-numeric cell throws, and the catch turns that into False.
                Tot = CDbl(.Cells(GrdTag_MainQty).Value) + CDbl(.Cells(GrdTag_ListPriceMU).Value) + CDbl(.Cells(GrdTag_AltQty).Value) + CDbl(.Cells(GrdTag_ListPriceAU).Value) + CDbl(.Cells(GrdTag_SubQty).Value) + CDbl(.Cells(GrdTag_ListPriceSU).Value) + CDbl(.Cells(GrdTag_NetAmt).Value)
                ' The MRP cell is converted only when ChkMRP is set, because only the first insert
                ' branch reads it.
                If ChkMRP Then Tot = CDbl(.Cells(GrdTag_ItemMRP).Value)
            End With
            Return True
        Catch
            ' Any conversion failure ends up here, and the caller then exits without deleting.
            Return False
        End Try
    End Function
#End Region

End Class
