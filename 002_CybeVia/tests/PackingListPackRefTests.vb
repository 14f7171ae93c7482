' Saves a one-line inventory voucher through SaveInvVoucher, then loads it back and checks what
' comes out. The load goes either through InventryModify.LoadModify_InvVch_GridInfo_Pack into
' working tables keyed by a FormID, or through a packing list form's load into its grid and
' vchData. Each save and each load uses its own FormID, so the queries see only the rows the load
' wrote. One test changes the shared ConfInventoryVij decimal settings and restores them in
' Finally, so later tests see the original values.
Imports GALRAZO
Imports GALRAZO.Tests
Imports Xunit

' A packing list keeps what each of its lines packs: the save writes a line's packed items and Modify reads them back
' into the working rows (tran2Pack) the line's packing picker shows.
Public Class PackingListPackRefTests
    <Fact>
    Public Sub PackingListSave_KeepsWhatEachLinePacks_AndModifyReadsItBack()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLR Carton", .MCName = 201}, Nothing, Nothing)
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLR Widget", .MCName = 201}, Nothing, Nothing)
        Dim Carton As Long = GlobalConstant.C_MS.MasterName2Code("PLR Carton", 6), Widget As Long = GlobalConstant.C_MS.MasterName2Code("PLR Widget", 6)
        ' The lowest Master1 code of MasterType 8 serves as all three units of the packed entry.
        ' Appending "" turns a Null result into a string before Val.
        Dim Unit As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 8").Fields("C").Value & "")
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 11), .Vchno = "PLR1", .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Vch.GridInfo(0).ItemCode = Carton : Vch.GridInfo(0).MainQty = 2 : Vch.GridInfo(0).SrNo = 1
        ' The packed entry is given SrNo 2, but the assertion below expects SrNo 1 on the row read
        ' back. The test therefore expects the load to number the packed rows itself.
        Vch.GridInfo(0).udtPackListRef = New Object() {New InventryVoucherUDT.udtVchPackListInvBodyDetails With {.SrNo = 2, .BillMainQty = 1, .ItemCode = Widget, .MainQty = 10, .MainUnit = Unit, .AltUnit = Unit, .SubUnit = Unit, .DisAmt1 = 1}, Nothing}
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 35, Nothing, 0, "PLRSAVE", Date.MinValue, False, False)
        CybeVia.InventryModify.LoadModify_InvVch_GridInfo_Pack(Code, 35, Nothing, "PLRMOD")
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select ItemGridSrno, SrNo, ItemCode, MainQty, DisAmt1 From tran2Pack where FormID = ?", 2, "PLRMOD")
        Assert.False(Rs.EOF)
        ' ItemGridSrno 1 ties the packed row to the voucher line saved with SrNo 1.
        Assert.Equal({1.0, 1.0, CDbl(Widget), 10.0, 1.0}, {Val(Rs.Fields("ItemGridSrno").Value), Val(Rs.Fields("SrNo").Value), Val(Rs.Fields("ItemCode").Value), Val(Rs.Fields("MainQty").Value), Val(Rs.Fields("DisAmt1").Value)})
    End Sub

    ' Modify: the loaded lines are the form's working lines, so an unchanged packing list saves its lines with their Packed Qty.
    <Fact>
    Public Sub ModifyLoad_GivesTheSaveTheLinesWithTheirPackedQty()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLM Carton", .MCName = 201}, Nothing, Nothing)
        Dim Carton As Long = GlobalConstant.C_MS.MasterName2Code("PLM Carton", 6)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 11), .Vchno = "PLM1", .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        ' DisAmt1 of 10 is the value the final assertion expects back on the first working line.
        Vch.GridInfo(0).ItemCode = Carton : Vch.GridInfo(0).MainQty = 2 : Vch.GridInfo(0).DisAmt1 = 10 : Vch.GridInfo(0).SrNo = 1
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 35, Nothing, 0, "PLMSAVE", Date.MinValue, False, False)
        Using F As New CybeVia.frmVchPackingList With {.InventryVchtype = 35, .ModVchCode = Code}
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            GetType(CybeVia.frmVchPackingList).GetMethod("frmVchPackingList_Load", Flags).Invoke(F, {F, EventArgs.Empty})
            ' vchData's GridInfo is read only after this call, so the assertion sees the lines as
            ' this call leaves them.
            GetType(CybeVia.frmVchPackingList).GetMethod("CvsetLoadDataFromInsertGrid", Flags).Invoke(F, {1000})
            Dim Line As InventryVoucherUDT.TranInvBodyDetails = CType(GetType(CybeVia.frmVchPackingList).GetField("vchData", Flags).GetValue(F), InventryVoucherUDT.TranSaleVchHeaderDetails).GridInfo(0)
            Assert.Equal({CDbl(Carton), 2.0, 10.0}, {CDbl(Line.ItemCode), Line.MainQty, Line.DisAmt1})
        End Using
    End Sub

    ' Modify shows a line's packed alternate quantity with the alternate unit's decimals (as its picker writes it), on both
    ' packing list forms, so a save after Modify keeps it unrounded.
    <Fact>
    Public Sub ModifyLoad_ShowsThePackedAltQtyWithTheAltUnitDecimals()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLA Carton", .MCName = 201}, Nothing, Nothing)
        Dim Carton As Long = GlobalConstant.C_MS.MasterName2Code("PLA Carton", 6)
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 11), .Vchno = "PLA1", .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Vch.GridInfo(0).ItemCode = Carton : Vch.GridInfo(0).MainQty = 2 : Vch.GridInfo(0).DisAmt3 = 1.25 : Vch.GridInfo(0).SrNo = 1
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 35, Nothing, 0, "PLASAVE", Date.MinValue, False, False)
        ' The decimal settings are global; they are saved here and put back in Finally even when
        ' an assertion fails.
        Dim AltWas As Double = GlobalConstant.ConfInventoryVij.AltQtyDecimal, SubWas As Double = GlobalConstant.ConfInventoryVij.SubUnitDecimal
        ' Two alternate-unit decimals let 1.25 show in full. Zero sub-unit decimals mean a cell
        ' formatted with the sub-unit's decimals would not read "1.25", so the assertion tells the
        ' two apart.
        GlobalConstant.ConfInventoryVij.AltQtyDecimal = 2 : GlobalConstant.ConfInventoryVij.SubUnitDecimal = 0
        Try
            Dim Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' Both forms are built for the same saved voucher code, so each one's load reads the
            ' same line.
            For Each F As Windows.Forms.Form In New Windows.Forms.Form() {New CybeVia.frmVchPackingList With {.InventryVchtype = 35, .ModVchCode = Code}, New CybeVia.frmVchPackingList2 With {.InventryVchtype = 35, .ModVchCode = Code}}
                Using F
                    ' The load handler's name is built from the type name, which gives
                    ' frmVchPackingList_Load and frmVchPackingList2_Load.
                    F.GetType().GetMethod(F.GetType().Name & "_Load", Flags).Invoke(F, {F, EventArgs.Empty})
                    Dim Grid As Windows.Forms.DataGridView = CType(F.GetType().GetProperty("KpGridW1", Flags).GetValue(F), CybeVia.KPGridW).Grid
                    ' F.Name sits in both arrays, so a failing assertion shows which form's cell
                    ' differed.
                    Assert.Equal({F.Name, "1.25"}, {F.Name, CStr(Grid.Rows(0).Cells(CInt(F.GetType().GetField("GrdTag_PackedAltQty", Flags).GetValue(F))).Value)})
                End Using
            Next
        Finally
            GlobalConstant.ConfInventoryVij.AltQtyDecimal = AltWas : GlobalConstant.ConfInventoryVij.SubUnitDecimal = SubWas
        End Try
    End Sub

    ' Modify copies a packing list's saved texts that hold an apostrophe into the working rows unchanged: the packed line's
    ' BCN and parameter (tran2Pack), its parameter row's narration, its job's remark and the bundle's narration.
    <Fact>
    Public Sub ModifyLoad_CopiesSavedTextsWithAnApostrophe()
        TestCompany.Open()
        MasterConfig.SetItemMaster(New NewMasterService.udtMasterItem With {.Name = "PLQ Carton", .MCName = 201}, Nothing, Nothing)
        Dim Carton As Long = GlobalConstant.C_MS.MasterName2Code("PLQ Carton", 6)
        Dim Unit As Long = Val(TestCompany.Rows("Select min(Code) as C From Master1 where MasterType = 8").Fields("C").Value & "")
        Dim Vch As New InventryVoucherUDT.TranSaleVchHeaderDetails With {.VchDate = New Date(2024, 4, 11), .Vchno = "PLQ1", .MatCent = 201}
        Vch.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(0) {}
        Vch.GridInfo(0).ItemCode = Carton : Vch.GridInfo(0).MainQty = 2 : Vch.GridInfo(0).SrNo = 1
        ' BCN and Para1 carry an apostrophe into the packed entry's save.
        Vch.GridInfo(0).udtPackListRef = New Object() {New InventryVoucherUDT.udtVchPackListInvBodyDetails With {.SrNo = 2, .BillMainQty = 1, .ItemCode = Carton, .MainQty = 1, .MainUnit = Unit, .AltUnit = Unit, .SubUnit = Unit, .BCN = "Ram's", .Para1 = "Ram's"}, Nothing}
        Dim Code As Long = New InventryVoucherUDT().SaveInvVoucher(Vch, 35, Nothing, 0, "PLQSAVE", Date.MinValue, False, False)
        ' Seed inserts one row for the voucher. Each column listed in Zeros gets 0, except those
        ' ending in ItemSrno, which get 2; for example, "VchItemSrno, GridSN" becomes "2, 0". Each
        ' date column gets the same #-delimited literal. The text column gets 'Ram''s shop', where
        ' the doubled quote is SQL's escape for one apostrophe.
        Dim Seed = Sub(Table As String, Zeros As String, Dates As String, Text As String)
                       TestCompany.Exec("Insert Into " & Table & " (vchcode, " & Zeros & ", " & Dates & ", " & Text & ") Values (" & Code & ", " & String.Join(", ", Zeros.Split(","c).Select(Function(c) If(c.Trim() Like "*ItemSrno", "2", "0"))) & ", " & String.Join(", ", Dates.Split(","c).Select(Function(c) "#11-Apr-2024#")) & ", 'Ram''s shop')")
                   End Sub
        Seed("ItemParameterDetails", "Vchtype, Rectype, ItemCode, MasterCode1, MasterCode2, BinCode, ItemSrno, Srno, MainQty, MainPrice, AltQty, AltPrice, SubQty, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, ListPrice, Discount, Markup, Amount, AutoBCN, Supplier, v1, v2, v3, v4, v5", "VchDate, Dated, ExpDated, MfgDated", "Narration")
        Seed("VchJobDetails", "refcode, vchtype, ProcessID, MasterCode, ItemSrno, method, SrNo, MasterCode1, MasterCode2, MasterCode3, RecType, " & String.Join(", ", Enumerable.Range(1, 20).Select(Function(n) "V" & n)), "dated, DueDated", "Remarks")
        Seed("MasterBundle", "vchtype, VchItemSrno, GridSN, ItemCode, MCCode, BinCode, Srno, GridItemCode, GrdTag_MRP, MainQty, AltQty, SubQty, MainUnit, AltUnit, SubUnit, MainPrice, AltPrice, SubPrice, ConFAU, ConFSU, ConFTypeAU, ConFTypeSU, ListPriceMU, ListPriceAU, ListPriceSU, Discount, Markup, NotionalPer, NotionalAmt, GrdTag_GrdPrice, GrdTag_GrdAmount, v1, v2, v3", "Dated", "GrdTag_Narration")
        CybeVia.InventryModify.LoadModify_InvVch_GridInfo_Pack(Code, 35, Nothing, "PLQMOD")
        Dim Texts As New List(Of String)
        ' The parameter rows are seeded into ItemParameterDetails but read from
        ' VchItemParameterDetails under the load's FormID.
        For Each Sql As String In {"Select BCN, Para1 From tran2Pack", "Select Narration From VchItemParameterDetails", "Select Remarks From VchJobDetails", "Select GrdTag_Narration From MasterBundle"}
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query(Sql & " where FormID = ?", 2, "PLQMOD")
            While Not Rs.EOF
                ' Offset 7 skips "Select ", and the text up to " From" is the column list. For
                ' example, "BCN, Para1" splits into two names, which Trim cleans.
                For Each Col As String In Sql.Substring(7, Sql.IndexOf(" From") - 7).Split(","c)
                    Texts.Add(Rs.Fields(Col.Trim()).Value & "")
                Next
                Rs.MoveNext()
            End While
        Next
        ' Five values are expected, from one row per working table. An extra row in any table
        ' would lengthen the list and fail the comparison.
        Assert.Equal({"Ram's", "Ram's", "Ram's shop", "Ram's shop", "Ram's shop"}, Texts)
    End Sub
End Class
