' Decides, just before a voucher is saved, whether the save may go on. A fixed chain of configured
' checks runs, and True comes back only when each check passes or the user accepts its warning.
' The chain starts with tax natures on bill sundries, serial allocation and the item helpers. It
' then matches tax rates on the bill sundry grid and on the item grid. Last come the party and
' account group limits, negative cash, PAN and cash limits. Queries are keyed by FormID against
' working tables such as tran2 and BSunInfo, so those rows must already hold the current voucher.
Imports System.Printing
Imports GALRAZO
Imports MasterStuctures_DLL.MasterStuctures
Imports MasterStuctures_DLL.StructuresConfig
Imports MasterStuctures
Imports GALRAZO.DateCalculator
Imports GALRAZO.MasterConfig
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO.Path
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the voucher may be saved. Returns False when a check blocks it or the user
    ''' answers No or ESC to a warning. Most refusals also move focus to the grid whose data raised
    ''' them (KpGridW1, KpGridW2 or KpGridConsumed), so the user lands where the correction is made.
    ''' </summary>
    Private Function CheckWarning_BeforeSave() As Boolean
        ' warning before saving
        Dim Rtn As Boolean = False
        Dim Fnd As Boolean = False

        ' Looks for any bill sundry row of this voucher (SrNo above -1) with nature CGST or SGST
        ' in the India region, or IGST in the Abroad region. With top 1 the recordset holds at
        ' most one row, so the loop acts as a single If. After Yes, MoveNext reaches EOF and the
        ' checks go on.
        If STypes.Region = STypes.Regions.India Then
            rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("select  top 1 BSCode from BSunInfo where FormID = '" & FormID & "' and SrNo > -1 and Nature in (" & BSNature_CGST & "," & BSNature_SGST & ") ", 1)
            While Not rss_vchData2.EOF
                ' YesNoClick is cleared before each dialog. A dialog closed with ESC leaves it at
                ' 0, which is then treated the same as No.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type !"
                frmMsgYesNo.lblMsg.Text = "You have applied 'CGST/SGST' in this voucher while nature of this transactions is 'Exempted'. Would you like to continue ?"
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' No or ESC ends the check with False, re-enables the form and puts focus on the
                ' bill sundry grid KpGridW2.
                If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                    Rtn = False
                    Me.Enabled = True
                    KpGridW2.Focus()
                    Exit Function
                End If
                rss_vchData2.MoveNext()
            End While
        ElseIf STypes.Region = STypes.Regions.Abroad Then
            ' Same single-row check for the Abroad region, where only an IGST bill sundry prompts.
            rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("select  top 1 BSCode from BSunInfo where FormID = '" & FormID & "' and SrNo > -1 and Nature in (" & BSNature_IGST & ") ", 1)
            While Not rss_vchData2.EOF
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type !"
                frmMsgYesNo.lblMsg.Text = "You have applied 'IGST' in this voucher while nature of this transactions is 'Exempted'. Would you like to continue ?"
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                    Rtn = False
                    Me.Enabled = True
                    KpGridW2.Focus()
                    Exit Function
                End If
                rss_vchData2.MoveNext()
            End While
        End If

        ' When full quantity allocation is configured, each tran2 line's main quantity must equal
        ' the sum of MainQty over its rows in VchItemSerialNumer.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.FullQtyAllocation Then

            ' The inner select sums serial rows whose VchItemSN equals the line's srno + 1,
            ' because tran2 counts lines from 0 and serial rows from 1. A line with no serial rows
            ' gets a null sum; the iif test on it is not true, so srnoTotal falls to 0. Example:
            ' srno 0 with mainqty 5 and serial rows of 2 and 1 gives srnoTotal 3. That differs
            ' from 5, so the line is returned.
            rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("select top 1 * from ( select mainqty,srno,ItemCode, " _
                                                                                    & "(select iif ( sum(MainQty)<>0, sum(MainQty), 0 ) " _
                                                                                    & " from VchItemSerialNumer where  FormID = '" & FormID & "' and  VchItemSN = tran2.srno+1 ) as srnoTotal " _
                                                                                    & " from tran2 where  FormID = '" & FormID & "'  order by srno ) where srnoTotal <> mainqty", 1)
            While Not rss_vchData2.EOF

                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Invalid Data"
                ' Only the first mismatching line in srno order is reported, shown 1-based: srno 0
                ' appears as SrNo : 1.
                frmMsgOk.lblMsg.Text = "Item Qty and SrNo Qty Not Match at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                ' The unconditional Exit Function after an OK-only message means a quantity
                ' mismatch always refuses the save; the user is never offered to continue.
                Exit Function
            End While


        End If

        ' Stock level checks run when any of the minimum, reorder or maximum levels is configured
        ' above 0.
        If GlobalConstant.ConfWarningVij.MinimumLevel > 0 _
            Or GlobalConstant.ConfWarningVij.ReorderLevel > 0 _
            Or GlobalConstant.ConfWarningVij.MaximumLevel > 0 Then
            ' Each vchBeforeSave_ helper is read as True meaning stop. On True this function
            ' returns False with focus on the grid holding the offending rows.
            If vchBeforeSave_ItemMinMaxReord_check() Then
                Rtn = False
                KpGridW1.Focus()
                Return Rtn
            End If
            ' Production, Kit and CashMemo_Inv vouchers also carry consumed items. These go
            ' through their own helper and focus KpGridConsumed on failure.
            If InventryVchtype = VchType.Production Or InventryVchtype = VchType.Kit Or InventryVchtype = VchType.CashMemo_Inv Then
                If vchBeforeSave_ItemMinMaxReord_check_Consumed() Then
                    Rtn = False
                    KpGridConsumed.Focus()
                    Return Rtn
                End If

            End If
        End If
        ' The minimum sale price check applies only to the voucher types listed here, and only
        ' when MinimumSalePrice is above 0.
        If GlobalConstant.ConfWarningVij.MinimumSalePrice > 0 And (InventryVchtype = VchType.Sales Or InventryVchtype = VchType.POS Or InventryVchtype = VchType.CashMemo Or InventryVchtype = VchType.DeliveryNote Or InventryVchtype = VchType.SalesOrder Or InventryVchtype = VchType.Production Or InventryVchtype = VchType.POReturn Or InventryVchtype = VchType.InwardsGatePass) Then
            If vchBeforeSave_ItemMinSalePrice_check() Then
                Rtn = False
                KpGridW1.Focus()
                Return Rtn
            End If
        End If
        ' MRP against sale price is checked for Sales and POS vouchers only, with no configuration
        ' switch.
        If InventryVchtype = VchType.Sales Or InventryVchtype = VchType.POS Then
            If vchBeforeSave_ItemMRPPrice_SalePrice_check() Then
                Rtn = False
                KpGridW1.Focus()
                Return Rtn
            End If
        End If

        ' The bin quantity check runs for every voucher type, with no switch.
        If vchBeforeSave_BinQty_Mismatch() Then
            Rtn = False
            KpGridW1.Focus()
            Return Rtn
        End If
        ' Beside it, each parameter-wise line's parameter rows (missing, refused or asked as EnforceFullQty says, their
        ' quantity and negative parameter stock) and each serial-wise line's serial numbers.
        For i As Integer = 0 To UBound(vchData.GridInfo)
            If vchData.GridInfo(i).ItemCode = 0 OrElse Not (ConfInventoryVij.ParameterDetails OrElse ConfInventoryVij.SerialNoWiseDetails) Then Continue For
            Dim LineItem As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(i).ItemCode)
            ' Parameter checks need both the configuration switch and the item's own ParameterDet
            ' flag. Serial checks likewise need SerialNoWiseDetails and the item's SerialNoWise
            ' flag.
            Dim ParaWise As Boolean = ConfInventoryVij.ParameterDetails AndAlso LineItem.ParameterDet
            ' The line's working row of a parameter cell left blank (first parameter empty, or a predefined one not picked:
            ' code 0) is no parameter row: the save keeps none such, and the cell's next entry writes the line's row anew.
            If ParaWise Then GlobalConstant.KP_Query("Delete from VchItemParameterDetails where FormID = ? and ItemSrno = ? and (Para1 is null or Para1 in ('', '@#@#@#0'))", 2, FormID, i + 1)
            ' OrElse short-circuits, so the serial check runs only when the parameter check passed
            ' or did not apply. Either helper returning True refuses the save at that line, and
            ' later lines are not examined.
            If (ParaWise AndAlso GetMismatchWarning(vchData.GridInfo(i).ItemCode, i)) OrElse (ConfInventoryVij.SerialNoWiseDetails AndAlso LineItem.SerialNoWise AndAlso GetMismatchWarning_SerialNo(vchData.GridInfo(i).ItemCode, i)) Then
                KpGridW1.Focus()
                Return False
            End If
        Next

        ' Voucher-level negative stock is checked only when ItemVchLevelNegStk is above 0, after
        ' the parameter and serial checks.
        If GlobalConstant.ConfWarningVij.ItemVchLevelNegStk > 0 Then
            If vchBeforeSave_ItemNegativeStk_check() Then
                Rtn = False
                KpGridW1.Focus()
                Return Rtn
            End If
        End If
        ' InvalidTaxRate chooses the handling of tax-rate mismatches: 1 shows Yes/No prompts the
        ' user may accept, 2 shows OK-only messages that refuse the save. Both modes need
        ' txtSaleType visible. The blocks before the second label look at bill sundries charged;
        ' the blocks after it compare item tax categories.
        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 1 And txtSaleType.Visible Then  ' invalid tax % used
            Fnd = False
            Dim FndTaxCgst As Boolean = False
            Dim FndTaxSgst As Boolean = False

            ' For TaxType 0 in India, the bill sundry grid is scanned for an IGST row whose rate
            ' equals the sale type's IGST. Finding one jumps past the prompt to
            ' Label_General_InvalidTaxRate.
            If STypes.TaxType = 0 Then
                If STypes.Region = STypes.Regions.India Then
                    For i = 0 To KpGridW2.Grid.RowCount - 1
                        ' Scanning stops at the first row with an empty first cell, so rows after
                        ' a blank one are never looked at.
                        If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        Dim tmpBSundry As MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, MasterType.BillSundry, 0))
                        ' A row whose name loads a master with an empty Name also jumps past the
                        ' prompt, ending this mode-1 bill sundry check without asking.
                        If tmpBSundry.Name = "" Then GoTo Label_General_InvalidTaxRate
                        ' Val reads the rate cell as a number. Example: with sale type IGST 18, a
                        ' row IGST @ 18 skips the prompt, while rows only at 12 let the loop
                        ' finish and ask.
                        If tmpBSundry.Nature = BSNature_IGST And STypes.IGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then GoTo Label_General_InvalidTaxRate
                    Next
                    ' Reached only when the loop finished without a match, including when the grid
                    ' is empty or starts with a blank row.
                    YesNoClick = 0            ' Form Msg Yes No closed by ESC & No Button
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "IGST Not Charged !"
                    If Not Fnd Then frmMsgYesNo.lblMsg.Text = "IGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                        Rtn = False
                        Me.Enabled = True
                        KpGridW2.Focus()
                        Exit Function
                    End If
                ElseIf STypes.Region = STypes.Regions.Abroad Then
                    ' The Abroad scan does not stop at a match. It records separately whether a
                    ' CGST row and an SGST row carry the sale type's rates, and one prompt is
                    ' chosen after the loop.
                    For i = 0 To KpGridW2.Grid.RowCount - 1
                        If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        Dim tmpBSundry As MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, MasterType.BillSundry, 0))
                        If tmpBSundry.Name = "" Then GoTo Label_General_InvalidTaxRate
                        If tmpBSundry.Nature = BSNature_CGST And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then FndTaxCgst = True
                        If tmpBSundry.Nature = BSNature_SGST And STypes.SGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then FndTaxSgst = True
                        ' A VAT bill sundry at the sale type's CGST rate also counts as CGST
                        ' charged.
                        If tmpBSundry.Nature = BSNature_VAT And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then FndTaxCgst = True  ' add vat also
                    Next
                    If Not NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                        ' The ElseIf order picks a single prompt: both missing gives the combined
                        ' one, otherwise a missing CGST, otherwise a missing SGST. Example: CGST 9
                        ' found and SGST absent gives only the SGST prompt. Both found gives none.
                        If Not FndTaxCgst And Not FndTaxSgst And txtSaleType.Visible Then ' Both Not
                            YesNoClick = 0             ' Form Msg Yes No closed by ESC & No Button
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "CGST / SGST Not Charged !"
                            frmMsgYesNo.lblMsg.Text = "CGST / SGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                Rtn = False
                                KpGridW2.Focus()
                                Exit Function
                            End If
                        ElseIf Not FndTaxCgst And txtSaleType.Visible Then ' CGST Not
                            YesNoClick = 0             ' Form Msg Yes No closed by ESC & No Button
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "CGST Not Charged !"
                            frmMsgYesNo.lblMsg.Text = "CGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                ' Unlike the combined prompt, No here returns False without moving
                                ' focus.
                                Rtn = False
                                Exit Function
                            End If
                        ElseIf Not FndTaxSgst And txtSaleType.Visible Then ' SGST Not
                            YesNoClick = 0             ' Form Msg Yes No closed by ESC & No Button
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "SGST Not Charged !"
                            frmMsgYesNo.lblMsg.Text = "SGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                Rtn = False
                                Exit Function
                            End If
                        End If
                    Else
                        ' Nepali companies get VAT wording. A prompt shows whenever the CGST flag
                        ' (which VAT rows also set) is still False. A missing SGST alone raises
                        ' nothing.
                        If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                            If Not FndTaxCgst And Not FndTaxSgst And txtSaleType.Visible Then ' Both Not
                                YesNoClick = 0             ' Form Msg Yes No closed by ESC & No Button
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "VAT Not Charged !"
                                frmMsgYesNo.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                    Rtn = False
                                    KpGridW2.Focus()
                                    Exit Function
                                End If
                            ElseIf Not FndTaxCgst And txtSaleType.Visible Then ' VAT Not
                                YesNoClick = 0             ' Form Msg Yes No closed by ESC & No Button
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "VAT Not Charged !"
                                frmMsgYesNo.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                    Rtn = False
                                    Exit Function
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf STypes.TaxType = 1 Then
                ' TaxType 1 in India selects tran2 lines whose IGST category is above 0 and
                ' matches no IGST bill sundry Percentage with AppliedOn=3 on this voucher.
                ' Example: an item rated 18 while the only IGST sundry is at 12 is returned. Lines
                ' with category 0 never are.
                If STypes.Region = STypes.Regions.India Then
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and  nature = " & BSNature_IGST & " and AppliedOn=3) and ItemOrginalTaxCategory_IGST > 0", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "IGST Not Charged !"
                        ' The message names only the first returned line, SrNo shown 1-based, and
                        ' one prompt covers every mismatching line.
                        If Not Fnd Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("GSTIGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If

                    End If
                ElseIf STypes.Region = STypes.Regions.Abroad Then
                    ' Abroad runs the test twice, CGST then SGST. The SGST query runs only when
                    ' the CGST one found nothing or the user chose Yes.
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and nature = " & BSNature_CGST & " and AppliedOn=3) and ItemOrginalTaxCategory_CGST > 0", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "CGST Not Charged !"
                        If Not Fnd Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where FormID = '" & FormID & "' and ItemOrginalTaxCategory_SGST not in (select Percentage from bsuninfo where FormID = '" & FormID & "' and nature = " & BSNature_SGST & " and AppliedOn=3) and ItemOrginalTaxCategory_SGST > 0", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "SGST Not Charged !"
                        If Not Fnd Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("GSTSGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                End If
            ElseIf STypes.TaxType = 2 Then
                ' TaxType 2 compares each tran2 line's original category with the percentage
                ' applied on that same line. A line whose IGSTPer differs from its category, e.g.
                ' 12 against 18, is returned.
                If STypes.Region = STypes.Regions.India Then
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST <> IGSTPer", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "IGST Not Charged !"
                        If Not Fnd Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_IGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                ElseIf STypes.Region = STypes.Regions.Abroad Then
                    ' For Abroad, CGST is compared first and SGST after, each with its own prompt
                    ' and its own chance to stop.
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST <> CGSTPer", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "CGST Not Charged !"
                        If Not Fnd Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where FormID = '" & FormID & "' and  ItemOrginalTaxCategory_SGST <> SGSTPer", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "SGST Not Charged !"
                        If Not Fnd Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_SGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If
' Target of the jumps from the mode-1 bill sundry scans above. Execution also falls through here
' when InvalidTaxRate is not 1.
Label_General_InvalidTaxRate:

        ' Mode 2 repeats the bill sundry checks with OK-only messages. A tax that is not charged
        ' is reported and the save refused, with no way to continue.
        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 2 And txtSaleType.Visible Then  ' invalid tax % used
            Fnd = False
            Dim FndTaxCgst As Boolean = False
            Dim FndTaxSgst As Boolean = False

            If STypes.TaxType = 0 Then
                If STypes.Region = STypes.Regions.India Then               'India
                    For i = 0 To KpGridW2.Grid.RowCount - 1
                        If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        Dim tmpBSundry As MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, MasterType.BillSundry, 0))
                        ' Jumps here go to Label_General_InvalidTaxRate_NoText, past the rest of
                        ' mode 2's bill sundry checks.
                        If tmpBSundry.Name = "" Then GoTo Label_General_InvalidTaxRate_NoText
                        If tmpBSundry.Nature = BSNature_IGST And STypes.IGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then GoTo Label_General_InvalidTaxRate_NoText
                    Next
                    ' The loop ended without a matching IGST row, so the save is refused after the
                    ' message.
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "IGST Not Charged !"
                    If Not Fnd Then frmMsgOk.lblMsg.Text = "IGST as specified in Sale/Purchase Type has not been charged. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Rtn = False
                    KpGridW1.Focus()
                    Exit Function
                ElseIf STypes.Region = STypes.Regions.Abroad Then               'Abroad
                    For i = 0 To KpGridW2.Grid.RowCount - 1
                        If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        Dim tmpBSundry As MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, MasterType.BillSundry, 0))
                        If tmpBSundry.Name = "" Then GoTo Label_General_InvalidTaxRate_NoText
                        If tmpBSundry.Nature = BSNature_CGST And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then FndTaxCgst = True
                        If tmpBSundry.Nature = BSNature_SGST And STypes.SGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then FndTaxSgst = True
                        If tmpBSundry.Nature = BSNature_VAT And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then FndTaxCgst = True  ' add vat also
                    Next
                    ' The same CGST/SGST and VAT decisions as mode 1 apply, but each branch exits
                    ' with False and focus on KpGridW1.
                    If Not NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                        If Not FndTaxCgst And Not FndTaxSgst And txtSaleType.Visible Then ' Both Not
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "CGST / SGST Not Charged !"
                            frmMsgOk.lblMsg.Text = "CGST / SGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        ElseIf Not FndTaxCgst And txtSaleType.Visible Then ' CGST Not
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                            frmMsgOk.lblMsg.Text = "CGST as specified in Sale/Purchase Type has not been charged. "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        ElseIf Not FndTaxSgst And txtSaleType.Visible Then ' SGST Not
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "SGST Not Charged !"
                            frmMsgOk.lblMsg.Text = "SGST as specified in Sale/Purchase Type has not been charged."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    Else
                        If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                            If Not FndTaxCgst And Not FndTaxSgst And txtSaleType.Visible Then ' Both Not
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "VAT Not Charged !"
                                frmMsgOk.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. "
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                Rtn = False
                                KpGridW1.Focus()
                                Exit Function
                            ElseIf Not FndTaxCgst And txtSaleType.Visible Then ' VAT Not
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "VAT Not Charged !"
                                frmMsgOk.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. "
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                Rtn = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If
            ElseIf STypes.TaxType = 1 Then
                ' TaxType 1 under mode 2 uses the same AppliedOn=3 queries as mode 1. Any returned
                ' line refuses the save after one message naming the first line.
                If STypes.Region = STypes.Regions.India Then
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and  nature = " & BSNature_IGST & " and AppliedOn=3) and ItemOrginalTaxCategory_IGST > 0", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "IGST Not Charged !"
                        If Not Fnd Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("GSTIGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Rtn = False
                        KpGridW1.Focus()
                        Exit Function
                    End If
                ElseIf STypes.Region = STypes.Regions.Abroad Then
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and nature = " & BSNature_CGST & " and AppliedOn=3) and ItemOrginalTaxCategory_CGST > 0", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                        If Not Fnd Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Rtn = False
                        KpGridW1.Focus()
                        Exit Function
                    End If
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where FormID = '" & FormID & "' and ItemOrginalTaxCategory_SGST not in (select Percentage from bsuninfo where FormID = '" & FormID & "' and nature = " & BSNature_SGST & " and AppliedOn=3) and ItemOrginalTaxCategory_SGST > 0", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "SGST Not Charged !"
                        If Not Fnd Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("GSTSGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        Rtn = False
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
            ElseIf STypes.TaxType = 2 Then
                If STypes.Region = STypes.Regions.India Then
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST <> IGSTPer", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        ' YesNoClick is cleared before the OK message. The save is refused when it
                        ' comes back as the OK button or still 0 after ESC.
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "IGST Not Charged !"
                        If Not Fnd Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_IGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = frmMsgOk.MsgClick.OKButton Or YesNoClick = 0 Then  ' Ok,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                ElseIf STypes.Region = STypes.Regions.Abroad Then
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST <> CGSTPer", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                        If Not Fnd Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                    rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where FormID = '" & FormID & "' and ItemOrginalTaxCategory_SGST <> SGSTPer", 1)
                    If rss_vchData2.RecordCount > 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "SGST Not Charged !"
                        If Not Fnd Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" _
                                                       & rss_vchData2.Fields("ItemName").Value & " ) rated " _
                                                       & rss_vchData2.Fields("ItemOrginalTaxCategory_SGST").Value & " % at SrNo : " _
                                                       & rss_vchData2.Fields("SrNo").Value + 1 & " "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                            Rtn = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If
' Second stage of InvalidTaxRate, covering TaxType 0 only. Instead of the bill sundry grid, the
' item grid KpGridW1 is checked row by row, comparing each line's original tax category cell with
' the sale type's rates.
Label_General_InvalidTaxRate_NoText:
        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 1 And txtSaleType.Visible Then     ' invalid tax % used
            Fnd = False
            Dim FndTaxCgst As Boolean = False
            Dim FndTaxSgst As Boolean = False

            If STypes.TaxType = 0 Then

                If STypes.Region = STypes.Regions.India Then
                    ' Rows are walked until the first one with an empty first cell. Each
                    ' mismatching row gets its own prompt, and Yes moves on to the next row, so
                    ' one save can show several prompts.
                    For i = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        ' Example: sale type IGST 18 while the row at index 1 carries category 12,
                        ' so the prompt shows (SNo- 2).
                        If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value <> STypes.IGST Then

                            YesNoClick = 0                                                                              ' Form Msg Yes No closed by ESC & No Button
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "Invalid !"
                            If Not Fnd Then frmMsgYesNo.lblMsg.Text = "Tax catgoery of item used and the tax % mentioned in Sale Type/Purchase Type is not matched ." & vbNewLine & "(SNo- " & i + 1 & ")" & vbNewLine & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                Rtn = False
                                Exit Function
                            End If
                        End If
                    Next
                End If

                If STypes.Region = STypes.Regions.Abroad And txtSaleType.Visible Then

                    For i = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        ' CGST is compared first. SGST is compared only when CGST matches, so a
                        ' row raises at most one prompt.
                        If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value <> STypes.CGST Then
                            YesNoClick = 0                                                                              ' Form Msg Yes No closed by ESC & No Button
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "Invalid !"
                            If Not Fnd Then frmMsgYesNo.lblMsg.Text = "Tax catgoery of item used and the tax % mentioned in Sale Type/Purchase Type is not matched ." & vbNewLine & "(SNo- " & i + 1 & ")" & vbNewLine & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)

                            frmMsgYesNo.Dispose()
                            If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                Rtn = False
                                Exit Function
                            End If
                        ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value <> STypes.SGST Then
                            YesNoClick = 0                                                                              ' Form Msg Yes No closed by ESC & No Button
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "Invalid !"
                            If Not Fnd Then frmMsgYesNo.lblMsg.Text = "Tax catgoery of item used and the tax % mentioned in Sale Type/Purchase Type is not matched ." & vbNewLine & "(SNo- " & i + 1 & ")" & vbNewLine & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                Rtn = False
                                Exit Function
                            End If
                        End If
                    Next
                End If

            End If
        End If

        ' Mode 2 item check: the first row whose category differs refuses the save after an OK
        ' message.
        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 2 And txtSaleType.Visible Then     ' invalid tax % used
            Fnd = False
            Dim FndTaxCgst As Boolean = False
            Dim FndTaxSgst As Boolean = False

            If STypes.TaxType = 0 Then

                If STypes.Region = STypes.Regions.India Then
                    For i = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value <> STypes.IGST Then

                            YesNoClick = 0                                                                              ' Form Msg Yes No closed by ESC & No Button
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "Invalid !"
                            If Not Fnd Then frmMsgOk.lblMsg.Text = "Can't Proceed. Tax catgoery of item used and the tax % mentioned in sale type is not matched ." & vbNewLine & "(SNo- " & i + 1 & ")" & vbNewLine & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            ' YesNoClick was just cleared, so closing with ESC (still 0) refuses
                            ' the save as well as the OK button does.
                            If YesNoClick = frmMsgOk.MsgClick.OKButton Or YesNoClick = 0 Then  ' Ok,ESC
                                Rtn = False
                                Exit Function
                            End If
                        End If
                    Next
                End If

                If STypes.Region = STypes.Regions.Abroad Then

                    For i = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                        If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value <> STypes.CGST Then
                            YesNoClick = 0                                                                              ' Form Msg Yes No closed by ESC & No Button
                            frmMsgOk.MsgImg.Image = My.Resources.cry
                            frmMsgOk.lblTitle.Text = "Invalid !"
                            If Not Fnd Then frmMsgOk.lblMsg.Text = "Can't Proceed. Tax catgoery of item used and the tax % mentioned in sale type is not matched ." & vbNewLine & "(SNo- " & i + 1 & ")" & vbNewLine & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If YesNoClick = frmMsgOk.MsgClick.OKButton Or YesNoClick = 0 Then  ' Ok,ESC
                                Rtn = False
                                Exit Function
                            End If
                        ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value <> STypes.SGST Then
                            YesNoClick = 0                                                                              ' Form Msg Yes No closed by ESC & No Button
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "Invalid !"
                            If Not Fnd Then frmMsgOk.lblMsg.Text = "Can't Proceed. Tax catgoery of item used and the tax % mentioned in sale type is not matched ." & vbNewLine & "(SNo- " & i + 1 & ")" & vbNewLine & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                                Rtn = False
                                Exit Function
                            End If
                        End If
                    Next
                End If

            End If

        End If

        ' With TaxType 2 (the message calls it MultiTax), any IGST, CGST or SGST bill sundry on
        ' the voucher raises a Yes/No prompt.
        If STypes.TaxType = 2 Then
            rss_vchData2 = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("SELECT nature from bsuninfo where FormID = '" & FormID & "' and  nature in (" & BSNature_IGST & "," & BSNature_CGST & "," & BSNature_SGST & ")", 1)
            If rss_vchData2.RecordCount > 0 Then   ' Tax Type = MultiTax
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type"
                ' The wording comes from the nature of the first returned row only. When several
                ' natures are present, only one is named.
                If rss_vchData2.Fields("nature").Value = BSNature_IGST Then frmMsgYesNo.lblMsg.Text = "You have applied 'IGST' in this voucher while the taxation type is 'MultiTax'. Would you like to continue ? "
                If rss_vchData2.Fields("nature").Value = BSNature_CGST Then frmMsgYesNo.lblMsg.Text = "You have applied 'CGST' in this voucher while the taxation type is 'MultiTax'. Would you like to continue ? "
                If rss_vchData2.Fields("nature").Value = BSNature_SGST Then frmMsgYesNo.lblMsg.Text = "You have applied 'SGST' in this voucher while the taxation type is 'MultiTax'. Would you like to continue ? "
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                Rtn = False
                KpGridW1.Focus()
                ' Setting Rtn just before has no effect on the outcome: No or ESC exits, and Yes
                ' goes on to the balance checks.
                If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                    Rtn = False
                    Exit Function
                End If
            End If
        End If

        Dim udtmaster As GALRAZO.MasterService.udtAccBalance
        Dim CurrBalance As Double
        ' Reads the party's balance as of the voucher date for the account named in txtParty,
        ' resolved from name to code, passing this voucher's currency and ModVchCode.
        udtmaster = C_MS.GetAccountBal(C_MS.MasterName2Code(txtParty.TextBox1.Text, MasterType.Account, 0), vchData.VchDate, 0, tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")
        CurrBalance = udtmaster.AccountBalance
        ' Acc holds the party's master, read below for MaxCrLmt, MaintainCr and ITPan.
        Acc = C_NMS.LoadAccMaster(C_MS.MasterName2Code(txtParty.TextBox1.Text, MasterType.Account, 0), 0)

        ' The empty Then branch skips every balance, cash, PAN and cash-limit check for POS,
        ' DebitNote and SalesReturn vouchers unless AccountingPureInventoryVch is set.
        If Not GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch And (InventryVchtype = VchType.POS Or InventryVchtype = VchType.DebitNote Or InventryVchtype = VchType.SalesReturn) Then

        Else
            ' lblNetTotal.Text is converted to a number implicitly, and the party balance is
            ' subtracted. Example: net 50000 and CurrBalance -20000 give 70000, above a MaxCrLmt
            ' of 60000, so the user is asked. With CurrBalance 20000 the result 30000 passes. Only
            ' parties with MaintainCr set are checked.
            If Not VchSer.EnableSettlement And GlobalConstant.ConfWarningVij.CreditLimit = 1 And lblNetTotal.Text - CurrBalance > Acc.MaxCrLmt And Acc.MaintainCr Then ' credit limit
                If Not Fnd Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Credit Limit !"
                    frmMsgYesNo.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " is exceeding its credit limit ( Rs. " & Acc.MaxCrLmt & "). Would you like to continue ? "
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then     ' No,ESC
                        Rtn = False
                        Exit Function
                    End If
                End If
            ElseIf VchSer.EnableSettlement And GlobalConstant.ConfWarningVij.CreditLimit = 1 And ((MasterStuctures_DLL.udtVchSettlementDetail_DLL.AmtParty - CurrBalance) > Acc.MaxCrLmt) And Acc.MaintainCr Then ' credit limit
                If Not Fnd Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Credit Limit !"
                    frmMsgYesNo.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " is exceeding its credit limit ( Rs. " & Acc.MaxCrLmt & "). Would you like to continue ? "
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then     ' No,ESC
                        Rtn = False
                        Exit Function
                    End If
                End If
            ElseIf Not VchSer.EnableSettlement And GlobalConstant.ConfWarningVij.CreditLimit = 2 And lblNetTotal.Text - CurrBalance > Acc.MaxCrLmt And Acc.MaintainCr Then ' credit limit
                If Not Fnd Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Credit Limit !"
                    frmMsgOk.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " Can't Proceed. Credit Limit is exceeding by (Rs. " & Acc.MaxCrLmt & ").  "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = frmMsgOk.MsgClick.OKButton Or YesNoClick = 0 Then     ' Ok,ESC
                        Rtn = False
                        Exit Function
                    End If
                End If
            ElseIf VchSer.EnableSettlement And GlobalConstant.ConfWarningVij.CreditLimit = 2 And ((MasterStuctures_DLL.udtVchSettlementDetail_DLL.AmtParty - CurrBalance) > Acc.MaxCrLmt) And Acc.MaintainCr Then ' credit limit
                If Not Fnd Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Credit Limit !"
                    frmMsgOk.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " Can't Proceed. Credit Limit is exceeding its credit limit ( Rs. " & Acc.MaxCrLmt & "). "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = frmMsgOk.MsgClick.OKButton Or YesNoClick = 0 Then     ' Ok,ESC
                        Rtn = False
                        Exit Function
                    End If
                End If
            End If


            ' The party's parent account group is loaded, and CurrBalance is replaced by the whole
            ' group's balance. The negative cash and group credit checks below therefore use the
            ' group figure, not the party's.
            Dim udtAccGrp As MasterStuctures.udtMasterAccGrp
            udtAccGrp = LoadAccGrpMaster(C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtParty.TextBox1.Text, MasterType.Account, 0)))
            udtmaster = C_MS.GetAccountGrpBal(udtAccGrp.MasterCode, vchData.VchDate, 0, 0)
            CurrBalance = udtmaster.AccountBalance
            ' Only Payment and CashPayment vouchers whose party sits in group 111 are checked.
            ' Example: net 5000 with group balance -3000 gives 2000, above 0, so the warning
            ' shows. With -8000 the sum is -3000 and nothing is said.
            If (InventryVchtype = VchType.Payment Or InventryVchtype = VchType.CashPayment) And udtAccGrp.MasterCode = 111 And GlobalConstant.ConfWarningVij.NegativeCash = 1 And lblNetTotal.Text + CurrBalance > 0 Then 'CashBalance
                If Not Fnd Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Negative Cash !"
                    frmMsgYesNo.lblMsg.Text = "Cash Balance is going negative. Would you like to continue  ? "
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then  ' No,ESC
                        Rtn = False
                        Exit Function
                    End If
                End If
            End If
            ' Mode 2 refuses the save after the message without reading YesNoClick.
            If (InventryVchtype = VchType.Payment Or InventryVchtype = VchType.CashPayment) And udtAccGrp.MasterCode = 111 And GlobalConstant.ConfWarningVij.NegativeCash = 2 And lblNetTotal.Text + CurrBalance > 0 Then 'CashBalance
                If Not Fnd Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Negative Cash !"
                    frmMsgOk.lblMsg.Text = "Cash Balance is going negative. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Rtn = False
                    Exit Function
                End If
            End If

            ' Group credit limit uses the same subtraction as the party check, but against the
            ' group balance and MaintaintCrAmt, and only when the group has MaintainCrLmt. Only
            ' the Yes/No form exists for this check.
            If GlobalConstant.ConfWarningVij.CreditLimit = 1 And lblNetTotal.Text - CurrBalance > udtAccGrp.MaintaintCrAmt And udtAccGrp.MaintainCrLmt Then ' credit limit
                If Not Fnd Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Credit Limit !"
                    frmMsgYesNo.lblMsg.Text = "Account Group - " & udtAccGrp.Name & " is exceeding its credit limit ( Rs. " & udtAccGrp.MaintaintCrAmt & "). Would you like to continue ? "
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then     ' No,ESC
                        Rtn = False
                        Exit Function
                    End If
                End If
            End If
            ' When GridAccInfo is not an array, the empty Then branch skips the PAN and cash
            ' checks. The IsArray test also guards the (0) index read below.
            If Not IsArray(vchData.GridAccInfo) Then

            Else
                ' PAN checks run only when the company Name is exactly India.
                If NewGlobalConstant.CompanyInfoIxdatix.Name = "India" Then
                    ' Mode 1 asks when the voucher is not Production, the first account row's
                    ' Mastercode1 is not 1, the net total exceeds SpcAmtParty and the party's
                    ' ITPan is empty. Example: with SpcAmtParty 200000, a net of 250000 prompts; a
                    ' net of exactly 200000 does not, as the comparison is strict.
                    If Not InventryVchtype = VchType.Production And Not vchData.GridAccInfo(0).Mastercode1 = 1 And GlobalConstant.ConfWarningVij.TranGreaterAmtPAN = 1 And CDbl(GlobalConstant.ConfWarningVij.SpcAmtParty) < CDbl(lblNetTotal.Text) And Acc.ITPan = "" Then  ' Transaction with specific amount FROM party without PAN
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "Party without PAN !"
                        frmMsgYesNo.lblMsg.Text = "You should not transact with Account - " & txtParty.TextBox1.Text & " for Amount > = " & CDbl(GlobalConstant.ConfWarningVij.SpcAmtParty) & " , due to unavailability of PAN. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then     ' No,ESC
                            Rtn = False
                            Exit Function
                        End If
                    End If
                    ' Mode 2 applies the same amount and PAN test with an OK message. It refuses
                    ' when YesNoClick comes back as OK or 0.
                    If Not vchData.GridAccInfo(0).Mastercode1 = 1 And GlobalConstant.ConfWarningVij.TranGreaterAmtPAN = 2 And CDbl(GlobalConstant.ConfWarningVij.SpcAmtParty) < CDbl(lblNetTotal.Text) And Acc.ITPan = "" Then ' Transaction with specific amount FROM party without PAN
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "Party without PAN !"
                        frmMsgOk.lblMsg.Text = "You should not transact with Account - " & txtParty.TextBox1.Text & "  for Amount > = " & CDbl(GlobalConstant.ConfWarningVij.SpcAmtParty) & " , due to unavailability of PAN."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = frmMsgOk.MsgClick.OKButton Or YesNoClick = 0 Then     ' Ok,ESC
                            Rtn = False
                            Exit Function
                        End If
                    End If
                End If
                ' Cash limits apply only to Sales and Payment vouchers. The loop runs over
                ' GridAccInfo indexes 0 to UBound - 1.
                If InventryVchtype = VchType.Sales Or InventryVchtype = VchType.Payment Then
                    If IsArray(vchData.GridAccInfo) Then
                        For i = 0 To UBound(vchData.GridAccInfo) - 1
                            ' Mode 1 compares each cash row's own V6 with SpcAmtCash. Example:
                            ' with a limit of 10000, a row with Mastercode1 1 and V6 12000
                            ' prompts, once for each such row.
                            If vchData.GridAccInfo(i).Mastercode1 = 1 And GlobalConstant.ConfWarningVij.TranGreaterAmtCash = 1 And GlobalConstant.ConfWarningVij.SpcAmtCash < vchData.GridAccInfo(i).V6 Then ' Transaction with specific amount on V6 on any perticular cash account head
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "Warning !"
                                frmMsgYesNo.lblMsg.Text = "Your daily Cash transaction limit of Rs. " & CDbl(GlobalConstant.ConfWarningVij.SpcAmtCash) & " , has been exceeded. Would you like to Continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = frmMsgYesNo.MsgClick.NoButton Or YesNoClick = 0 Then     ' No,ESC
                                    Rtn = False
                                    Exit Function
                                End If
                            End If
                            ' Mode 2 compares the voucher's net total, not the row's V6. It
                            ' refuses at the first row with Mastercode1 1 when that total exceeds
                            ' SpcAmtCash.
                            If vchData.GridAccInfo(i).Mastercode1 = 1 And GlobalConstant.ConfWarningVij.TranGreaterAmtCash = 2 And GlobalConstant.ConfWarningVij.SpcAmtCash < CDbl(lblNetTotal.Text) Then ' Transaction with specific amount on V6 on any perticular cash account head
                                YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "Warning !"
                                frmMsgOk.lblMsg.Text = "Your daily Cash transaction limit of Rs. " & CDbl(GlobalConstant.ConfWarningVij.SpcAmtCash) & " , has been exceeded."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                If YesNoClick = frmMsgOk.MsgClick.OKButton Or YesNoClick = 0 Then     ' Ok,ESC
                                    Rtn = False
                                    Exit Function
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If


        ' Only a run that passes every check, or whose warnings were all accepted, reaches this
        ' point and returns True.
        Rtn = True
        Return Rtn
    End Function

End Class
