' Fills frmItem from the stored item ModMasterCode so it can be modified. The item record comes
' from LoadItemMaster, and small local lambdas turn its codes into names, its flags into "Y"/"N",
' its amounts into 2-decimal text and its list indexes into selected list entries. The
' critical-level rows load into udtMasterItemCriticalDetails through CriticalLevelMap. The item's
' extra aliases come straight from MasterMultiAlias into the alias grid.
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form
    ' ItemCriticalLevel's columns for the fields of udtMasterItemCriticalDetails.
    Private Const CriticalLevelMap As String = "SrNo=SNo,MCCode=mccode,MinQty=minqty,MaxQty=MaxQty,ReOrdQty=ReOrdQty"
    ' Fills the form from the stored item ModMasterCode: the inverse of cmdSave_Click (same fields,
    ' names for the codes, "Y"/"N" for the flags, list positions for the list boxes).
    Private Sub ModifyMaster_Load()
        ' A zero code leaves every control as it is.
        If ModMasterCode = 0 Then Exit Sub
        Dim I As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemMaster(ModMasterCode)
        ' A zero code shows as blank instead of being looked up.
        Dim Nm = Function(Code As Double) If(Code = 0, "", C_MS.MasterCode2Name(Code))
        Dim YN = Function(B As Boolean) If(B, "Y", "N")
        Dim Num = Function(V As Double) KPCurrencyFormat(V, 2)
        ' An index below zero or past the list's last entry leaves the list as it is. Otherwise
        ' the entry is selected and its text is copied into the box; with three entries, an Idx of
        ' 2 selects the third.
        Dim Lst = Sub(L As KPListDefault, Idx As Double)
                      If Idx >= 0 And Idx < L.ListBox1.Items.Count Then L.ListBox1.SelectedIndex = CInt(Idx) : L.TextBox1.Text = L.ListBox1.Text
                  End Sub
        txtName.TextBox1.Text = I.Name : txtAlias.TextBox1.Text = I.AliasName : txtPrintName.TextBox1.Text = I.PrintName
        txtGrpName.TextBox1.Text = Nm(I.UnderGrp)
        txtUnit.TextBox1.Text = Nm(I.MainUnit) : txtAltUnit.TextBox1.Text = Nm(I.AltUnit) : txtSubUnit.TextBox1.Text = Nm(I.SubUnit)
        ' The conversion factors go into their boxes as stored, without number formatting.
        txtConFact.TextBox1.Text = I.AltConFact : Lst(txtConType, I.AltConType)
        txtSubConFact.TextBox1.Text = I.SubConFact : Lst(txtSubConType, I.subConType)
        txtStkQty.TextBox1.Text = Num(I.MainOpnBal) : txtStkValue.TextBox1.Text = Num(I.MainOpnStkValue)
        txtOpAltStk.TextBox1.Text = Num(I.AltOpnBal) : txtOpSubQty.TextBox1.Text = Num(I.SubOpnBal)
        ' The sale price passes through Val first, so text that does not start with a number shows
        ' as 0.00.
        txtSalePrice.TextBox1.Text = Num(Val(I.MainSalePrice)) : txtPurPrice.TextBox1.Text = Num(I.MainPurPrice) : txtMRPPrice.TextBox1.Text = Num(I.MainMRPPrice) : txtMinSale.TextBox1.Text = Num(I.MainMinPrice) : txtSelfPrice.TextBox1.Text = Num(I.MainSelfPrice)
        txtAltSalePrice.TextBox1.Text = Num(I.AltSalePrice) : txtAltPurPrice.TextBox1.Text = Num(I.AltPurPrice) : txtAltMRPPrice.TextBox1.Text = Num(I.AltMRPPrice) : txtAltMinSale.TextBox1.Text = Num(I.AltMinPrice)
        txtSubSalePrice.TextBox1.Text = Num(I.SubSalePrice) : txtSubPurPrice.TextBox1.Text = Num(I.SubPurPrice) : txtSubMRPPrice.TextBox1.Text = Num(I.SubMRPPrice) : txtSubMinSale.TextBox1.Text = Num(I.SubMinPrice)
        Lst(txtDefUnitSale, I.DefUnitSale) : Lst(txtDefUnitPur, I.DefUnitPur) : Lst(txtSaleAppOn, I.SalePriceAppON) : Lst(txtPurAppOn, I.PurPriceAppON)
        txtTaxCategory.TextBox1.Text = Nm(I.TaxCategory) : txtHSNCode.TextBox1.Text = I.HSNCodeGST
        txtInclusiveSale.TextBox1.Text = YN(I.TaxInclusiveSale) : txtInclusivePur.TextBox1.Text = YN(I.TaxInclusivePur)
        txtCategory1.TextBox1.Text = Nm(I.ItmCategory1) : txtCategory2.TextBox1.Text = Nm(I.ItmCategory2)
        txtItemDes1.TextBox1.Text = I.ItmDesc1 : txtItemDes2.TextBox1.Text = I.ItmDesc2 : txtItemDes3.TextBox1.Text = I.ItmDesc3 : txtItemDes4.TextBox1.Text = I.ItmDesc4 : txtItemDes5.TextBox1.Text = I.ItmDesc5
        txtItemDes6.TextBox1.Text = I.ItmDesc6 : txtItemDes7.TextBox1.Text = I.ItmDesc7 : txtItemDes8.TextBox1.Text = I.ItmDesc8 : txtItemDes9.TextBox1.Text = I.ItmDesc9 : txtItemDes10.TextBox1.Text = I.ItmDesc10
        txtItemNotes1.TextBox1.Text = I.Notes1 : txtItemNotes2.TextBox1.Text = I.Notes2
        txtOp1.TextBox1.Text = I.OptFld1 : txtOp2.TextBox1.Text = I.OptFld2 : txtOp3.TextBox1.Text = I.OptFld3 : txtOp4.TextBox1.Text = I.OptFld4 : txtOp5.TextBox1.Text = I.OptFld5
        txtOp6.TextBox1.Text = I.OptFld6 : txtOp7.TextBox1.Text = I.OptFld7 : txtOp8.TextBox1.Text = I.OptFld8 : txtOp9.TextBox1.Text = I.OptFld9 : txtOp10.TextBox1.Text = I.OptFld10
        txtOp11.TextBox1.Text = I.OptFld11 : txtOp12.TextBox1.Text = I.OptFld12 : txtOp13.TextBox1.Text = I.OptFld13 : txtOp14.TextBox1.Text = I.OptFld14 : txtOp15.TextBox1.Text = I.OptFld15
        txtOp16.TextBox1.Text = I.OptFld16 : txtOp17.TextBox1.Text = I.OptFld17 : txtOp18.TextBox1.Text = I.OptFld18 : txtOp19.TextBox1.Text = I.OptFld19 : txtOp20.TextBox1.Text = I.OptFld20
        txtMaintainStk.TextBox1.Text = YN(I.MaintainStk) : Lst(txtTypeOfItem, I.TypeOfItem)
        txtSetCritical.TextBox1.Text = YN(I.SetCritical) : txtMRPWise.TextBox1.Text = YN(I.MRPWise)
        ' Loads the ItemCriticalLevel rows whose Code is this item, ordered by SNo, with each
        ' field filled from the column CriticalLevelMap pairs it with.
        udtMasterItemCriticalDetails = MasterRowIO.LoadRows(Of ItemCriticalInfo)("ItemCriticalLevel", "Code", ModMasterCode, CriticalLevelMap, "SNo")
        ' The array grows to 1000 slots (0 to 999), keeping the loaded rows at the front and the
        ' rest empty.
        ReDim Preserve udtMasterItemCriticalDetails(999)
        txtParameter.TextBox1.Text = YN(I.ParameterDet) : txtSerialWise.TextBox1.Text = YN(I.SerialNoWise)
        txtBatchDetails.TextBox1.Text = YN(I.BatchWise)
        txtBatchDayExpiry.TextBox1.Text = I.ExpiryDays : Lst(txtStkValuation, I.StkValueMethod) : txtStkValMethod.TextBox1.Text = YN(I.SpcStkValueMethod)
        ' Bulk Item Feature sets only the Here flag, which implies Specify; a change of the Specify box
        ' sets the Here box, so Specify is filled first.
        txtSaleAccYesNo.TextBox1.Text = YN(I.SpcSalesAccYesNo Or I.SpcSalesAcc) : txtPurAccYesNo.TextBox1.Text = YN(I.SpcPurcAccYesNo Or I.SpcPurcAcc)
        ' The account is stored as code text, so Val turns it into a code. An empty value becomes
        ' 0 and shows as blank.
        txtSpcSaleAcc.TextBox1.Text = YN(I.SpcSalesAcc) : txtSaleAcc.TextBox1.Text = Nm(Val(I.SalesAccName))
        txtSpcPurAcc.TextBox1.Text = YN(I.SpcPurcAcc) : txtPurAccount.TextBox1.Text = Nm(Val(I.PurAccName))
        txtSpcMC.TextBox1.Text = YN(I.SpcDefMC) : txtMC.TextBox1.Text = Nm(I.MCName) : txtFrzMC.TextBox1.Text = YN(I.FreezeMC)
        txtVenderAccYesNo.TextBox1.Text = YN(I.SpcDefVender) : txtVender.TextBox1.Text = Nm(I.DefVender)
        ' The compound discount and markup values are shown as stored, without formatting.
        txtSaleDisStructure.TextBox1.Text = YN(I.SpcSalesDisStru) : txtSaleSpcDiscount.TextBox1.Text = Nm(I.SaleSpcDiscount) : txtSaleDisComp.TextBox1.Text = I.SaleCompDis
        txtSaleStrucMarkUp.TextBox1.Text = YN(I.SpcSalesMarkStru) : txtSaleSpcMarkup.TextBox1.Text = Nm(I.SaleSpcMarkup) : txtSaleCompMarkUp.TextBox1.Text = I.SaleCompMarkup
        txtPurDisStructure.TextBox1.Text = YN(I.SpcPurDisStru) : txtPurSpcDiscount.TextBox1.Text = Nm(I.PurSpcDiscount) : txtPurDisComp.TextBox1.Text = I.PurCompDis
        txtPurStrucMarkUp.TextBox1.Text = YN(I.SpcPurMarkStru) : txtPurSpcMarkup.TextBox1.Text = Nm(I.PurSpcMarkup) : txtPurCompMarkUp.TextBox1.Text = I.PurCompMarkup
        txtSaleNotionalValue.TextBox1.Text = Num(I.SaleNotionalValue) : txtPurNotionalValue.TextBox1.Text = Num(I.PurNotionalValue)
        txtMultiPriceSale.TextBox1.Text = YN(I.EnableDefaultSaleMultiPriceList) : Lst(txtDefaultSalePrice, I.DefaultSaleMultiPriceList)
        txtMultiPricePur.TextBox1.Text = YN(I.EnableDefaultPurchaseMultiPriceList) : Lst(txtDefaultPurchasePrice, I.DefaultPurchaseMultiPriceList)
        txtSpCalConfig.TextBox1.Text = YN(I.EnableSPCalConfig)
        txtEnableTagProcessBom.TextBox1.Text = YN(I.EnableTagBomProcessBOM) : txtTagProccessBom.TextBox1.Text = Nm(I.TagBomProcessBOM)
        txtSpcSalesman.TextBox1.Text = YN(I.EnableSalemanCommision)
        ' The item's other aliases (MasterMultiAlias) fill the Multiple Alias grid in their order.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select * From MasterMultiAlias where MasterCode = ? order by AliasCode", 1, ModMasterCode)
        Dim Row As Integer = 0
        ' Loading stops at the end of the aliases or of the grid's rows, whichever comes first, so
        ' aliases beyond the last row are not shown.
        Do While Not Rs.EOF And Row < KpGridMultiAlias.Grid.RowCount
            ' Only v2 is turned from a code into a name. A null v2 becomes "" and then 0, so it
            ' shows blank.
            KpGridMultiAlias.Grid.Rows(Row).SetValues(Rs.Fields("Name").Value, Rs.Fields("v1").Value, Nm(Val(Rs.Fields("v2").Value & "")), Rs.Fields("v3").Value, Rs.Fields("v4").Value, Rs.Fields("v5").Value, Rs.Fields("v6").Value)
            Row += 1 : Rs.MoveNext()
        Loop
    End Sub
End Class
