' Fills a newly chosen item's data into the voucher grid on the form. LoadNewItem_Grid runs the
' loaders in three waves of thread-pool tasks: A alone first; then C, B, N, 1, 2 and 4 together;
' then 10 alone. Each wave finishes before the next one starts. LoadNewItem_Grid_B is part of the
' middle wave and copies the item master Itm into vchData.GridInfo: extra fields, descriptions,
' item code, stock flag, commission rates and salesman details. All waves share form fields such
' as Itm, vchData and tmpR1, and the calling thread stays blocked until the last wave ends.
Imports System.Data.SqlClient
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO.NewMasterService
Imports GALRAZO.MasterConfig
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.GlobalConstant

Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Every later loader sees what A has set, because of the first wait. The middle six run in
    ''' parallel, so none of them may rely on another's output. 10 starts only after all six have
    ''' finished. An exception in any task is raised here by WaitAll as an AggregateException, and a
    ''' failure in A stops the later waves from starting.
    ''' </summary>
    Private Sub LoadNewItem_Grid()

        Dim TaskA = System.Threading.Tasks.Task.Run(Function() Me.LoadNewItem_Grid_A())
        System.Threading.Tasks.Task.WaitAll(TaskA)

        Dim taskC = System.Threading.Tasks.Task.Run(Function() LoadNewItem_Grid_C())

        Dim TaskB = System.Threading.Tasks.Task.Run(Sub() Me.LoadNewItem_Grid_B())
        Dim TaskN = System.Threading.Tasks.Task.Run(Sub() Me.LoadNewItem_Grid_N())

        Dim Task1 = System.Threading.Tasks.Task.Run(Sub() Me.LoadNewItem_Grid_1())
        Dim Task2 = System.Threading.Tasks.Task.Run(Sub() Me.LoadNewItem_Grid_2())

        Dim Task4 = System.Threading.Tasks.Task.Run(Sub() Me.LoadNewItem_Grid_4())

        System.Threading.Tasks.Task.WaitAll(taskC, TaskB, TaskN, Task1, Task2, Task4)

        Dim Task = System.Threading.Tasks.Task.Run(Function() LoadNewItem_Grid_10())
        System.Threading.Tasks.Task.WaitAll(Task)

    End Sub

    ''' <summary>
    ''' Extra fields and descriptions go to row tmpR1, while the item code, stock flag and
    ''' commission rates go to the grid's current row index. Both must point at the same row for the
    ''' data to land together. This runs on a worker thread next to five other loaders and writes
    ''' the shared fields tmpSpltDiscount, udtAccountSalemanDetail and udtVchSalemanDetail.
    ''' </summary>
    Private Sub LoadNewItem_Grid_B()
        Dim UdtMaster As GALRAZO.MasterConfig.udtMasterSalesMan
        ' And evaluates both sides. The block runs only when the item has a first optional field
        ' value and the voucher series has extra fields enabled.
        If Itm.OptFld1.Length > 0 And VchSer.AddFld = True Then
            'Extra Field =======================================
            'Add Multiple Report type
            ReDim Preserve Me.vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(1)
            ' The ReDim Preserve above sets Info to indexes 0 and 1 and keeps existing entries,
            ' but only Info(0) is filled. A field flagged PickItemInfo goes through Val, so
            ' "12abc" becomes 12 and text with no leading number becomes 0; other fields store the
            ' text as it is.
            If VchSer.udtMasterConfigAddFld.AFields(0).PickItemInfo = True Then
                vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(0).AddfldNumber1 = Val(Itm.OptFld1)
            Else
                vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(0).AddfldNumber1 = Itm.OptFld1
            End If
            If VchSer.udtMasterConfigAddFld.AFields(1).PickItemInfo = True Then
                vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(0).AddfldNumber2 = Val(Itm.OptFld2)
            Else
                vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(0).AddfldNumber2 = Itm.OptFld2
            End If
            If VchSer.udtMasterConfigAddFld.AFields(2).PickItemInfo = True Then
                vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(0).AddfldNumber3 = Val(Itm.OptFld3)
            Else
                vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(0).AddfldNumber3 = Itm.OptFld3
            End If
            '----------------------------------------------------------------

        End If
        vchData.GridInfo(tmpR1).Desc1 = Itm.ItmDesc1
        vchData.GridInfo(tmpR1).Desc2 = Itm.ItmDesc2
        vchData.GridInfo(tmpR1).Desc3 = Itm.ItmDesc3
        vchData.GridInfo(tmpR1).Desc4 = Itm.ItmDesc4
        vchData.GridInfo(tmpR1).Desc5 = Itm.ItmDesc5
        vchData.GridInfo(tmpR1).Desc6 = Itm.ItmDesc6
        vchData.GridInfo(tmpR1).Desc7 = Itm.ItmDesc7
        vchData.GridInfo(tmpR1).Desc8 = Itm.ItmDesc8
        vchData.GridInfo(tmpR1).Desc9 = Itm.ItmDesc9
        vchData.GridInfo(tmpR1).Desc10 = Itm.ItmDesc10
        ' KpGridW1.Grid.CurrentRow is read from the worker thread, so it must not be Nothing and
        ' must not change while LoadNewItem_Grid waits.
        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode = Itm.MasterCode
        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemMaintainStkBalance = Itm.MaintainStk
        ' Empty commission text is replaced by 0, so the Split below yields 0 as the first rate
        ' instead of an empty string.
        If Len(Itm.SaleSaleManCommison) = 0 Then Itm.SaleSaleManCommison = 0
        If Len(Itm.PurSaleManCommison) = 0 Then Itm.PurSaleManCommison = 0

        ' Sales-side voucher types take the item's sale commission and purchase-side types its
        ' purchase commission. Types in neither list leave the row's three commission fields
        ' unchanged. Sales_Invoice_Without_Amount, Auto_Billing_AC, Auto_Send_Order and Open_MT
        ' appear in both lists, and since the first branch wins they take the sale commission.
        If InventryVchtype = GlobalConstant.InventryVchType.DeliveryChallan Or _
       InventryVchtype = GlobalConstant.InventryVchType.Sales_Invoice_or_GST_Invoice_or_GuestCheck Or _
       InventryVchtype = GlobalConstant.InventryVchType.Sales_Order Or _
       InventryVchtype = GlobalConstant.InventryVchType.Proforma_Invoice Or _
       InventryVchtype = GlobalConstant.InventryVchType.Sales_Invoice_Without_Amount Or _
       InventryVchtype = GlobalConstant.InventryVchType.Auto_Billing_AC Or _
       InventryVchtype = GlobalConstant.InventryVchType.Auto_Send_Order Or _
       InventryVchtype = GlobalConstant.InventryVchType.Open_MT Or _
       InventryVchtype = GlobalConstant.InventryVchType.Manufacturing_Journal_MOrder Or _
       InventryVchtype = GlobalConstant.InventryVchType.Manfacturing_Journal_Allocation Then

            'sales commision
            tmpSpltDiscount = Split(Itm.SaleSaleManCommison & _
           "+0+0+0+0+0+0", "+")
            ' The "+0+0+0+0+0+0" padding guarantees at least seven parts, so indexes 0 to 2 always
            ' exist. For example, "2.5+1" becomes "2.5+1+0+0+0+0+0+0", which gives rates 2.5, 1
            ' and 0.
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).SaleManCommision1 = tmpSpltDiscount(0)
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).SaleManCommision2 = tmpSpltDiscount(1)
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).SaleManCommision3 = tmpSpltDiscount(2)

        ElseIf InventryVchtype = GlobalConstant.InventryVchType.Purchase_Order Or _
         InventryVchtype = GlobalConstant.InventryVchType.Quotation_for_Purchase Or _
               InventryVchtype = GlobalConstant.InventryVchType.Auto_Purchase_Order Or _
               InventryVchtype = GlobalConstant.InventryVchType.Open_MR Or _
               InventryVchtype = GlobalConstant.InventryVchType.Purchase_Return Or _
               InventryVchtype = GlobalConstant.InventryVchType.Sales_Invoice_Without_Amount Or _
               InventryVchtype = GlobalConstant.InventryVchType.Auto_Billing_AC Or _
               InventryVchtype = GlobalConstant.InventryVchType.Auto_Send_Order Or _
               InventryVchtype = GlobalConstant.InventryVchType.Open_MT Or _
               InventryVchtype = GlobalConstant.InventryVchType.Purchase_Invoice Or _
               InventryVchtype = GlobalConstant.InventryVchType.GRN_Goods_Received_Note_No_Amount Or _
               InventryVchtype = GlobalConstant.InventryVchType.GRN_Goods_Received_Note_No_Amount Or _
               InventryVchtype = GlobalConstant.InventryVchType.GRN_Goods_Received_Note_with_Amount Or _
               InventryVchtype = GlobalConstant.InventryVchType.Inventory_Journal Or _
               InventryVchtype = GlobalConstant.InventryVchType.Debit_Note Then

            'purchase commision
            tmpSpltDiscount = Split(Itm.PurSaleManCommison & _
           "+0+0+0+0+0+0", "+")
            ' Same padding and split as the sales branch, applied to the purchase commission text.
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).SaleManCommision1 = tmpSpltDiscount(0)
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).SaleManCommision2 = tmpSpltDiscount(1)
            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).SaleManCommision3 = tmpSpltDiscount(2)

        End If
        ' Salesman data is filled only for items with salesman commission enabled. Only
        ' SalesmanName1 is copied from the item into the account detail; slots 2 and 3 keep
        ' whatever udtAccountSalemanDetail already holds.
        If Itm.EnableSalemanCommision = True Then
            'we have arranged multiple salesmn in specific salesman
            udtAccountSalemanDetail.SalesmanName1 = Itm.udtSalemanDetails.SalesmanName1

            If udtAccountSalemanDetail.SalesmanName1 > 0 Then
                udtVchSalemanDetail.SalesmanName1 = Itm.udtSalemanDetails.SalesmanName1
                udtVchSalemanDetail.Mode1 = Itm.udtSalemanDetails.Mode1
            End If
            If udtAccountSalemanDetail.SalesmanName2 > 0 Then
                udtVchSalemanDetail.SalesmanName2 = Itm.udtSalemanDetails.SalesmanName2
                udtVchSalemanDetail.Mode2 = Itm.udtSalemanDetails.Mode2
            End If
            If udtAccountSalemanDetail.SalesmanName3 > 0 Then
                udtVchSalemanDetail.SalesmanName3 = Itm.udtSalemanDetails.SalesmanName2
                udtVchSalemanDetail.Mode3 = Itm.udtSalemanDetails.Mode3
            End If

            'salesaman 1
            If udtAccountSalemanDetail.SalesmanName1 > 0 Then
                ' For each slot with a positive salesman code, SpecifySalesman is set only when
                ' ModVchCode is zero, and the name and mode are taken from the account detail. The
                ' rate comes from LoadSalesMan for that salesman and this item, formatted to two
                ' decimals. The commission amount is set to "0.00" because no amount is worked out
                ' here.
                If ModVchCode = 0 Then
                    udtVchSalemanDetail.SpecifySalesman1 = True
                End If
                udtVchSalemanDetail.SalesmanName1 = udtAccountSalemanDetail.SalesmanName1
                udtVchSalemanDetail.Mode1 = udtAccountSalemanDetail.Mode1
                UdtMaster = GlobalConstant.C_MConfig.LoadSalesMan(udtVchSalemanDetail.SalesmanName1, Itm.MasterCode, True)
                udtVchSalemanDetail.Commission1 = KPCurrencyFormat(UdtMaster.Commision, 2)

                udtVchSalemanDetail.CommissionAmt1 = "0.00"

            End If
            'salesaman 2
            If udtAccountSalemanDetail.SalesmanName2 > 0 Then
                ' Slot 2 follows the same steps as slot 1, using SalesmanName2 and Mode2.
                If ModVchCode = 0 Then
                    udtVchSalemanDetail.SpecifySalesman2 = True
                End If
                udtVchSalemanDetail.SalesmanName2 = udtAccountSalemanDetail.SalesmanName2
                udtVchSalemanDetail.Mode2 = udtAccountSalemanDetail.Mode2
                UdtMaster = GlobalConstant.C_MConfig.LoadSalesMan(udtVchSalemanDetail.SalesmanName2, Itm.MasterCode, True)
                udtVchSalemanDetail.Commission2 = KPCurrencyFormat(UdtMaster.Commision, 2)

                udtVchSalemanDetail.CommissionAmt2 = "0.00"
            End If
            'salesaman 3
            If udtAccountSalemanDetail.SalesmanName3 > 0 Then
                ' Slot 3 follows the same steps. A code of zero or below leaves that slot's
                ' earlier values as they were.
                If ModVchCode = 0 Then
                    udtVchSalemanDetail.SpecifySalesman3 = True
                End If

                udtVchSalemanDetail.SalesmanName3 = udtAccountSalemanDetail.SalesmanName3
                udtVchSalemanDetail.Mode3 = udtAccountSalemanDetail.Mode3
                UdtMaster = GlobalConstant.C_MConfig.LoadSalesMan(udtVchSalemanDetail.SalesmanName3, Itm.MasterCode, True)
                udtVchSalemanDetail.Commission3 = KPCurrencyFormat(UdtMaster.Commision, 2)

                udtVchSalemanDetail.CommissionAmt3 = "0.00"
            End If
        End If

    End Sub

End Class
