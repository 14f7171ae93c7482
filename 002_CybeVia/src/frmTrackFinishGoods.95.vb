Partial Public Class frmTrackFinishGoods
    ' Record type of the finished-goods adjustment this form runs in (it hides the item picker and adjusts job
    ' work for 41, and picks the items from pending finished goods instead).
    Private Enum eAdjustmentRecType
        FinishGoodVch = 41
    End Enum
    Private Enum TRANSACTIONTYPE
        JOB_CHALLAN_IN = 41
    End Enum

    ' Finished goods still pending: VchItemRef rows flagged v6 = 1 (as the job-work path reads them) of other
    ' vouchers, per reference, whose main quantity sums above zero; References is a comma list of refcodes
    ' left out. Item, process (v4), parameters and tracking (t1) come from the reference's rows.
    Friend Shared Function PendingFinishGoods(ByVal VchCode As Long, ByVal References As String) As List(Of String())
        Dim Skip As New List(Of String)(Split(References & "", ","))
        Dim Rows As New List(Of String())
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select refcode, max(refno) as refno, max(itemcode) as itemcode, max(v4) as process, max(t1) as track, max(Para1) as p1, max(Para2) as p2, max(Para3) as p3, max(Para4) as p4, max(Para5) as p5, " &
            "min(DueDate) as dd, sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq From VchItemRef where v6 = 1 and vchcode <> ? group by refcode having sum(MainQty) > 0 order by refcode", 1, VchCode)
        Do While Not Rs.EOF
            Dim Ref As String = CStr(CLng(Val(Rs.Fields("refcode").Value & "")))
            If Not Skip.Contains(Ref) Then
                Dim Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
                Rows.Add(New String() {If(IsDBNull(Rs.Fields("dd").Value), Format(Today, "dd-MMM-yyyy"), Format(Rs.Fields("dd").Value, "dd-MMM-yyyy")), Ref, Rs.Fields("refno").Value & "",
                    C_MS.MasterCode2Name(CLng(Val(Rs.Fields("itemcode").Value & ""))), C_MS.MasterCode2Name(CLng(Val(Rs.Fields("process").Value & ""))), Rs.Fields("track").Value & "",
                    C_MS.MasterParameterCode2Name(Rs.Fields("p1").Value & ""), C_MS.MasterParameterCode2Name(Rs.Fields("p2").Value & ""), C_MS.MasterParameterCode2Name(Rs.Fields("p3").Value & ""),
                    C_MS.MasterParameterCode2Name(Rs.Fields("p4").Value & ""), C_MS.MasterParameterCode2Name(Rs.Fields("p5").Value & ""),
                    Val(Rs.Fields("mq").Value & "").ToString(Inv), Val(Rs.Fields("aq").Value & "").ToString(Inv), Val(Rs.Fields("sq").Value & "").ToString(Inv)})
            End If
            Rs.MoveNext()
        Loop
        Return Rows
    End Function

    ' The pending finished goods not yet in the grid, one line each (item, process, ref. no., tracking, main qty).
    ' Tag: RefNo;ItemName;ProcessName;Para1..5;MainQty;AltQty;SubQty;RefCode;LotNo.
    Private Sub LoadFinishGoodsRef(ByVal List As ListView)
        Dim InGrid As String = "-1"
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Val(R.Cells(GrdTag_Refcode).Value & "") <> 0 Then InGrid &= "," & CLng(Val(R.Cells(GrdTag_Refcode).Value & ""))
        Next
        List.Items.Clear()
        List.Columns.Clear()
        List.View = View.Details
        List.FullRowSelect = True
        For Each H As String In New String() {"Item Name", "Process Name", "Ref No", "Tracking ID", "Main Qty"}
            List.Columns.Add(H, 120)
        Next
        For Each F As String() In PendingFinishGoods(vchcode, InGrid)
            Dim It As ListViewItem = List.Items.Add(F(3))
            It.SubItems.Add(F(4))
            It.SubItems.Add(F(2))
            It.SubItems.Add(F(5))
            It.SubItems.Add(KPQuantityFormat(Val(F(11)), ConfInventoryVij.QtyDecimal))
            It.Tag = Join(New String() {F(2), F(3), F(4), F(6), F(7), F(8), F(9), F(10), KPQuantityFormat(Val(F(11)), ConfInventoryVij.QtyDecimal), KPQuantityFormat(Val(F(12)), ConfInventoryVij.AltQtyDecimal), KPQuantityFormat(Val(F(13)), ConfInventoryVij.SubUnitDecimal), F(1), F(5)}, ";")
        Next
    End Sub

    ' "Columner" when the item's parameters are set up column-wise (its parameter group's own setting, or the
    ' company's when the group has none), else "Normal".
    Private Function GetParameterConfigWindow(ByVal ItemCode As Long) As String
        Dim Grp = MasterStuctures.LoadItemGrpMaster(C_MS.MasterCode2ParGrpCode(ItemCode))
        Dim Setting As Double = If(Grp.ParameterConfigType = 1, Grp.MaintainParaGridSetting, ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting)
        Return If(Setting = 2, "Columner", "Normal")
    End Function
End Class
