' Checks an inventory voucher before it is saved and shows a dialog when a rule fails: bin
' quantities that do not match grid rows, item or bin stock that would go negative, and net prices
' below an item's minimum. Both functions read the rows staged for this form from the working
' tables tran2, vchbinitem, Grid1Saleman and VchBinItem, filtered by the form's FormID. Each check
' follows the same path: reset CompInfo.YesNoClick, show frmMsgYesNo or frmMsgOk, then read
' YesNoClick again. A result of True means a check failed, and focus has been moved back to
' KpGridW1.
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs four checks in a fixed order and returns True at the first one that stops: bin quantity
    ''' matching, sales-return stock, grid stock per item and location, and bin stock. It returns
    ''' False only when every row passes or the user chooses to continue at each prompt.
    ''' </summary>
    Private Function vchBeforeSave_ItemNegativeStk_check() As Boolean
        vchBeforeSave_ItemNegativeStk_check = False
        ' If no voucher type branch below matches, rs stays this unopened recordset, and the State
        ' test at the next check skips the bin match.
        Dim rs As New ADODB.Recordset
        Dim StkBalance As MasterService.udtStkBalance
        ' Adds each grid row's quantity (mainqty + FreeMU) to its bin quantity. gridsrno - 1 lines
        ' up with srno, and only rows under 1000 count. Any srno whose total is not zero is a
        ' mismatch, and top 1 keeps only the first one. For a sale, the bin quantity is negated: a
        ' row with mainqty 5 and FreeMU 1 balances against a bin v1 of 6, since 6 - 6 = 0, but a
        ' bin v1 of 4 leaves 2 and the row is reported.
        If InventryVchtype = enmVoucherType.InventorySale Then
            rs = C_EQ.RunTmpSqlQueryReturn("select top 1 srno,sum(mfqty)  as mqty  from (select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno < 1000 union all select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0", 1)
        ElseIf InventryVchtype = enmVoucherType.SalesReeturn Or InventryVchtype = enmVoucherType.InventoryScheme Or InventryVchtype = enmVoucherType.InventorySchemeWC Or InventryVchtype = enmVoucherType.SalesOrder Or InventryVchtype = enmVoucherType.SalesOrderCancel Or InventryVchtype = enmVoucherType.DeliveryChallan Or InventryVchtype = enmVoucherType.Quotation Or InventryVchtype = enmVoucherType.RequestQuotation Then
            ' Here v1 is added without negation, so a row balances only when its bin quantity is
            ' the negative of the grid quantity. SalesOrder, SalesOrderCancel and DeliveryChallan
            ' match this ElseIf first, so they take this form.
            rs = C_EQ.RunTmpSqlQueryReturn("select top 1 srno,sum(mfqty)  as mqty  from (select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno < 1000 union all select gridsrno-1 ,v1 from vchbinitem where  FormID = '" & Replace(FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0", 1)
        ElseIf InventryVchtype = enmVoucherType.PurchaseReeturn Or InventryVchtype = enmVoucherType.InventoryIssue Or InventryVchtype = enmVoucherType.InventoryReceive Or InventryVchtype = enmVoucherType.SalesOrder Or InventryVchtype = enmVoucherType.SalesOrderCancel Or InventryVchtype = enmVoucherType.DeliveryChallan Or InventryVchtype = enmVoucherType.ProductTranform Or InventryVchtype = enmVoucherType.WOrdDeliver Or InventryVchtype = enmVoucherType.Purchase Then
            ' Same query as the sale branch, with bin quantities negated.
            rs = C_EQ.RunTmpSqlQueryReturn("select top 1 srno,sum(mfqty)  as mqty  from (select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno < 1000 union all select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0", 1)
        End If
        If rs.State = ADODB.ObjectStateEnum.adStateOpen AndAlso rs.RecordCount > 0 Then
            CompInfo.YesNoDefault = False
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' srno is zero-based, so 1 is added to show the row number the user sees.
            frmMsgOk.lblMsg.Text = "Voucher Bin quantity is not matching with voucher's qty at SrNo : " & Val(rs.Fields(0).Value) + 1
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' YesNoClick is reset to 0 before the dialog. The save stops unless the dialog leaves
            ' a value other than 0 or 27.
            If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                vchBeforeSave_ItemNegativeStk_check = True
                KpGridW1.Focus()
                Exit Function
            End If
        End If

        If InventryVchtype = enmVoucherType.SalesReeturn Then
            ' Only rows with srno of 1000 or above are read here, grouped by item and location
            ' name. MainQtyP is the total quantity for that pair.
            rs = C_EQ.RunTmpSqlQueryExecute("SELECT ItemName,Min(MainQty ) as qty , MCName,sum(MainQty) as MainQtyP from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno > 999 group by ItemName, MCName", 1)
            Do While Not rs.EOF
                ' When the header location box is visible, its location is used for every row.
                ' Otherwise each row's own MCName is used. The stock date comes from the date text
                ' box, converted by SetDateString_2_DateDDMM.
                If txtMatCent.Visible = True Then
                    StkBalance = C_MS.GetStk_Balance(MasterName2Code(rs.Fields("ItemName").Value, ConstMasters.Item), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location), SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text),, ModVchCode)
                Else
                    StkBalance = C_MS.GetStk_Balance(MasterName2Code(rs.Fields("ItemName").Value, ConstMasters.Item), C_MS.MasterName2Code(rs.Fields("MCName").Value, ConstMasters.Location), SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text),, ModVchCode)
                End If
                ' A row fails when the balance is already below zero or the total quantity is more
                ' than MainStkBalance, and only for items that maintain stock. Adding 0 makes the
                ' field value numeric before the comparison. In Ask mode the user can choose to
                ' continue.
                If InventryVchtype = enmVoucherType.SalesReeturn And GlobalConstant.ConfWarningVij.NegativeStk = enmYesNoAsk.YNA_Ask And (StkBalance.StkBalance < 0 Or rs.Fields("MainQtyP").Value + 0 > StkBalance.MainStkBalance) And C_MS.ItemMasterMaintainStk(C_MS.MasterName2Code(rs.Fields("ItemName").Value, ConstMasters.Item)) Then
                    CompInfo.YesNoDefault = False
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of item : " & rs.Fields("ItemName").Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        vchBeforeSave_ItemNegativeStk_check = True
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
                ' In Yes mode the same test shows only an OK dialog. The save still goes on if
                ' that dialog leaves a click value other than 0 or 27.
                If InventryVchtype = enmVoucherType.SalesReeturn And GlobalConstant.ConfWarningVij.NegativeStk = enmYesNoAsk.YNA_Yes And (StkBalance.StkBalance < 0 Or rs.Fields("MainQtyP").Value + 0 > StkBalance.MainStkBalance) And C_MS.ItemMasterMaintainStk(C_MS.MasterName2Code(rs.Fields("ItemName").Value, ConstMasters.Item)) Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Stock of item : " & rs.Fields("ItemName").Value & "  is going negative. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        vchBeforeSave_ItemNegativeStk_check = True
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
                rs.MoveNext()
            Loop
        End If

        ' Rows are grouped by item, main unit and location. The same item entered in two units
        ' gives two rows, and each one is tested on its own against the full balance.
        rs = C_EQ.RunTmpSqlQueryExecute("SELECT GrdTag_ItmName,Min(GrdTag_qty ) as qty , GrdTag_MC,sum(GrdTag_MainQty) as MainQty from Grid1Saleman where  FormID = '" & Replace(FormID, "'", "''") & "' group by GrdTag_ItmName,GrdTag_MainUnit, GrdTag_MC", 1)
        Do While Not rs.EOF
            If txtMatCent.Visible = True Then
                StkBalance = C_MS.GetStk_Balance(MasterName2Code(rs.Fields("GrdTag_ItmName").Value, ConstMasters.Item), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location), SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text),, ModVchCode)
            Else
                StkBalance = C_MS.GetStk_Balance(MasterName2Code(rs.Fields("GrdTag_ItmName").Value, ConstMasters.Item), C_MS.MasterName2Code(rs.Fields("GrdTag_MC").Value, ConstMasters.Location), SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text),, ModVchCode)
            End If
            ' This applies to sale-side voucher types under the ItemVchLevelNegStk setting. Its
            ' fail test is the same as the sales-return check above.
            If (InventryVchtype = enmVoucherType.Sale Or InventryVchtype = enmVoucherType.DeliveryChallan Or InventryVchtype = enmVoucherType.IncomeCalculation Or InventryVchtype = enmVoucherType.SalesOrder Or InventryVchtype = enmVoucherType.InventoryIssue) And GlobalConstant.ConfWarningVij.ItemVchLevelNegStk = enmYesNoAsk.YNA_Ask And (StkBalance.StkBalance < 0 Or rs.Fields("MainQty").Value + 0 > StkBalance.MainStkBalance) Then
                ' Vouchers marked "Against Challan" in txtType2, or "Against Order" in txtMode,
                ' skip the negative stock warning.
                If txtType2.TextBox1.Text <> "Against Challan" Then
                    If txtMode.TextBox1.Text <> "Against Order" Then
                        ' The stock test runs first. The item master flag is checked only for rows
                        ' that would go negative.
                        If C_MS.ItemMasterMaintainStk(C_MS.MasterName2Code(rs.Fields("GrdTag_ItmName").Value, ConstMasters.Item)) Then
                            CompInfo.YesNoDefault = False
                            CompInfo.YesNoClick = 0
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                            frmMsgYesNo.lblMsg.Text = "Stock of item : " & rs.Fields("GrdTag_ItmName").Value & "  is going negative. Would you like to continue ?"
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                                vchBeforeSave_ItemNegativeStk_check = True
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If
            ' In Yes mode the same rule shows an OK dialog, with the same challan, order and
            ' stock-item exclusions.
            If (InventryVchtype = enmVoucherType.Sale Or InventryVchtype = enmVoucherType.DeliveryChallan Or InventryVchtype = enmVoucherType.IncomeCalculation Or InventryVchtype = enmVoucherType.SalesOrder Or InventryVchtype = enmVoucherType.InventoryIssue) And GlobalConstant.ConfWarningVij.ItemVchLevelNegStk = enmYesNoAsk.YNA_Yes And (StkBalance.StkBalance < 0 Or rs.Fields("MainQty").Value + 0 > StkBalance.MainStkBalance) Then
                If txtType2.TextBox1.Text <> "Against Challan" Then
                    If txtMode.TextBox1.Text <> "Against Order" Then
                        If C_MS.ItemMasterMaintainStk(C_MS.MasterName2Code(rs.Fields("GrdTag_ItmName").Value, ConstMasters.Item)) Then
                            CompInfo.YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Stock of item : " & rs.Fields("GrdTag_ItmName").Value & "  is going negative. "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                                vchBeforeSave_ItemNegativeStk_check = True
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If

            rs.MoveNext()
        Loop
        ' Bin stock is checked only when bins are enabled, and never for opening stock vouchers.
        If GlobalConstant.ConfInventoryVij.EnableBin = True Then
            If InventryVchtype <> enmVoucherType.OpeningStock Then
                ' Bin quantities are totalled for each MasterCode1, MasterCode2 and item.
                ' MasterCode2 is the code whose name appears as the bin in the message.
                rs = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode1, MasterCode2, ItemCode , sum(V1) as MainQty from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' group by MasterCode1,MasterCode2,ItemCode", 1)
                Dim BinStkBalance As MasterService.udtBinStkBalance
                Do While Not rs.EOF
                    ' Unlike the earlier checks, this balance is read at vchData.VchDate, not at
                    ' the date typed in the text box.
                    BinStkBalance = C_MS.GetBinStk_Balance(rs.Fields("ItemCode").Value, rs.Fields("MasterCode1").Value, rs.Fields("MasterCode2").Value, vchData.VchDate, ModVchCode)
                    ' A zero bin balance fails even when the voucher quantity is zero.
                    ' BinNegativeStock 1 asks and lets the user go on. A value of 2 only shows a
                    ' message and stops the save.
                    If (BinStkBalance.StkBalance < rs.Fields("MainQty").Value Or BinStkBalance.StkBalance = 0) And GlobalConstant.ConfWarningVij.BinNegativeStock = 1 And (InventryVchtype = enmVoucherType.Sale Or InventryVchtype = enmVoucherType.DeliveryChallan Or InventryVchtype = enmVoucherType.IncomeCalculation Or InventryVchtype = enmVoucherType.SalesOrder Or InventryVchtype = enmVoucherType.ProductTranform Or InventryVchtype = enmVoucherType.InventoryIssue) And C_MS.ItemMasterMaintainStk(rs.Fields("ItemCode").Value) Then
                        CompInfo.YesNoDefault = False
                        CompInfo.YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                        frmMsgYesNo.lblMsg.Text = "Stock of Item : " & C_MS.MasterCode2Name(rs.Fields("ItemCode").Value) & " ( Stock of Bin : " & C_MS.MasterCode2Name(rs.Fields("MasterCode2").Value) & " )  is going negative. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                            vchBeforeSave_ItemNegativeStk_check = True
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                    ' Unlike the value-1 test above, this one does not check whether the item
                    ' maintains stock.
                    If (BinStkBalance.StkBalance < rs.Fields("MainQty").Value Or BinStkBalance.StkBalance = 0) And GlobalConstant.ConfWarningVij.BinNegativeStock = 2 And (InventryVchtype = enmVoucherType.Sale Or InventryVchtype = enmVoucherType.DeliveryChallan Or InventryVchtype = enmVoucherType.IncomeCalculation Or InventryVchtype = enmVoucherType.SalesOrder Or InventryVchtype = enmVoucherType.ProductTranform Or InventryVchtype = enmVoucherType.InventoryIssue) Then
                        CompInfo.YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Stock of Item : " & C_MS.MasterCode2Name(rs.Fields("ItemCode").Value) & " ( Stock of Bin : " & C_MS.MasterCode2Name(rs.Fields("MasterCode2").Value) & " )  is going negative."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        vchBeforeSave_ItemNegativeStk_check = True
                        KpGridW1.Focus()
                        Exit Function
                    End If
                    rs.MoveNext()
                Loop
            End If
        End If
    End Function

    ''' <summary>
    ''' Flags items whose lowest net price on this voucher is below a threshold. Returns True when
    ''' the user declines to continue, or when an OK dialog leaves a click value of 0 or 27.
    ''' </summary>
    Private Function vchBeforeSave_ItemMinSalePrice_check() As Boolean
        ' Any runtime error jumps to err_ and the function returns what it holds at that point.
        ' That is False, because every path that sets True exits straight away.
        On Error GoTo err_
        vchBeforeSave_ItemMinSalePrice_check = False
        Dim rs As New ADODB.Recordset
        Dim minPrice As Double
        ' Only the lowest NetPriceMU for each item and main unit is compared. For an item sold at
        ' 90 and 110 with a minimum of 100, the 90 row triggers the warning.
        rs = C_EQ.RunTmpSqlQueryExecute("SELECT GrdTag_ItmName,Min(GrdTag_NetPriceMU ) as NetPriceMU,GrdTag_MainUnit from Grid1Saleman where  FormID = '" & Replace(FormID, "'", "''") & "' group by GrdTag_ItmName,GrdTag_MainUnit", 1)
        Do While Not rs.EOF
            ' When TreatPurPriceMSP is set, the item's minimum purchase price is used as the
            ' threshold instead of its minimum sale price. Either value is looked up by item code
            ' alone, so every unit group of an item is compared with one number.
            If GlobalConstant.ConfWarningVij.TreatPurPriceMSP = False Then
                minPrice = C_MS.GetItemMinimumSalePrice(MasterName2Code(rs.Fields("GrdTag_ItmName").Value, ConstMasters.Item))
            Else
                minPrice = C_MS.GetItemMinimumPurchasePrice(MasterName2Code(rs.Fields("GrdTag_ItmName").Value, ConstMasters.Item))
            End If
            ' In Ask mode the user may continue past each item. A value other than Ask or Yes
            ' skips every comparison, so the function returns False.
            If GlobalConstant.ConfWarningVij.MinimumSalePrice = enmYesNoAsk.YNA_Ask Then
                If rs.Fields("NetPriceMU").Value < minPrice Then
                    CompInfo.YesNoDefault = False
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgYesNo.lblMsg.Text = "Item  - " & rs.Fields("GrdTag_ItmName").Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(minPrice, 2) & "/" & rs.Fields("GrdTag_MainUnit").Value & " ). Would you like to continue ?"
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        vchBeforeSave_ItemMinSalePrice_check = True
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
            ElseIf GlobalConstant.ConfWarningVij.MinimumSalePrice = enmYesNoAsk.YNA_Yes Then
                If rs.Fields("NetPriceMU").Value < minPrice Then
                    CompInfo.YesNoDefault = False
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Minimum Sale Price !"
                    frmMsgOk.lblMsg.Text = "Item  - " & rs.Fields("GrdTag_ItmName").Value & " is being sold less then the minimum sale price (" & KPCurrencyFormat(minPrice, 2) & "/" & rs.Fields("GrdTag_MainUnit").Value & " ). "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then
                        vchBeforeSave_ItemMinSalePrice_check = True
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
            End If

            rs.MoveNext()
        Loop
' The error handler is only this label, so an error ends the function without a message.
err_:
    End Function

End Class
