' Runs two pre-save checks for an inventory voucher. Each reads this form's rows from a temporary
' table keyed by FormID and walks them one record at a time. The first looks for lines whose net
' price exceeds the MRP. The second totals quantities per item and compares the projected stock
' with the item's minimum, reorder and maximum levels. Both set CompInfo.YesNoClick to 0, show a
' shared message form, then read YesNoClick back; each returns True at the first warning that is
' not accepted, after focusing KpGridW1, and later rows are then not checked.
Imports GALRAZO
Imports ADODB
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when a line priced above its MRP gets a warning that is not accepted, and False
    ''' when no such line exists or every warning is accepted. A Yes/No dialog appears when
    ''' SalePriceGreaterMRP is 1; otherwise an OK-only dialog appears when MinimumSalePrice is 2.
    ''' With neither setting, matching rows are walked but nothing is shown and the result stays
    ''' False.
    ''' </summary>
    Private Function vchBeforeSave_ItemMRPPrice_SalePrice_check() As Boolean
        Try
            ' Set first so that the Catch, which swallows any error, leaves False unless True was
            ' already assigned.
            vchBeforeSave_ItemMRPPrice_SalePrice_check = False
            Dim Rst As New Recordset
            ' Quotes in FormID are doubled so the value stays inside the SQL literal. Only rows
            ' priced above their MRP come back, ordered by Srno so the warnings follow grid order.
            Rst = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("SELECT  * from Tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and NetPriceAllUnit > ItemMRP order by Srno ", 1)
            Do Until Rst.EOF
                If GlobalConstant.ConfWarningVij.SalePriceGreaterMRP = 1 Then
                    ' Cleared before the dialog, so a dialog closed without setting it is treated
                    ' as a refusal by the test below.
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo

                    frmMsgYesNo.lblTitle.Text = "Sale Price greater than MRP !"
                    frmMsgYesNo.lblMsg.Text = "Sales Price : " & Rst.Fields("NetPriceAllUnit").Value & " of the at SrNo " & Rst.Fields("SrNo").Value & " is greater then MRP : " & Rst.Fields("ItemMRP").Value & " Would you like to continue ?"
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Either 27 or the untouched 0 stops the check; any other value lets the loop
                    ' move to the next row.
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        vchBeforeSave_ItemMRPPrice_SalePrice_check = True
                        KpGridW1.Focus()
                        Exit Do
                    End If
                ElseIf GlobalConstant.ConfWarningVij.MinimumSalePrice = 2 Then
                    ' Same reset, so after the OK-only form the loop stops unless YesNoClick was
                    ' changed to something other than 0 or 27 while it was open.
                    CompInfo.YesNoClick = 0

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Sale Price greater than MRP !"
                    frmMsgOk.lblMsg.Text = "Sales Price : " & Rst.Fields("NetPriceAllUnit").Value & " of the at SrNo is greater then MRP : " & Rst.Fields("ItemMRP").Value & ""
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        vchBeforeSave_ItemMRPPrice_SalePrice_check = True
                        KpGridW1.Focus()
                        Exit Do
                    End If
                End If
                ' Reached when no dialog stopped the loop, including rows where neither setting
                ' applies.
                Rst.MoveNext()
            Loop
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns True at the first stock-level warning the user does not accept, after focusing
    ''' KpGridW1, and False otherwise. Unlike the price check it has no Try, so errors from the
    ''' queries or conversions reach the caller.
    ''' </summary>
    Private Function vchBeforeSave_ItemMinMaxReord_check() As Boolean
        Dim StkDate As GALRAZO.MasterService.udtStkBalance
        Dim Rst As Recordset
        Dim ItmCRnew As GALRAZO.MasterService.udtItemCriticalLevel
        Dim ItmCRparty As GALRAZO.MasterService.udtItemCriticalLevel
        vchBeforeSave_ItemMinMaxReord_check = False
        Rst = New Recordset
        ' Grid rows are grouped by item name, so an item entered on several lines is checked once
        ' against its summed main and free quantities.
        Rst = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("SELECT GrdTag_ItmName,Min(GrdTag_NetPriceMU ),sum(GrdTag_MainQty) as qty,sum(GrdTag_FreeMU) as Freeqty from Grid1Saleman where  FormID = '" & Replace(FormID, "'", "''") & "' group by GrdTag_ItmName", 1)

        Do Until Rst.EOF
            Dim ItmInfo As GALRAZO.NewMasterService.udtMasterItem
            ' The item name is turned into a code with MasterName2Code before the item details are
            ' loaded as of the voucher date.
            ItmInfo = NewMasterService.LoadItemInfo_Vch(Module_Variables.MasterName2Code(Rst.Fields("GrdTag_ItmName").Value, 6), "", False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            ' StkDate holds the item's balance at the voucher's material centre on the voucher
            ' date; every projection below starts from its StkBalance.
            StkDate = GlobalConstant.C_MS.GetStk_Balance(ItmInfo.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            ' Items without SetCritical skip every level check.
            If ItmInfo.SetCritical = True Then
                ' ItmCRnew holds the levels most checks compare against. For PurRateDiff it is
                ' read for the voucher's party; for PME and every other type it is read for the
                ' material centre. ItmCRparty is read only for PurRateDiff and PME, and only the
                ' PME block at the end reads it, so it is always set in the same pass before use.
                If InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PurRateDiff Then
                    ItmCRnew = GlobalConstant.C_MS.Get_CriticalLevel(ItmInfo.MasterCode, vchData.Party)
                    ItmCRparty = GlobalConstant.C_MS.Get_CriticalLevel(ItmInfo.MasterCode, vchData.MatCent)
                ElseIf InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PME Then
                    ItmCRparty = GlobalConstant.C_MS.Get_CriticalLevel(ItmInfo.MasterCode, vchData.Party)
                    ItmCRnew = GlobalConstant.C_MS.Get_CriticalLevel(ItmInfo.MasterCode, vchData.MatCent)
                Else
                    ItmCRnew = GlobalConstant.C_MS.Get_CriticalLevel(ItmInfo.MasterCode, vchData.MatCent)
                End If
                '''''' For Minimum Level
                If InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.RPT Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PME Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PM Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.RDC Then

                    ' Projected stock is the balance minus the main quantity plus the free
                    ' quantity. For example, balance 50, qty 45 and free 5 give 50 - 45 + 5 = 10,
                    ' which warns when MinQty is 12. A MinQty of 0 disables the check.
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 1 And StkDate.StkBalance - CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) < ItmCRnew.MinQty And ItmCRnew.MinQty > 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' Only an untouched 0 stops the loop here; unlike the price check, 27 lets
                        ' the loop go on.
                        If CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If

                    ' Setting 2 applies the same rule and shows the same Yes/No dialog as setting
                    ' 1.
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 2 And StkDate.StkBalance - CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) < ItmCRnew.MinQty And ItmCRnew.MinQty > 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                End If
                '''''''''''''''''''''For  Reorder Level
                If GlobalConstant.ConfWarningVij.ReorderLevel = 1 And StkDate.StkBalance - CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) < ItmCRnew.ReOrdQty And ItmCRnew.ReOrdQty > 0 And (InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.RPT Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PM Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PME Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.RDC) Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Then
                        KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check = True
                        Exit Do
                    End If
                End If

                ' With setting 2 only RPT and PM are checked. The message drops the question, but
                ' YesNoClick is still read the same way.
                If GlobalConstant.ConfWarningVij.ReorderLevel = 2 And StkDate.StkBalance - CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) < ItmCRnew.ReOrdQty And ItmCRnew.ReOrdQty > 0 And (InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.RPT Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PM) Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 0 Then
                        KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check = True
                        Exit Do
                    End If
                End If
                ''''''''''' For  Maximum Level 
                If InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.StockJournal Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PurRateDiff Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.Purchase Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.RR Or InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.Pur_Int_Process Then
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 1 And StkDate.StkBalance + CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) > ItmCRnew.MaxQty And ItmCRnew.MaxQty > 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                    ' Setting 2 differs from setting 1 only in the message text.
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 2 And StkDate.StkBalance + CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) > ItmCRnew.MaxQty And ItmCRnew.MaxQty > 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level."
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                End If

                ' PME is not in the list above, so its only maximum check uses ItmCRparty, the
                ' levels read for the voucher's party, with the same projection.
                If InventryVchtype = GALRAZO.InventryVoucherUDT.TranInv_type.PME Then
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 1 And StkDate.StkBalance + CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) > ItmCRparty.MaxQty And ItmCRparty.MaxQty > 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                    ' Setting 2 repeats the rule with a message that makes a statement instead of
                    ' asking a question.
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 2 And StkDate.StkBalance + CDbl(Rst.Fields("qty").Value) + CDbl(Rst.Fields("Freeqty").Value) > ItmCRparty.MaxQty And ItmCRparty.MaxQty > 0 Then
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & Rst.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level."
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If CompInfo.YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check = True
                            Exit Do
                        End If
                    End If
                End If

            End If
            ' Reached when no warning stopped the loop, including items without SetCritical.
            Rst.MoveNext()
        Loop
    End Function
End Class
