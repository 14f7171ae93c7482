' Records the user-defined parameter values of one row of the consumed-items grid in the
' VchItemParameterDetails table, keyed by the form, the row's 1-based item serial and the row's
' first bin. The row index is normalised first. The item's parameter group and its configuration
' then decide which of up to five parameter cells are stored as coded references and which as
' plain text. The item's price info is loaded with a sale or purchase price mode chosen by the
' voucher type. The old record for the same key is deleted before the new one is inserted, so
' repeated calls replace it rather than add to it; sales-side types store the three quantities
' negated, purchase-side types as entered.
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT.GenralConstantsVch
Imports GALRAZO.InventryVoucherUDT
Imports ADM = Microsoft.Office.Interop.Access.Dao
Imports ADODB
Imports GALRAZO.AccountVoucherUDT
Imports GALRAZO.ConfigurationInfo
Imports Microsoft.Office.Interop
Imports System
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports WBCXCLib
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Data.DataTable
Imports System.Management
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
      ''' <summary>
      ''' Takes a 0-based row index of KpGridConsumed, optionally offset by 1000, and reads both the
      ''' grid row and vchData.GridInfoConsumed at that same index, so the two must describe the
      ''' same item when this is called.
      ''' </summary>
      Private Sub InsertParameterSaleGrid_Consumed(ByVal ItemGridSrno As Integer)
        ' Any runtime error, such as a bad row index, a failed query or a bad value in an
        ' arithmetic step, jumps to the empty handler at the end, so the method stops quietly and
        ' the caller gets no signal.
        On Error GoTo errlle
        Dim itmInfo As NewMasterService.udtMasterItem
        ' Callers may pass the index plus 1000: 1003 and 3 both address row 3, while 0 to 999 pass
        ' through unchanged.
        If ItemGridSrno >= 1000 Then
            ItemGridSrno = ItemGridSrno - 1000
        End If
        ' When none of the five parameter columns is visible for this row there is nothing to
        ' record, so nothing is deleted or inserted.
        If KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para1).Visible = False And _
            KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para2).Visible = False And _
            KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para3).Visible = False And _
            KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para4).Visible = False And _
            KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para5).Visible = False Then Exit Sub
        Dim rsTemp As ADODB.Recordset : rsTemp = New ADODB.Recordset
        Dim Count As Integer = ItemGridSrno
        Dim ParaName(5) As String
        ' The item's parameter group picks the configuration. A group whose ParameterConfigType is
        ' 0 is replaced by -1, so LoadConfigParameter and MasterParaName2Code below both receive
        ' -1 instead of the group code.
        Dim codeOfParaG As Long = C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(ItemGridSrno).ItemCode)
        Dim itmGrp As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(codeOfParaG)
        If itmGrp.ParameterConfigType = 0 Then codeOfParaG = -1

        ' Without PickItemdetails, the purchase voucher reference passed to LoadItemInfo_Vch is
        ' forced to 0.
        If udtPurchaseVch_Det.PickItemdetails = False Then udtPurchaseVch_Det.PurVchCode = 0

        ' Sales-side types load item info with the sale multi-price-list mode and the
        ' purchase-side list uses the purchase mode. For a voucher type in neither list, itmInfo
        ' keeps its default values, and its MainSalePrice still feeds the insert below.
        If InventryVchtype = _Sales Or InventryVchtype = _ProFormaSales Or InventryVchtype = _EcommerceSales Or InventryVchtype = _DeliveryNote Or InventryVchtype = _RejectionIn Or InventryVchtype = _MSale Or InventryVchtype = _SaleRet Then
            itmInfo = NewMasterService.LoadItemInfo_Vch(CLng(vchData.GridInfoConsumed(ItemGridSrno).ItemCode), ListMastersConsumed.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, CType(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst), DataGridViewCell).Value, _
              GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
        ElseIf InventryVchtype = _Purchase Or InventryVchtype = _ProFormaPurchase Or InventryVchtype = _Order Or InventryVchtype = _POrder Or InventryVchtype = _SaleOrder Or InventryVchtype = _PSaleOrder Or InventryVchtype = _PurchaseQuote Or InventryVchtype = _SaleQuote Or InventryVchtype = _PurchaseRequest _
        Or InventryVchtype = _SaleRequest Or InventryVchtype = _PurchaseChallan Or InventryVchtype = _PurchaseRet Then
            itmInfo = NewMasterService.LoadItemInfo_Vch(CLng(vchData.GridInfoConsumed(ItemGridSrno).ItemCode), ListMastersConsumed.TextBox1.Text, True, vchData.Party, vchData.VchType, vchData.VchDate, CType(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMultiPriceLst), DataGridViewCell).Value, _
              GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice)
        End If


        ' ConfigParam is a form-level field. SrNo gives how many parameter slots are in use, and
        ' PredefineN = 1 marks slot N as a value taken from a master list.
        ConfigParam = C_Config.LoadConfigParameter(codeOfParaG)
     
        ' Slot i maps to column GrdTag_Para(i+1). A predefined slot stores the prefix @#@#@#
        ' followed by the code found for the cell's text at parameter position i+1 of the group;
        ' other slots store the cell value as is. Slots at or beyond SrNo stay unset, e.g. SrNo =
        ' 2 fills only ParaName(0) and ParaName(1).
        For i As Integer = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                ParaName(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para1).Value, 1, , codeOfParaG)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                ParaName(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para2).Value, 2, , codeOfParaG)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                ParaName(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para3).Value, 3, , codeOfParaG)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                ParaName(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para4).Value, 4, , codeOfParaG)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                ParaName(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para5).Value, 5, , codeOfParaG)
            Else


                If i = 0 Then
                    ParaName(i) = KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para1).Value
                ElseIf i = 1 Then
                    ParaName(i) = KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para2).Value
                ElseIf i = 2 Then
                    ParaName(i) = KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para3).Value
                ElseIf i = 3 Then
                    ParaName(i) = KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para4).Value
                ElseIf i = 4 Then
                    ParaName(i) = KpGridConsumed.Grid.Rows(Count).Cells(GrdTag_Para5).Value
                End If
            End If
        Next
        ' Single quotes are doubled because the five values are embedded inside single-quoted
        ' literals of the insert statement. Element 5 of the array is never used.
        For j As Integer = 0 To 4
            ParaName(j) = Replace(ParaName(j), "'", "''")
        Next
        ' Removes the earlier record for this form, 1-based item serial and first bin, so the
        ' insert that follows replaces it rather than adding a second one. Row index 2 is stored
        ' as ItemSrno 3.
        rsTemp = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and ItemSrno = " & ItemGridSrno + 1 & " and  bincode  = " & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin, 1)
        ' Sales-side types, which here include SaleOrder, write MainQty, AltQty and SubQty
        ' multiplied by -1, so a quantity of 5 is stored as -5. These cells are multiplied
        ' directly, so a non-numeric cell raises an error and ends the method through the handler.
        ' The VALUES list is positional, so its order has to follow the table's columns. The
        ' voucher date fills both date pairs, and MainSalePrice fills three consecutive price
        ' columns.
        If InventryVchtype = _Sales Or InventryVchtype = _ProFormaSales Or InventryVchtype = _EcommerceSales Or InventryVchtype = _DeliveryNote Or InventryVchtype = _RejectionIn Or InventryVchtype = _MSale Or InventryVchtype = _SaleRet Or InventryVchtype = _SaleOrder Then
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & ",0,''," & _
            "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfoConsumed(ItemGridSrno).ItemCode & " ," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & 0 & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & "," & ItemGridSrno + 1 & " , " & 1 & ", " & _
            KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value * -1 & ", " & _
             Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", " & KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value * -1 & " , " & Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value) & " , " & KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value * -1 & ", " & Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value) & " , " & Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMRP).Value) & ", " & itmInfo.MainSalePrice & ", " & itmInfo.MainSalePrice & ", " & itmInfo.MainSalePrice & ", '' , '" & ParaName(0) & "', '" & ParaName(1) & "', '" & ParaName(2) & "', '" & ParaName(3) & "', '" & ParaName(4) & "', " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , 0 , 0 , " & Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value) & " , '', 0, '', 1 , " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", 0, " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & _
            Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & 0 & ",0,0," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & ",'','','') ", 1)
        ElseIf InventryVchtype = _Purchase Or InventryVchtype = _ProFormaPurchase Or InventryVchtype = _Order Or InventryVchtype = _POrder Or InventryVchtype = _PSaleOrder Or InventryVchtype = _PurchaseQuote Or InventryVchtype = _SaleQuote Or InventryVchtype = _PurchaseRequest _
         Or InventryVchtype = _SaleRequest Or InventryVchtype = _PurchaseChallan Or InventryVchtype = _PurchaseRet Then
            ' Purchase-side types store the quantities as entered, each passed through Val, so
            ' text that does not start with a number becomes 0 instead of raising an error. The
            ' rest of the list matches the sales insert. Voucher types in neither list get the
            ' delete above but no insert.
            rsTemp = C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & ",0,''," & _
            "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & vchData.GridInfoConsumed(ItemGridSrno).ItemCode & " ," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & 0 & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & "," & ItemGridSrno + 1 & " , " & 1 & ", " & _
              Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value) & ", " & _
               Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", " & _
               Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value) & " , " & _
               Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceAU).Value) & " , " & _
               Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value) & ", " & _
               Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceSU).Value) & " , " & _
               Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ItemMRP).Value) & ", " & _
               itmInfo.MainSalePrice & ", " & itmInfo.MainSalePrice & ", " & itmInfo.MainSalePrice & ", '' , '" & ParaName(0) & "', '" & ParaName(1) & "', '" & ParaName(2) & "', '" & ParaName(3) & "', '" & ParaName(4) & "', " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , 0 , 0 , " & Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_NetAmt).Value) & " , '', 0, '', 1 , " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & ", 0, " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & _
            Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , " & Val(KpGridConsumed.Grid.Rows(ItemGridSrno).Cells(GrdTag_ListPriceMU).Value) & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & _
            Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & 0 & ",0,0," & vchData.GridInfoConsumed(ItemGridSrno).MatCentCode & "," & vchData.GridInfoConsumed(ItemGridSrno).udtVchItemMCBinRef(0).Bin & ",'','','') ", 1)
        End If

        ' Exit Sub keeps the normal path from running into the error label below.
        Exit Sub
errlle:
    End Sub
End Class
