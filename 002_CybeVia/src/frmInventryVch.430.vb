Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ' Enter on the party of a sale or purchase made against quotations, orders or challans (txtType2) offers that party's
    ' pending ones in the pickers txtType2_Text_Validate shows for the other voucher types: item-wise (frmFetchPendingOrderVch)
    ' when the quotation/order/challan settings pick pending references item-wise, else voucher-wise (frmPendingVch). The picked
    ' lines are loaded, and each adjusts its reference as a working row (method 2) of this voucher, which its save writes.
    Private Sub PendingRef_PartyEntered(ByVal sender As Object, ByVal e As EventArgs) Handles txtParty.Text_Validate
        ' Kind 0 quotations, 1 orders, 2 challans: the picker frmPendingVch lists them as PickOrdQuatChallan 3, 4, 5.
        Dim Kind As Integer = Array.IndexOf(New String() {"Against Quote", "Against Order", "Against Challan"}, txtType2.TextBox1.Text)
        If (InventryVchtype <> 9 And InventryVchtype <> 2) Or Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) > 0 Or Kind < 0 Then Exit Sub
        Dim Rt As ModeTypeRectype.udtRectypeID = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        vchData.Rectype = Rt.newRectypeID : vchData.RectypeAdjustID = Rt.AdjRectypeID
        vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        If Not If(Kind = 2, CheckPendingChallan(vchData.Party, InventryVchtype, ModVchCode, 0, Rt.AdjRectypeID, vchData.VchDate), If(Kind = 1, CheckPendingOrder(vchData.Party, InventryVchtype, ModVchCode, vchData.VchDate, Rt.AdjRectypeID), CheckPendingQuation(vchData.Party, InventryVchtype, ModVchCode, 0, vchData.VchDate, Rt.AdjRectypeID))) Then Exit Sub
        Dim Sale As Boolean = InventryVchtype = 9, Vch As String, Refs As String = "", ItemSrno As String = "", ParaSrno As String = ""
        Dim ItemWise() As Boolean = If(Sale, New Boolean() {ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation, ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder, ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan},
            New Boolean() {ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation, ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder, ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan})
        If ItemWise(Kind) Then
            With frmFetchPendingOrderVch
                .tmpDate = vchData.VchDate : .tmpPartyGrp = Acc.UnderGrp : .openVchType = 3 : .tempvchtype = InventryVchtype
                .temppartycode = vchData.Party : .temprectype = vchData.RectypeAdjustID : .FormID = FormID
                .ShowDialog()
                Vch = .txtVchcode.Text : Refs = .txtRefCode.Text : ItemSrno = .txtItemSrno.Text : ParaSrno = .txtParaSrno.Text
            End With
            frmFetchPendingOrderVch.Dispose()
        Else
            With frmPendingVch
                .RectypeID = vchData.RectypeAdjustID : .tmpPartyGrp = Acc.UnderGrp : .openVchType = 3 : .Vchtype = InventryVchtype
                .PartyCode = vchData.Party : .PickOrdQuatChallan = Kind + 3 : .tmpDate = vchData.VchDate
                .ShowDialog(Me)
                Vch = .TextBox1.Text
            End With
            frmPendingVch.Dispose()
        End If
        If Vch = "" Or Vch = "-11" Then Exit Sub
        Me.Enabled = False
        LoadPendingVchData_Others(Vch, Refs, ItemSrno, ParaSrno)
        ' The loader gives one line for each reference still open, in the order of Refs.
        Dim N As Integer = 0
        For Each Ref As String In Split(Refs, ",")
            If Val(Ref) <= 0 Then Continue For
            If Val(GlobalConstant.KP_Query("Select sum(MainQty) as mq From VchItemRef where refcode = ? and vchcode <> ?", 1, Val(Ref), ModVchCode).Fields("mq").Value & "") = 0 Then Continue For
            With vchData.GridInfo(N)
                GlobalConstant.KP_Query("Insert into VchItemRef (FormID, SrNo, ItemSrno, Method, refcode, rectype, AdjRecType, VchType, PartyCode, ItemCode, MCCode, BinCode, MainQty, AltQty, SubQty) values (?,?,?,2,?,?,?,?,?,?,?,?,?,?,?)", 2,
                    FormID, N, N + 1, Val(Ref), vchData.RectypeAdjustID, vchData.RectypeAdjustID, InventryVchtype, vchData.Party, .ItemCode, .MatCentCode, C_MS.MasterMC2BinDefCode(.MatCentCode), .MainQty, .AltQty, .SubQty)
            End With
            N += 1
        Next
        AgainstInfoSetting()
        ' The form is taken again as the type's own picker does after its load, so the picked lines can be edited (a part taken),
        ' and the next box takes the focus as Enter on the party gives it (the form kept none); the Tab that Enter sends is dropped.
        Me.Enabled = True
        txtParty.StopValidListAfterEnter = True
        If txtSaleType.Visible Then txtSaleType.Focus() Else txtNarration1.Focus()
    End Sub

    ' Save of a quotation, order, challan or indent with its type's Auto Create / Adjust References option on (AutoRefOption): each
    ' item whose quantity its References step left unreferenced (checkAutoCreate_Ref) gets its references (AutoCreateVchRef,
    ' numbered after the voucher, of the RecType its mode and type give) as working rows of this voucher, which its save
    ' writes, so it stays pending for the vouchers made against it.
    Private Sub OrderRef_AutoCreate()
        If Not AutoRefOption() Then Exit Sub
        Dim Rt As ModeTypeRectype.udtRectypeID = ModeTypeRectype.GetVchRectypeID(InventryVchtype, txtMode.TextBox1.Text, txtType2.TextBox1.Text)
        For Each L As TranInvBodyDetails In vchData.GridInfo
            If L.ItemCode <> 0 AndAlso checkAutoCreate_Ref(InventryVchtype, L.ItemCode) Then AutoCreateVchRef(vchData.Party, vchData.MatCent, C_MS.MasterMC2BinDefCode(vchData.MatCent), L.ItemCode,
                C_MS.MasterCode2ParGrpCode(L.ItemCode), Rt.newRectypeID, Rt.AdjRectypeID, vchData.Vchno, ModVchCode, InventryVchtype, vchData.VchDate, FormID)
        Next
    End Sub

    ' The Auto Create / Adjust References option of this voucher type: sale (26) and purchase (27) quotations, sale (12) and
    ' purchase (13) orders, delivery notes (11) and material receipt notes (4) as sale and purchase challans, indents (31).
    Private Function AutoRefOption() As Boolean
        With ConfInventoryVij
            Select Case InventryVchtype
                Case 26 : Return .udtInvSaleQuotationDet.EnableQuotaionRef
                Case 27 : Return .udtInvPurchaseQuotationDet.PQEnableQuotaionRef
                Case 12 : Return .udtInvSaleOrderDet.AutoCreateAdjOrdReference
                Case 13 : Return .udtInvPurchaseOrderDet.POAutoCreateAdjOrdReference
                Case 11 : Return .udtInvSaleChalanDet.AutoCreateAdjChallanRef
                Case 4 : Return .udtInvPurchaseChalanDet.PCAutoCreateAdjChallanRef
                Case 31 : Return .udtInvIndentDet.AutoCreateAdjIndentRef
            End Select
        End With
        Return False
    End Function
End Class
