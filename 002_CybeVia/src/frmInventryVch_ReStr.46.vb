' Fills in the current grid row of this voucher form after the user names an item in ListMasters,
' then records that item in table tran2. It first seeds the row's price-list cell from the
' voucher. For sale-side and purchase-side voucher types, when the matching multi-price setting is
' on with option 1, it picks a price list either through the modal frmVchMultiPriceLst or from a
' default. It then loads the item's details through NewMasterService.LoadItemInfo_Vch, choosing
' the arguments by voucher type and by the mode text in txtMode, and builds an INSERT from
' column/value pairs. The price-list step must come before the detail load, because every detail
' load reads the price-list cell of the current row back as an argument.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Object
Imports AxWBCXCLib
Imports GlobalConstant
Imports ConfigWindow
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    Private Sub cvsetNewItem()

        ' Item record that each branch below refills; when several branches match, the one that
        ' runs last decides the values written to tran2.
        Dim od As NewMasterService.udtMasterItem

        ' Shared by both loops that build the INSERT, once for column names and once for values.
        Dim ColIdx As Integer

        ' Holds one column/value pair at a time while the INSERT text is assembled.
        Dim strtemp6_ As NewGlobalConstant.Galaxy
        Dim lstGalaxy As List(Of NewGlobalConstant.Galaxy)
        Dim strInsertQuery As String
        Dim MasterItem_Name(4) As String 'For Collecting Prefix and Sufix with Master Name
        Dim MasterItem_Alias(4) As String


        ' ClearSelection removes highlighted cells but leaves CurrentRow in place. Every write
        ' below goes through CurrentRow.Index, so CurrentRow must be set when this method is
        ' called.
        KpGridW1.Grid.ClearSelection()


        ' The alias cell takes the raw text typed in ListMasters. The later lookups turn that same
        ' text into an item code.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Alias).Value = ListMasters.TextBox1.Text
        ' Seeds the price-list cell with the voucher-level list. If no branch below picks a list,
        ' this is the value the detail loads pass on, for example when multi-price is off or the
        ' option is not 1.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst


        'Load Sale first
        If InventryVchtype = enuVchType.Sales _
        Or InventryVchtype = enuVchType.Job_Work_Receipt _
        Or InventryVchtype = enuVchType.Sale_Gst_InterState _
        Or InventryVchtype = enuVchType.DeliveryChallanCash _
        Or InventryVchtype = enuVchType.DeliveryChallanCredit _
        Or InventryVchtype = enuVchType.Sales_Manufucturing _
        Or InventryVchtype = enuVchType.ConsumptionVoucher _
        Or InventryVchtype = enuVchType.SaleReturns _
        Or InventryVchtype = enuVchType.SaleReturns _
        Or InventryVchtype = enuVchType.SaleReturns _
        Or InventryVchtype = enuVchType.Sale_Gst_InterState _
        Or InventryVchtype = enuVchType.DeliveryChallanCash _
        Or InventryVchtype = enuVchType.DeliveryChallanCredit _
        Or InventryVchtype = enuVchType.Sales_Manufucturing _
        Or InventryVchtype = enuVchType.ConsumptionVoucher _
        Or InventryVchtype = enuVchType.SaleReturns _
        Or InventryVchtype = enuVchType.STMSales _
        Then
            ' Sale-side price-list choice happens only when the multi-price list is enabled and
            ' the option equals 1. Any other option leaves the cell as seeded above.
            If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True Then
                If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 1 Then
                    ' An early item load whose result is read only for its default-sale-price-list
                    ' flag and value. The later detail load replaces od.
                    od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, False, 0, enuVchType.Sales, Nothing, 0, False, 0, False, False, 201, "", "", "", 1)
                    ' With an item default, that default becomes the starting list. Without one,
                    ' the voucher's own list is used instead.
                    If od.EnableDefaultSaleMultiPriceList = True Then
                        ' When the price-list name column is hidden, the user picks in the dialog.
                        ' When it is shown, the default is applied without asking.
                        If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                            frmVchMultiPriceLst.ItemMultiPriceLst = od.DefaultSaleMultiPriceList
                            frmVchMultiPriceLst.SalePurType = enuVchType.Sales
                            ' ShowDialog blocks until the dialog closes, so the reads below see
                            ' the user's final selection.
                            frmVchMultiPriceLst.ShowDialog(Me)

                            ' The dialog's SelectedIndex is read before Dispose at the end of this
                            ' block, while its controls still exist. If nothing was chosen the
                            ' index is -1, which also clears the selection in this form's list on
                            ' the next line.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            ' Copies the index into this form's own txtFindIDPostion list so its
                            ' Text supplies the name. For example, index 2 stores 2 in the list
                            ' cell and the third entry of this form's list in the name cell.
                            txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            frmVchMultiPriceLst.Dispose()
                        Else
                            If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = True Then
                                ' Visible-column path: the item default is applied to this form's
                                ' list and both cells without showing the dialog.
                                txtFindIDPostion.ListBox1.SelectedIndex = od.DefaultSaleMultiPriceList
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = od.DefaultSaleMultiPriceList
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            End If
                        End If

                    Else
                        ' The item has no enabled default sale list, so the dialog starts from the
                        ' voucher-level list instead.
                        If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                            frmVchMultiPriceLst.ItemMultiPriceLst = vchData.ItemMultiPriceLst
                            frmVchMultiPriceLst.SalePurType = enuVchType.Sales
                            frmVchMultiPriceLst.ShowDialog(Me)

                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            frmVchMultiPriceLst.Dispose()
                        Else
                            If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = True Then
                                ' Visible-column path without an item default: the voucher-level
                                ' list index is applied directly.
                                txtFindIDPostion.ListBox1.SelectedIndex = vchData.ItemMultiPriceLst
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            End If
                        End If
                    End If
                End If
            End If
            'Load Purchase Item Details
        ElseIf InventryVchtype = enuVchType.PurchaseGst_InterState _
            Or InventryVchtype = enuVchType.PurchaseGst_WithInState _
            Or InventryVchtype = enuVchType.Debit_Note_PurRate _
            Or InventryVchtype = enuVchType.Debit_Note_SaleRate _
            Or InventryVchtype = enuVchType.DeliveryChallanCash _
            Or InventryVchtype = enuVchType.DeliveryChallanCredit _
            Or InventryVchtype = enuVchType.Sales_Manufucturing _
            Or InventryVchtype = enuVchType.ConsumptionVoucher _
            Or InventryVchtype = enuVchType.DeliveryChallanCash _
            Or InventryVchtype = enuVchType.DeliveryChallanCredit _
            Or InventryVchtype = enuVchType.Sales_Manufucturing _
            Or InventryVchtype = enuVchType.ConsumptionVoucher _
            Or InventryVchtype = enuVchType.Transfer_Din_Inward _
            Or InventryVchtype = enuVchType.Job_New _
            Or InventryVchtype = enuVchType.Job_New _
            Or InventryVchtype = enuVchType.BomProduction _
            Or InventryVchtype = enuVchType.STMPurchase _
            Or InventryVchtype = enuVchType.STMPurchase _
            Or InventryVchtype = enuVchType.BomProduction _
            Or InventryVchtype = enuVchType.STMPurchase _
            Or InventryVchtype = enuVchType.AvergaPriceJournal _
            Then


            ' Purchase-side counterpart of the sale block. It reads the PurPriceMode settings and
            ' item purchase defaults, and resets tmptestEnter_ProcessComplete just before the
            ' first dialog.
            If (ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True) Then
                If (ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 1) Then
                    od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, False, 0, enuVchType.Sales, Nothing, 0, False, 0, False, False, 201, "", "", "", 1)


                    ' The item's purchase default decides whether the dialog starts from
                    ' od.DefaultPurchaseMultiPriceList or from the voucher-level list.
                    If (od.EnableDefaultPurchaseMultiPriceList = True) Then
                        If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then

                            'Show Multi Price List
                            tmptestEnter_ProcessComplete = False
                            frmVchMultiPriceLst.ItemMultiPriceLst = od.DefaultPurchaseMultiPriceList
                            ' Every purchase-side type in this branch opens the dialog as
                            ' PurchaseGst_InterState, whatever the actual voucher type.
                            frmVchMultiPriceLst.SalePurType = enuVchType.PurchaseGst_InterState
                            frmVchMultiPriceLst.ShowDialog(Me)


                            ' Same read-before-Dispose order as the sale side. The chosen index
                            ' goes into the list cell, and the matching name comes from this
                            ' form's list.
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            frmVchMultiPriceLst.Dispose()
                        Else
                            If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then
                                txtFindIDPostion.ListBox1.SelectedIndex = od.DefaultPurchaseMultiPriceList
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = od.DefaultSaleMultiPriceList
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            End If
                        End If
                    Else
                        ' No enabled purchase default: the dialog starts from the voucher-level
                        ' list.
                        If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = False Then

                            'Show Multi Price List

                            frmVchMultiPriceLst.ItemMultiPriceLst = vchData.ItemMultiPriceLst
                            frmVchMultiPriceLst.SalePurType = enuVchType.PurchaseGst_InterState
                            frmVchMultiPriceLst.ShowDialog(Me)


                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            txtFindIDPostion.ListBox1.SelectedIndex = frmVchMultiPriceLst.txtFindIDPostion.ListBox1.SelectedIndex
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            frmVchMultiPriceLst.Dispose()
                        Else
                            If KpGridW1.Grid.Columns(GrdTag_ItemMultiPriceName).Visible = True Then
                                ' Visible-column path: the voucher-level list is applied without
                                ' the dialog.
                                txtFindIDPostion.ListBox1.SelectedIndex = vchData.ItemMultiPriceLst
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst
                                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                            End If
                        End If
                    End If
                End If
            End If

        End If


        ' When picking the last purchase price is off, PurVchCode is zeroed so the loads below
        ' receive 0 instead of an earlier voucher code. This changes shared MasterStuctures state,
        ' and the change outlasts this call.
        If MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice = False Then
            MasterStuctures.udtPurchaseVch_Det.PurVchCode = 0
        End If

        'Load Sales Item Datails
        If InventryVchtype = enuVchType.Sales _
        Or InventryVchtype = enuVchType.STMSales _
        Or InventryVchtype = enuVchType.Sale_Gst_InterState _
        Or InventryVchtype = enuVchType.SaleReturns _
        Or InventryVchtype = enuVchType.Sale_Gst_InterState _
        Or InventryVchtype = enuVchType.DeliveryChallanCash _
        Or InventryVchtype = enuVchType.DeliveryChallanCredit _
        Or InventryVchtype = enuVchType.Sales_Manufucturing _
        Or InventryVchtype = enuVchType.ConsumptionVoucher _
        Or InventryVchtype = enuVchType.SaleReturns _
        Then
            ' Sale-side detail load. It passes party, voucher type, date, the price-list index now
            ' in the current row, and the sale multi-price flag.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        ElseIf InventryVchtype = enuVchType.PurchaseGst_InterState _
        Or InventryVchtype = enuVchType.PurchaseGst_WithInState _
        Or InventryVchtype = enuVchType.Debit_Note_PurRate _
        Or InventryVchtype = enuVchType.Debit_Note_SaleRate _
        Or InventryVchtype = enuVchType.AvergaPriceJournal _
        Or InventryVchtype = enuVchType.BomProduction _
        Or InventryVchtype = enuVchType.STMPurchase _
        Or InventryVchtype = enuVchType.BomProduction _
        Or InventryVchtype = enuVchType.STMPurchase _
        Then
            ' Purchase-side detail load. It is the same call as the sale side but passes the
            ' purchase multi-price flag.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        End If

        'Legacy work with Sales Item
        If InventryVchtype = enuVchType.Sales_Manufucturing _
        Or InventryVchtype = enuVchType.ConsumptionVoucher _
        Or InventryVchtype = enuVchType.Debit_Note_PurRate _
        Or InventryVchtype = enuVchType.Debit_Note_SaleRate Then
            ' Runs after the two blocks above, so for these four types it replaces the od loaded
            ' there. It also passes True and the voucher's material centre in place of False and
            ' 201.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent, "", "", "", 1)
        End If
        ''Legacy work with Purchased Item
        If (InventryVchtype = enuVchType.Job_Work_Receipt Or InventryVchtype = enuVchType.Transfer_Din_Inward Or InventryVchtype = enuVchType.Job_New) _
           And (txtMode.TextBox1.Text = "RGP - Returnable Goods" Or txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Or txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received after Job Work") Then

            ' For these three types the mode text chooses the load, and it must match exactly,
            ' including case and spacing. For the returnable and job-work modes, Job_Work_Receipt
            ' takes the sale multi-price flag and the other two take the purchase flag; both pass
            ' the material centre.
            If InventryVchtype = enuVchType.Job_Work_Receipt Then
                ' Job_Work_Receipt in a returnable or job-work mode keeps its own voucher type but
                ' uses the sale price-list flag.
                od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent, "", "", "", 1)
            ElseIf InventryVchtype = enuVchType.Transfer_Din_Inward Or InventryVchtype = enuVchType.Job_New Then
                ' Transfer_Din_Inward and Job_New in those modes use the purchase price-list flag.
                od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent, "", "", "", 1)
            End If

        ElseIf InventryVchtype = enuVchType.Job_Work_Receipt And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
            ' A sales or sales-return challan is looked up as if it were an ordinary Sales
            ' voucher.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, enuVchType.Sales, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        ElseIf InventryVchtype = enuVchType.Job_Work_Receipt And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
            ' A purchase or purchase-return challan is looked up as a PurchaseGst_InterState
            ' voucher with the purchase price-list flag.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, enuVchType.PurchaseGst_InterState, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        ElseIf (InventryVchtype = enuVchType.Transfer_Din_Inward Or InventryVchtype = enuVchType.Job_New Or InventryVchtype = enuVchType.Job_New) And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
            ' The same purchase-challan treatment applied to Transfer_Din_Inward and Job_New.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, enuVchType.PurchaseGst_InterState, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        ElseIf (InventryVchtype = enuVchType.Transfer_Din_Inward Or InventryVchtype = enuVchType.Job_New Or InventryVchtype = enuVchType.Job_New) And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
            ' The same sales-challan treatment applied to Transfer_Din_Inward and Job_New.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, enuVchType.Sales, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        ElseIf InventryVchtype = enuVchType.Job_Work_Receipt Then
            ' Any other mode text: Job_Work_Receipt falls back to its own voucher type with the
            ' sale price-list flag.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        ElseIf InventryVchtype = enuVchType.Transfer_Din_Inward Or InventryVchtype = enuVchType.Job_New Or InventryVchtype = enuVchType.Job_New Then
            ' Any other mode text: Transfer_Din_Inward and Job_New fall back to their own voucher
            ' type with the purchase price-list flag.
            od = NewMasterService.LoadItemInfo_Vch(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), ListMasters.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, MasterStuctures.udtPurchaseVch_Det.PurVchCode, MasterStuctures.udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

        End If


        ' Keeps the resolved item code on the form after this method returns.
        tmpItem_Code = od.MasterCode
        ' DoEvents processes queued window messages here, so other event handlers of the form can
        ' run before the row is inserted.
        Application.DoEvents()
        ' Each Galaxy pairs a column name with literal text that is pasted into the SQL unchanged.
        ' Values must therefore already be in SQL form when added.
        lstGalaxy = New List(Of NewGlobalConstant.Galaxy)
        strInsertQuery = ""

        ' String and numeric values go through KP_StringValue or KP_LongValue to get their literal
        ' text. TranType and ItemCode are added as given.
        lstGalaxy.Add(New NewGlobalConstant.Galaxy("FormID", NewGlobalConstant.KP_StringValue(FormID)))
        ' SrNo is always written as 0 by this method.
        lstGalaxy.Add(New NewGlobalConstant.Galaxy("SrNo", NewGlobalConstant.KP_LongValue(0)))
        lstGalaxy.Add(New NewGlobalConstant.Galaxy("SeriesCode", NewGlobalConstant.KP_LongValue(vchData.SeriesCode)))
        lstGalaxy.Add(New NewGlobalConstant.Galaxy("TranType", InventryVchtype))

        lstGalaxy.Add(New NewGlobalConstant.Galaxy("ItemCode", od.MasterCode))

        ' Dates use the #...# literal form of Access-style SQL with a two-digit day, month
        ' abbreviation and four-digit year. The month abbreviation comes from the current culture.
        lstGalaxy.Add(New NewGlobalConstant.Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        lstGalaxy.Add(New NewGlobalConstant.Galaxy("VchDualDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
        lstGalaxy.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue(vchData.Vchno)))

        lstGalaxy.Add(New NewGlobalConstant.Galaxy("ItemName", NewGlobalConstant.KP_StringValue(od.Name)))

        lstGalaxy.Add(New NewGlobalConstant.Galaxy("ItemGrpName", NewGlobalConstant.KP_StringValue(od.UnderGrpName)))

        lstGalaxy.Add(New NewGlobalConstant.Galaxy("MCName", NewGlobalConstant.KP_StringValue(od.MatCentreName)))

        strInsertQuery = ""
        ' The column list comes first, in lstGalaxy order, followed by a values list in the same
        ' order.
        strInsertQuery = strInsertQuery & "Insert into  tran2 ("

        ' A comma goes before every entry except the first. With the ten pairs this yields
        ' "(FormID,SrNo,...,MCName)".
        For ColIdx = 0 To lstGalaxy.Count - 1
            strtemp6_ = lstGalaxy.Item(ColIdx)
            If ColIdx > 0 Then strInsertQuery = strInsertQuery & ","
            strInsertQuery = strInsertQuery & strtemp6_.ColumnName
            strtemp6_ = Nothing
        Next ColIdx

        strInsertQuery = strInsertQuery & ") values ("
        ColIdx = 0
        ' Walks the same list in the same order, so the Nth value lines up with the Nth column
        ' named above.
        For ColIdx = 0 To lstGalaxy.Count - 1
            strtemp6_ = lstGalaxy.Item(ColIdx)
            If ColIdx > 0 Then strInsertQuery = strInsertQuery & ","
            strInsertQuery = strInsertQuery & strtemp6_.ColumnValue
            strtemp6_ = Nothing
        Next ColIdx

        strInsertQuery = strInsertQuery & " )"
        ' The whole statement goes out as a single string, so any value text that breaks the SQL
        ' fails the whole insert.
        C_EQ.RunTmpSqlQueryExecute(strInsertQuery, 1)

    End Sub

End Class
