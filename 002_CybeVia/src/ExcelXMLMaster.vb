' Masters the voucher import from Excel creates on the fly: an item (with its group and units when
' missing) saved the way frmItem saves it.
Module ExcelXMLMaster
    ' MainQty/AltQty/SubQty give the conversion factors as in frmImportExcelAccount (alt = AltQty /
    ' MainQty, sub = AltQty / SubQty; 1 when not given); TaxCategory and MC are names; ParameterDet
    ' marks the item as kept with parameter details. An existing item is left as it is.
    Public Sub CreateItemMaster(ByVal ItemName As String, ByVal ItemGrp As String, ByVal MU As String, ByVal AU As String, ByVal SU As String, ByVal Main_Qty As Double, ByVal Alt_Qty As Double, ByVal Sub_Qty As Double, ByVal HSNCode As String, ByVal AliasName As String, ByVal TaxCategory As String, ByVal MC As String, ByVal ParameterDet As Boolean)
        ItemName = Trim(ItemName & "")
        If ItemName = "" OrElse C_MS.MasterName2Code(ItemName, 6) <> 0 Then Exit Sub
        If Trim(ItemGrp & "") <> "" AndAlso C_MS.MasterName2Code(Trim(ItemGrp), 5) = 0 Then
            Dim G As New GlobalConstant.MasterDetails
            G.Name = Trim(ItemGrp) : G.AliasName = "" : G.B1 = GlobalConstant.MasterYesNo2TrueFalse("N") : G.ParentGrp = 0
            MasterStuctures.SaveAllMaster(G, 5)
        End If
        For Each U In {MU, AU, SU}
            If Trim(U & "") <> "" AndAlso C_MS.MasterName2Code(Trim(U), 8) = 0 Then
                Dim UM As New GlobalConstant.MasterDetails
                UM.Name = Trim(U) : UM.PrintName = Trim(U) : UM.AliasName = ""
                MasterStuctures.SaveAllMaster(UM, 8)
            End If
        Next
        Dim I As New GALRAZO.NewMasterService.udtMasterItem
        I.Name = ItemName : I.PrintName = ItemName : I.AliasName = Trim(AliasName & "")
        I.UnderGrp = C_MS.MasterName2Code(Trim(ItemGrp & ""), 5)
        I.MainUnit = C_MS.MasterName2Code(Trim(MU & ""), 8)
        I.AltUnit = C_MS.MasterName2Code(If(Trim(AU & "") = "", Trim(MU & ""), Trim(AU)), 8)
        I.SubUnit = C_MS.MasterName2Code(If(Trim(SU & "") = "", Trim(MU & ""), Trim(SU)), 8)
        I.AltConFact = If(MU = AU OrElse Main_Qty <= 0, 1, Alt_Qty / Main_Qty)
        I.SubConFact = If(MU <> AU AndAlso AU = SU, I.AltConFact, If(Sub_Qty > 0, Alt_Qty / Sub_Qty, 1))
        I.HSNCodeGST = Trim(HSNCode & "")
        I.TaxCategory = C_MS.MasterName2Code(Trim(TaxCategory & ""), 25)
        I.ParameterDet = ParameterDet
        Dim MCCode As Long = C_MS.MasterName2Code(Trim(MC & ""), 11)
        If MCCode <> 0 Then I.MCName = MCCode : I.SpcDefMC = True
        GALRAZO.MasterConfig.SetItemMaster(I, Nothing, Nothing)
    End Sub
End Module
