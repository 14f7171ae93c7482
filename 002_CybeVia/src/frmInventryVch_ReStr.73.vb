' Runs the pre-save checks for an inventory voucher form and returns True only when every enabled
' check passes or the user agrees to go on past each warning. Most checks read the voucher's
' working rows from tran2 and BSunInfo, filtered by FormID, or read the item grid (KpGridW1) and
' the bill-sundry grid (KpGridW2). Each result is compared with the sale/purchase type in STypes,
' the warning settings in GlobalConstant.ConfWarningVij and the party's account and group limits.
' A warning setting of 1 shows a Yes/No prompt that the user may accept, while a setting of 2
' shows an OK-only message that blocks the save. The recordset rss_vchData2 and the reply code
' YesNoClick are shared by every step, and the first check that cancels ends the function with
' False. Some steps also set focus to the grid that holds the problem.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each check either exits early with False or falls through to the next one. Only the
    ''' assignment at the end of the function returns True, so a new check must exit with False to
    ''' block the save.
    ''' </summary>
    Private Function CheckWarning_BeforeSave() As Boolean
        ' Starting at False means any early Exit Function returns a refusal without setting the
        ' result again.
        CheckWarning_BeforeSave = False
        If STypes.Region = 1 Then
            ' When STypes.Region is 1, a bill-sundry row of CGST or SGST nature is looked for in
            ' this form's working rows. SrNo > -1 limits the search to entered rows. TOP 1 returns
            ' at most one row, so the loop below runs at most once.
            rss_vchData2 = C_EQ.RunTmpSqlQueryExecute("select  top 1 BSCode from BSunInfo where FormID = '" & FormID & "' and SrNo > -1 and Nature in (" & BSNature_CGST & "," & BSNature_SGST & ") ", 1)
            ' The loop body runs only when a matching sundry row exists; an empty result means EOF
            ' at once and no prompt.
            Do While Not rss_vchData2.EOF
                ' YesNoClick is reset before each dialog so that a reply left over from an earlier
                ' prompt cannot count as consent here.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type !"
                frmMsgYesNo.lblMsg.Text = "You have applied 'CGST/SGST' in this voucher while nature of this transactions is 'Exempted'. Would you like to continue ?"
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' A reply of 27 or the reset value 0 cancels the save and sends focus back to the
                ' bill-sundry grid. Any other reply goes on to the next check.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    CheckWarning_BeforeSave = False
                    Me.Enabled = True
                    KpGridW2.Focus()
                    Exit Function
                End If
                ' Because the query uses TOP 1, this MoveNext reaches EOF and the loop ends after
                ' a single prompt.
                rss_vchData2.MoveNext()
            Loop
        ElseIf STypes.Region = 0 Then
            ' For Region 0 the same test looks for an IGST-nature sundry row. When one is found,
            ' it prompts with the matching message.
            rss_vchData2 = C_EQ.RunTmpSqlQueryExecute("select  top 1 BSCode from BSunInfo where FormID = '" & FormID & "' and SrNo > -1 and Nature in (" & BSNature_IGST & ") ", 1)
            Do While Not rss_vchData2.EOF
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type !"
                frmMsgYesNo.lblMsg.Text = "You have applied 'IGST' in this voucher while nature of this transactions is 'Exempted'. Would you like to continue ?"
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    CheckWarning_BeforeSave = False
                    Me.Enabled = True
                    KpGridW2.Focus()
                    Exit Function
                End If
                rss_vchData2.MoveNext()
            Loop
        ElseIf STypes.Region = 1 Then
            rss_vchData2 = C_EQ.RunTmpSqlQueryExecute("select  top 1 BSCode from BSunInfo where FormID = '" & FormID & "' and SrNo > -1 and Nature in (" & BSNature_CGST & "," & BSNature_SGST & ") ", 1)
            Do While Not rss_vchData2.EOF
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type !"
                frmMsgYesNo.lblMsg.Text = "You have applied 'CGST/SGST' in this voucher while nature of this transactions is 'Central'. Would you like to continue ?"
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    CheckWarning_BeforeSave = False
                    Me.Enabled = True
                    KpGridW2.Focus()
                    Exit Function
                End If
                rss_vchData2.MoveNext()
            Loop


            'local to central 
        ElseIf STypes.Region = 0 Then
            rss_vchData2 = C_EQ.RunTmpSqlQueryExecute("select  top 1 BSCode from BSunInfo where FormID = '" & FormID & "' and SrNo > -1 and Nature in (" & BSNature_IGST & ") ", 1)
            Do While Not rss_vchData2.EOF
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type !"
                frmMsgYesNo.lblMsg.Text = "You have applied 'IGST' in this voucher while nature of this transactions is 'Local'. Would you like to continue ?"
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    CheckWarning_BeforeSave = False
                    Me.Enabled = True
                    KpGridW2.Focus()
                    Exit Function
                End If
                rss_vchData2.MoveNext()
            Loop
        End If


        ' This runs only when full quantity allocation of serial numbers is switched on. Every
        ' tran2 item row must then have serial-number quantities that add up to its own MainQty.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.FullQtyAllocation = True Then
            ' For each tran2 row, the serial rows are summed where VchItemSN equals srno + 1,
            ' which pairs the zero-based srno with the serial table's key. The iif yields 0 when
            ' the sum is 0 or absent. For example, an item with MainQty 5 whose serial rows total
            ' 3 gives srnoTotal 3, which does not equal 5, so the row is returned.
            rss_vchData2 = C_EQ.RunTmpSqlQueryExecute("select top 1 * from ( select mainqty,srno,ItemCode, " & _
                                                      "(select iif ( sum(MainQty)<>0, sum(MainQty), 0 )  from VchItemSerialNumer where  FormID = '" & FormID & "' and  VchItemSN = tran2.srno+1 ) as srnoTotal  from tran2 where  FormID = '" & FormID & "'  order by srno ) where srnoTotal <> mainqty", 1)
            ' The body always exits, so only the first mismatched row is reported even when
            ' several exist.
            Do While Not rss_vchData2.EOF

                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.Question
                frmMsgOk.lblTitle.Text = "Invalid Data"
                ' SrNo is stored from zero, so 1 is added to show the row number the user sees.
                ' Row 0 is shown as SrNo 1.
                frmMsgOk.lblMsg.Text = "Item Qty and SrNo Qty Not Match at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                ' A quantity mismatch has no Yes/No option: the OK message is followed by an
                ' unconditional refusal.
                CheckWarning_BeforeSave = False
                Me.Enabled = True
                KpGridW1.Focus()
                Exit Function
            Loop
        End If

        ' RetVal holds the outcome of each helper check below. In every case True means the helper
        ' found a problem and the save must stop.
        Dim RetVal As Boolean
        ' The stock-level check runs when any one of the minimum, reorder or maximum level
        ' warnings is set above zero.
        If GlobalConstant.ConfWarningVij.MinimumLevel > 0 Or GlobalConstant.ConfWarningVij.ReorderLevel > 0 Or GlobalConstant.ConfWarningVij.MaximumLevel > 0 Then
            ' The helper does the per-item level comparison for the main item grid. A True result
            ' refuses the save and focuses KpGridW1.
            If vchBeforeSave_ItemMinMaxReord_check() = True Then
                CheckWarning_BeforeSave = False
                KpGridW1.Focus()
                Exit Function
            End If
            ' Voucher types 5, 6 and 8 also have consumed-item rows. Those rows are checked
            ' separately, and focus goes to KpGridConsumed when they fail.
            If InventryVchtype = 5 Or InventryVchtype = 6 Or InventryVchtype = 8 Then
                RetVal = vchBeforeSave_ItemMinMaxReord_check_Consumed()
                If RetVal = True Then
                    CheckWarning_BeforeSave = False
                    KpGridConsumed.Focus()
                    Exit Function
                End If
            End If
        End If

        If (GlobalConstant.ConfWarningVij.MinimumSalePrice > 0 And InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26) Then
            ' This helper compares item rates with the minimum sale price. A True result stops the
            ' save with focus on the item grid.
            RetVal = vchBeforeSave_ItemMinSalePrice_check()
            If RetVal = True Then
                CheckWarning_BeforeSave = False
                KpGridW1.Focus()
                Exit Function
            End If
        End If
        ' The MRP versus sale price comparison applies only to voucher types 9 and 11.
        If (InventryVchtype = 9 Or InventryVchtype = 11) Then
            RetVal = vchBeforeSave_ItemMRPPrice_SalePrice_check()
            If RetVal = True Then
                CheckWarning_BeforeSave = False
                KpGridW1.Focus()
                Exit Function
            End If
        End If
        ' The bin quantity check has no setting or voucher-type guard around it, so it runs for
        ' every voucher that reaches this point.
        If vchBeforeSave_BinQty_Mismatch() = True Then
            CheckWarning_BeforeSave = False
            KpGridW1.Focus()
            Exit Function
        End If
        ' Negative-stock checking at voucher level runs only when its warning setting is above
        ' zero.
        If GlobalConstant.ConfWarningVij.ItemVchLevelNegStk > 0 Then
            RetVal = vchBeforeSave_ItemNegativeStk_check()
            If RetVal = True Then
                CheckWarning_BeforeSave = False
                KpGridW1.Focus()
                Exit Function
            End If
        End If
        ' These flags record whether a bill-sundry row was found whose nature and rate match the
        ' tax that STypes specifies. Each block below sets them back to False before it scans.
        Dim UserTaxIGST As Boolean = False
        Dim UserTaxCGST As Boolean = False
        Dim UserTaxSGST As Boolean = False

        ' Setting 1 makes the tax-charged checks advisory, with a Yes/No prompt. The block
        ' starting further down for setting 2 repeats the same tests but blocks the save.
        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 1 Then
            ' The tax checks apply only while the sale-type box is shown on the form.
            If txtSaleType.Visible = True Then
                UserTaxIGST = False
                UserTaxCGST = False
                UserTaxSGST = False
                ' With TaxType 0 the tax is charged through bill sundries, so the bill-sundry grid
                ' is scanned for a row whose rate equals the rate in STypes.
                If STypes.TaxType = 0 Then
                    If STypes.Region = 1 Then
                        ' The scan stops at the first row whose first cell is empty, which marks
                        ' the end of the entered sundries.
                        For i As Integer = 0 To KpGridW2.Grid.RowCount - 1
                            If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            ' The grid's sundry name is turned into a master code and its
                            ' bill-sundry master is loaded, giving the sundry's Nature to compare.
                            Dim csBSun0 As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, 9, 0))
                            ' If the master lookup gives a blank name, the code jumps to BreakOut.
                            ' That skips every remaining tax-charged check in this setting-1
                            ' block.
                            If csBSun0.Name = "" Then GoTo BreakOut
                            ' A matching IGST sundry jumps past the prompt. For example, if
                            ' STypes.IGST is 18 and a row of IGST nature carries rate 18, there is
                            ' no warning. If the only IGST row is at 12, the loop ends and the
                            ' prompt below is shown.
                            If csBSun0.Nature = BSNature_IGST And STypes.IGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then GoTo BreakOut

                        Next
                        ' This is reached only after the whole sundry grid is scanned without an
                        ' IGST row at the STypes rate.
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "IGST Not Charged !"
                        ' UserTaxIGST is still False at this point, so the message text is always
                        ' set.
                        If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "IGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' Cancelling returns False with focus on the bill-sundry grid so the
                        ' missing tax row can be added.
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            CheckWarning_BeforeSave = False
                            Me.Enabled = True
                            KpGridW2.Focus()
                            Exit Function
                        End If

                    End If
                    ' For Region 0 the scan does not stop at the first match. It records CGST and
                    ' SGST separately, because both must be present at their own STypes rates.
                    If STypes.Region = 0 Then
                        For i As Integer = 0 To KpGridW2.Grid.RowCount - 1
                            If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            Dim csBSun0 As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, 9, 0))
                            If csBSun0.Name = "" Then GoTo BreakOut
                            ' A CGST row counts only when its rate equals STypes.CGST. For
                            ' example, with STypes.CGST 9, a CGST row at 9 sets the flag, and one
                            ' at 6 does not.
                            If csBSun0.Nature = BSNature_CGST And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then UserTaxCGST = True
                            If csBSun0.Nature = BSNature_SGST And STypes.SGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then UserTaxSGST = True
                            ' A VAT-nature row at the STypes.CGST rate also sets UserTaxCGST, so
                            ' VAT is treated as the CGST half of the check.
                            If csBSun0.Nature = BSNature_VAT And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then UserTaxCGST = True
                        Next
                        ' Outside a Nepali company, one combined prompt is shown when neither half
                        ' is charged. Otherwise only the first missing half is reported. For
                        ' example, CGST found but SGST missing skips the first two branches and
                        ' shows the SGST prompt.
                        If Not NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                            If UserTaxCGST = False And UserTaxSGST = False And txtSaleType.Visible = True Then
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "CGST / SGST Not Charged !"
                                frmMsgYesNo.lblMsg.Text = "CGST / SGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    KpGridW2.Focus()
                                    Exit Function
                                End If
                            ElseIf UserTaxCGST = False And txtSaleType.Visible = True Then
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "CGST Not Charged !"
                                frmMsgYesNo.lblMsg.Text = "CGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            ElseIf UserTaxSGST = False And txtSaleType.Visible = True Then
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "SGST Not Charged !"
                                frmMsgYesNo.lblMsg.Text = "SGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            End If

                        Else
                            ' For a Nepali company, a VAT row sets UserTaxCGST. A voucher with VAT
                            ' at the STypes.CGST rate therefore fails both conditions below and
                            ' gets no prompt, even with no SGST row.
                            If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                                ' Both branches show the same VAT message. The second is reached
                                ' when SGST was found but neither CGST nor VAT at the right rate.
                                If UserTaxCGST = False And UserTaxSGST = False And txtSaleType.Visible = True Then
                                    YesNoClick = 0
                                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                    frmMsgYesNo.lblTitle.Text = "VAT Not Charged !"
                                    frmMsgYesNo.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                    frmMsgYesNo.tmpfocusNo = True
                                    frmMsgYesNo.ShowDialog(Me)
                                    frmMsgYesNo.Dispose()
                                    If YesNoClick = 27 Or YesNoClick = 0 Then
                                        CheckWarning_BeforeSave = False
                                        KpGridW2.Focus()
                                        Exit Function
                                    End If
                                ElseIf UserTaxCGST = False And txtSaleType.Visible = True Then
                                    YesNoClick = 0
                                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                    frmMsgYesNo.lblTitle.Text = "VAT Not Charged !"
                                    frmMsgYesNo.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                    frmMsgYesNo.tmpfocusNo = True
                                    frmMsgYesNo.ShowDialog(Me)
                                    frmMsgYesNo.Dispose()
                                    If YesNoClick = 27 Or YesNoClick = 0 Then
                                        CheckWarning_BeforeSave = False
                                        Exit Function
                                    End If
                                End If

                            End If
                        End If
                    End If
                ElseIf STypes.TaxType = 1 Then
                    If STypes.Region = 1 Then
                        ' With TaxType 1, tax follows each item's own category. This finds item
                        ' rows whose original IGST percentage has no matching IGST sundry
                        ' percentage applied with AppliedOn 3. For example, an item in the 18
                        ' category with only a 12 percent IGST sundry is returned. Rows with a
                        ' category of 0 are left out.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and  nature = " & BSNature_IGST & " and AppliedOn=3) and ItemOrginalTaxCategory_IGST > 0", 1)
                        ' RecordCount above zero means at least one item has its rate uncharged.
                        ' Only the first returned row is named in the message.
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "IGST Not Charged !"

                            ' The row number shown is SrNo + 1, so that it matches the grid
                            ' numbering the user sees.
                            If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTIGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"

                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    ElseIf STypes.Region = 0 Then
                        ' For Region 0 the same item-rate test is done first for CGST against CGST
                        ' sundries applied with AppliedOn 3.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and nature = " & BSNature_CGST & " and AppliedOn=3) and ItemOrginalTaxCategory_CGST > 0", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "CGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                        ' SGST is tested only after the CGST test passes or the user goes on past
                        ' its prompt.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where FormID = '" & FormID & "' and ItemOrginalTaxCategory_SGST not in (select Percentage from bsuninfo where nature = " & BSNature_SGST & " and AppliedOn=3) and ItemOrginalTaxCategory_SGST > 0", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "SGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTSGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                ElseIf STypes.TaxType = 2 Then
                    If STypes.Region = 1 Then
                        ' With TaxType 2, each item row carries its own applied percentage. A row
                        ' is flagged when its original IGST category differs from IGSTPer on that
                        ' row, for example category 18 with IGSTPer 12.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST <> IGSTPer", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "IGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & _
                                rss_vchData2.Fields("ItemOrginalTaxCategory_IGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    ElseIf STypes.Region = 0 Then
                        ' For Region 0, CGSTPer and then SGSTPer are compared with the item's
                        ' original categories, one query per tax.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST <> CGSTPer", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "CGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & _
                                rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where FormID = '" & FormID & "' and  ItemOrginalTaxCategory_SGST <> SGSTPer", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgYesNo.MsgImg.Image = My.Resources.Question
                            frmMsgYesNo.lblTitle.Text = "SGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & _
                                rss_vchData2.Fields("ItemOrginalTaxCategory_SGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                            frmMsgYesNo.tmpfocusNo = True
                            frmMsgYesNo.ShowDialog(Me)
                            frmMsgYesNo.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If
' Target of the GoTo jumps in the sundry scans. Jumping here skips the rest of the setting-1
' tax-charged checks, but the later checks still run.
BreakOut:

            End If
        End If


        ' Setting 2 repeats the same tax-charged tests, but shows OK-only messages. In the TaxType
        ' 0 branches, a missing tax always ends with False.
        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 2 Then
            If txtSaleType.Visible = True Then
                UserTaxIGST = False
                UserTaxCGST = False
                UserTaxSGST = False
                If STypes.TaxType = 0 Then
                    If STypes.Region = 1 Then
                        For i As Integer = 0 To KpGridW2.Grid.RowCount - 1
                            If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            Dim csBSun0 As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, 9, 0))
                            ' As in the setting-1 scan, a blank master name or a matching IGST row
                            ' jumps to BreakOut1 and skips the blocking message.
                            If csBSun0.Name = "" Then GoTo BreakOut1
                            If csBSun0.Nature = BSNature_IGST And STypes.IGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then GoTo BreakOut1

                        Next
                        ' This is reached only when no IGST sundry at the STypes rate was found.
                        ' The save is refused with no option to continue.
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "IGST Not Charged !"
                        If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "IGST as specified in Sale/Purchase Type has not been charged. "
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()

                        ' After the OK message, the refusal is unconditional and focus goes to the
                        ' item grid.
                        CheckWarning_BeforeSave = False
                        KpGridW1.Focus()
                        Exit Function

                    End If
                    ' The Region 0 scan sets the CGST and SGST flags just as the setting-1 scan
                    ' does, including VAT counted as CGST.
                    If STypes.Region = 0 Then
                        For i As Integer = 0 To KpGridW2.Grid.RowCount - 1
                            If Len(KpGridW2.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            Dim csBSun0 As GALRAZO.MasterConfig.udtMasterBillSundry = GALRAZO.MasterConfig.LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(i).Cells(GrdTag_ItmName).Value, 9, 0))
                            If csBSun0.Name = "" Then GoTo BreakOut1
                            If csBSun0.Nature = BSNature_CGST And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then UserTaxCGST = True
                            If csBSun0.Nature = BSNature_SGST And STypes.SGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then UserTaxSGST = True
                            If csBSun0.Nature = BSNature_VAT And STypes.CGST = Val(KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value) Then UserTaxCGST = True
                        Next
                        ' Outside a Nepali company, exactly one blocking message is shown for the
                        ' first missing half, or for both when neither is charged.
                        If Not NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                            If UserTaxCGST = False And UserTaxSGST = False And txtSaleType.Visible = True Then
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "CGST / SGST Not Charged !"
                                frmMsgOk.lblMsg.Text = "CGST / SGST as specified in Sale/Purchase Type has not been charged. Would you like to continue ?"
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()

                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            ElseIf UserTaxCGST = False And txtSaleType.Visible = True Then
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                                frmMsgOk.lblMsg.Text = "CGST as specified in Sale/Purchase Type has not been charged. "
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()

                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            ElseIf UserTaxSGST = False And txtSaleType.Visible = True Then
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "SGST Not Charged !"
                                frmMsgOk.lblMsg.Text = "SGST as specified in Sale/Purchase Type has not been charged."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()

                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If

                        Else
                            If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                                If UserTaxCGST = False And UserTaxSGST = False And txtSaleType.Visible = True Then
                                    frmMsgOk.MsgImg.Image = My.Resources.Question
                                    frmMsgOk.lblTitle.Text = "VAT Not Charged !"
                                    frmMsgOk.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. "
                                    frmMsgOk.ShowDialog(Me)
                                    frmMsgOk.Dispose()

                                    CheckWarning_BeforeSave = False
                                    KpGridW1.Focus()
                                    Exit Function
                                ElseIf UserTaxCGST = False And txtSaleType.Visible = True Then
                                    frmMsgOk.MsgImg.Image = My.Resources.Question
                                    frmMsgOk.lblTitle.Text = "VAT Not Charged !"
                                    frmMsgOk.lblMsg.Text = "VAT as specified in Sale/Purchase Type has not been charged. "
                                    frmMsgOk.ShowDialog(Me)
                                    frmMsgOk.Dispose()

                                    CheckWarning_BeforeSave = False
                                    KpGridW1.Focus()
                                    Exit Function
                                End If

                            End If
                        End If
                    End If
                ElseIf STypes.TaxType = 1 Then
                    If STypes.Region = 1 Then
                        ' This is the same TaxType 1 item-rate query as in setting 1. Finding any
                        ' row shows the first one and refuses the save.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and  nature = " & BSNature_IGST & " and AppliedOn=3) and ItemOrginalTaxCategory_IGST > 0", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "IGST Not Charged !"

                            If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTIGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()

                            CheckWarning_BeforeSave = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    ElseIf STypes.Region = 0 Then
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST not in (select Percentage from bsuninfo where  FormID = '" & FormID & "' and nature = " & BSNature_CGST & " and AppliedOn=3) and ItemOrginalTaxCategory_CGST > 0", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & _
                                rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()

                            CheckWarning_BeforeSave = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                        ' This SGST query has no FormID condition, unlike the CGST query above it.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where ItemOrginalTaxCategory_SGST not in (select Percentage from bsuninfo where nature = " & BSNature_SGST & " and AppliedOn=3) and ItemOrginalTaxCategory_SGST > 0", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "SGST Not Charged !"

                            If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTSGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()

                            CheckWarning_BeforeSave = False
                            KpGridW1.Focus()
                            Exit Function
                        End If
                    End If
                ElseIf STypes.TaxType = 2 Then
                    If STypes.Region = 1 Then
                        ' TaxType 2 compares each item's original IGST category with its applied
                        ' IGSTPer and shows the first row that differs.
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_IGST <> IGSTPer", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "IGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & _
                                rss_vchData2.Fields("ItemOrginalTaxCategory_IGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    ElseIf STypes.Region = 0 Then
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & FormID & "' and  ItemOrginalTaxCategory_CGST <> CGSTPer", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & _
                                rss_vchData2.Fields("ItemOrginalTaxCategory_CGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                        rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where ItemOrginalTaxCategory_SGST <> SGSTPer", 1)
                        If rss_vchData2.RecordCount > 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Question
                            frmMsgOk.lblTitle.Text = "SGST Not Charged !"
                            If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & _
                                rss_vchData2.Fields("ItemOrginalTaxCategory_SGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " "
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            If YesNoClick = 27 Or YesNoClick = 0 Then
                                CheckWarning_BeforeSave = False
                                KpGridW1.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If
            End If
' Target of the GoTo jumps in the setting-2 sundry scans. Execution goes on with the item
' tax-category checks.
BreakOut1:
        End If
        '-------------------taxation rate-----------------------

        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 1 Then
            ' This block checks the item grid, not the sundries. Every item's original tax
            ' category must equal the percentage that STypes specifies.
            If txtSaleType.Visible = True Then
                UserTaxIGST = False
                UserTaxCGST = False
                UserTaxSGST = False
                If STypes.TaxType = 0 Then
                    If STypes.Region = 1 Then
                        ' Rows are read until the first one with an empty first cell. Each row
                        ' that does not match gets its own prompt.
                        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            ' For example, with STypes.IGST 18 and item rows in the 18, 12 and 5
                            ' categories, prompts appear for SNo-2 and SNo-3 unless the user
                            ' cancels at the first.
                            If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value <> STypes.IGST Then
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "Invalid !"
                                If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "Tax catgoery of item used and the tax % mentioned in Sale Type/Purchase Type is not matched ." & vbCrLf & "(SNo- " & i + 1 & ")" & vbCrLf & " Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                ' Cancelling returns False at once. Continuing moves on to the
                                ' next item row.
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            End If
                        Next

                    End If
                    If STypes.Region = 0 And txtSaleType.Visible = True Then
                        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            ' CGST is compared first. Because SGST is tested in an ElseIf, each
                            ' row gets at most one prompt.
                            If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value <> STypes.CGST Then
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "Invalid !"
                                If UserTaxIGST = False Then frmMsgYesNo.lblMsg.Text = "Tax catgoery of item used and the tax % mentioned in Sale Type/Purchase Type is not matched ." & vbCrLf & "(SNo- " & i + 1 & ")" & vbCrLf & " Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value <> STypes.SGST Then
                                ' This is reached only when the row's CGST category matches
                                ' STypes.CGST but its SGST category does not.
                                YesNoClick = 0
                                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                                frmMsgYesNo.lblTitle.Text = "Invalid !"
                                If UserTaxSGST = False Then frmMsgYesNo.lblMsg.Text = "Tax catgoery of item used and the tax % mentioned in Sale Type/Purchase Type is not matched ." & vbCrLf & "(SNo- " & i + 1 & ")" & vbCrLf & " Would you like to continue ?"
                                frmMsgYesNo.tmpfocusNo = True
                                frmMsgYesNo.ShowDialog(Me)
                                frmMsgYesNo.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            End If
                        Next

                    End If
                End If
            End If
        End If


        ' Setting 2 repeats the item tax-category comparison with OK-only messages. The loop exits
        ' only when YesNoClick is 27 or 0 after the dialog closes.
        If GlobalConstant.ConfWarningVij.InvalidTaxRate = 2 Then
            If txtSaleType.Visible = True Then
                UserTaxIGST = False
                UserTaxCGST = False
                UserTaxSGST = False
                If STypes.TaxType = 0 Then
                    If STypes.Region = 1 Then
                        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            ' The displayed row number is i + 1, because the grid index starts at
                            ' 0.
                            If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value <> STypes.IGST Then
                                YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "Invalid !"
                                If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "Can't Proceed. Tax catgoery of item used and the tax % mentioned in sale type is not matched ." & vbCrLf & "(SNo- " & i + 1 & ")" & vbCrLf & " "
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            End If
                        Next
                    End If
                    If STypes.Region = 0 Then
                        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
                            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
                            ' The CGST test comes before the SGST test, and SGST is checked only
                            ' when CGST matches, the same as in the setting-1 loop.
                            If KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value <> STypes.CGST Then
                                YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.cry
                                frmMsgOk.lblTitle.Text = "Invalid !"
                                If UserTaxIGST = False Then frmMsgOk.lblMsg.Text = "Can't Proceed. Tax catgoery of item used and the tax % mentioned in sale type is not matched ." & vbCrLf & "(SNo- " & i + 1 & ")" & vbCrLf & " "
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value <> STypes.SGST Then
                                YesNoClick = 0
                                frmMsgOk.MsgImg.Image = My.Resources.Question
                                frmMsgOk.lblTitle.Text = "Invalid !"
                                If UserTaxSGST = False Then frmMsgOk.lblMsg.Text = "Can't Proceed. Tax catgoery of item used and the tax % mentioned in sale type is not matched ." & vbCrLf & "(SNo- " & i + 1 & ")" & vbCrLf & " "
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                If YesNoClick = 27 Or YesNoClick = 0 Then
                                    CheckWarning_BeforeSave = False
                                    Exit Function
                                End If
                            End If
                        Next

                    End If
                End If
            End If
        End If


        ' With TaxType 2, tax is carried on each item, so any IGST, CGST or SGST sundry row for
        ' this form leads to a prompt.
        If STypes.TaxType = 2 Then
            ' The message picks its wording from the nature of the first returned row.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT nature from bsuninfo where FormID = '" & FormID & "' and  nature in (" & BSNature_IGST & "," & BSNature_CGST & "," & BSNature_SGST & ")", 1)
            If rss_vchData2.RecordCount > 0 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Wrong Tax Type"
                ' Only one of these three assignments matches the nature that was read, so the
                ' message names the first tax sundry found.
                If rss_vchData2.Fields("nature").Value = BSNature_IGST Then frmMsgYesNo.lblMsg.Text = "You have applied 'IGST' in this voucher while the taxation type is 'MultiTax'. Would you like to continue ? "
                If rss_vchData2.Fields("nature").Value = BSNature_CGST Then frmMsgYesNo.lblMsg.Text = "You have applied 'CGST' in this voucher while the taxation type is 'MultiTax'. Would you like to continue ? "
                If rss_vchData2.Fields("nature").Value = BSNature_SGST Then frmMsgYesNo.lblMsg.Text = "You have applied 'SGST' in this voucher while the taxation type is 'MultiTax'. Would you like to continue ? "
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' The False set here is replaced by True at the end of the function if the user
                ' goes on and all later checks pass. Focus moves to the item grid whatever the
                ' reply.
                CheckWarning_BeforeSave = False
                KpGridW1.Focus()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    CheckWarning_BeforeSave = False
                    Exit Function
                End If
            End If
        End If


        ' This holds the party's balance up to the voucher date, for the credit-limit test.
        ' Further down it is reused for the group balance.
        Dim TillDateBal_Renamed As Double
        ' The party name in txtParty is turned into a master code. Its balance up to
        ' vchData.VchDate is then read in the current temporary currency, with ModVchCode passed
        ' in.
        Dim accbal As GALRAZO.MasterService.udtAccBalance = C_MS.GetAccountBal(C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0), vchData.VchDate, 0, GlobalConstant.tmpCurrencyCode, ModVchCode, Date.MinValue, "FY1")
        TillDateBal_Renamed = accbal.AccountBalance
        ' The party's account master supplies MaintainCr, MaxCrLmt and ITPan for the credit-limit
        ' and PAN checks below.
        Acc = C_NMS.LoadAccMaster(C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0), 0)

        ' When accounting for pure inventory vouchers is off, voucher types 11, 4 and 39 skip the
        ' party credit-limit tests. The group tests after SkipCreditLimit2 still run.
        If GlobalConstant.ConfInventoryVij.AccountingPureInventoryVch = False And (InventryVchtype = 11 Or InventryVchtype = 4 Or InventryVchtype = 39) Then
            GoTo SkipCreditLimit2
        End If


        ' The exposure is the net total minus the till-date balance. For example, net 50,000 with
        ' balance 10,000 gives 40,000, which exceeds a limit of 30,000. The test applies only when
        ' the party has MaintainCr set.
        If VchSer.EnableSettlement = False And GlobalConstant.ConfWarningVij.CreditLimit = 1 And (CDbl(lblNetTotal.Text) - TillDateBal_Renamed) > Acc.MaxCrLmt And _
            Acc.MaintainCr = True Then

            ' A Nepali company gets no credit-limit prompt in any of these four branches.
            If Not CompanyInfoIxdatix.NepaliCompany Then
                ' The prompt is shown only when _Reduced_Portion is True. When it is False, the
                ' exceeded limit passes without any message.
                If _Reduced_Portion = False Then

                Else
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Credit Limit !"
                    frmMsgYesNo.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " is exceeding its credit limit ( Rs. " & Acc.MaxCrLmt & "). Would you like to continue ? "
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_BeforeSave = False
                        Exit Function
                    Else

                    End If
                End If
            Else

            End If
        ElseIf VchSer.EnableSettlement = True And GlobalConstant.ConfWarningVij.CreditLimit = 1 _
        And (MasterStuctures_DLL.udtVchSettlementDetail_DLL.AmtParty - TillDateBal_Renamed) > Acc.MaxCrLmt And Acc.MaintainCr = True Then
            ' When settlement is enabled, the settled party amount AmtParty replaces the net total
            ' in the exposure sum. The prompt rules are the same.
            If Not CompanyInfoIxdatix.NepaliCompany Then
                If _Reduced_Portion = False Then

                Else
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Credit Limit !"
                    frmMsgYesNo.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " is exceeding its credit limit ( Rs. " & Acc.MaxCrLmt & "). Would you like to continue ? "
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_BeforeSave = False
                        Exit Function
                    Else

                    End If
                End If
            Else

            End If
        ElseIf VchSer.EnableSettlement = False And GlobalConstant.ConfWarningVij.CreditLimit = 2 And (CDbl(lblNetTotal.Text) - TillDateBal_Renamed) > Acc.MaxCrLmt And _
            Acc.MaintainCr = True Then
            ' Setting 2 shows the exceeded limit in an OK-only message. Whether the save stops
            ' depends on the YesNoClick value after the dialog closes.
            If Not CompanyInfoIxdatix.NepaliCompany Then
                If _Reduced_Portion = False Then

                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Credit Limit !"
                    frmMsgOk.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " Can't Proceed. Credit Limit is exceeding by (Rs. " & Acc.MaxCrLmt & ").  "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_BeforeSave = False
                        Exit Function
                    Else
                    End If
                End If
            Else

            End If
        ElseIf VchSer.EnableSettlement = True And GlobalConstant.ConfWarningVij.CreditLimit = 2 _
        And (MasterStuctures_DLL.udtVchSettlementDetail_DLL.AmtParty - TillDateBal_Renamed) > Acc.MaxCrLmt And Acc.MaintainCr = True Then


            ' This is the blocking form of the settlement-based test, again limited to non-Nepali
            ' companies with _Reduced_Portion True.
            If Not CompanyInfoIxdatix.NepaliCompany Then
                If _Reduced_Portion = False Then

                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Credit Limit !"
                    frmMsgOk.lblMsg.Text = "Account - " & txtParty.TextBox1.Text & " Can't Proceed. Credit Limit is exceeding its credit limit ( Rs. " & Acc.MaxCrLmt & "). "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_BeforeSave = False
                        Exit Function
                    Else
                    End If
                End If
            Else

            End If
        End If
' The group-level tests below always run, including for voucher types that skipped the party
' credit checks.
SkipCreditLimit2:
        ' The party's parent group is loaded. It supplies the group code, name and credit-limit
        ' fields used below.
        Dim AccGrp As New MasterStuctures.udtMasterAccGrp
        AccGrp = MasterStuctures.LoadAccGrpMaster(C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)))
        ' The till-date balance now holds the group's balance, replacing the party balance read
        ' earlier.
        accbal = C_MS.GetAccountGrpBal(AccGrp.MasterCode, vchData.VchDate, 0, 0)
        TillDateBal_Renamed = accbal.AccountBalance


        ' The negative-cash test applies only to voucher types 2 and 3, and only when the party's
        ' group has master code 111.
        If (InventryVchtype = 2 Or InventryVchtype = 3) And AccGrp.MasterCode = 111 Then
            ' Cash is treated as going negative when the net total plus the group balance is above
            ' zero. For example, net 5,000 with a balance of -3,000 gives 2,000, which triggers
            ' the prompt.
            If GlobalConstant.ConfWarningVij.NegativeCash = 1 And (CDbl(lblNetTotal.Text) + TillDateBal_Renamed) > 0 Then
                If _Reduced_Portion = False Then

                Else
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Negative Cash !"
                    frmMsgYesNo.lblMsg.Text = "Cash Balance is going negative. Would you like to continue  ? "
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_BeforeSave = False
                        Exit Function
                    End If
                End If
            End If

            ' Setting 2 uses the same sum, but refuses the save straight after the OK message
            ' without reading any reply.
            If GlobalConstant.ConfWarningVij.NegativeCash = 2 And (CDbl(lblNetTotal.Text) + TillDateBal_Renamed) > 0 Then
                If _Reduced_Portion = False Then

                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "Negative Cash !"
                    frmMsgOk.lblMsg.Text = "Cash Balance is going negative. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Unlike the Yes/No variant, this refusal does not depend on YesNoClick.
                    CheckWarning_BeforeSave = False
                    Exit Function
                End If
            End If
        End If

        ' The group limit uses the group balance and MaintaintCrAmt, and only a prompting form
        ' exists. For example, net 80,000 minus balance 20,000 gives 60,000, which exceeds a group
        ' amount of 50,000.
        If GlobalConstant.ConfWarningVij.CreditLimit = 1 And (CDbl(lblNetTotal.Text) - TillDateBal_Renamed) > (AccGrp.MaintaintCrAmt) And AccGrp.MaintainCrLmt = True Then
            If _Reduced_Portion = False Then

            Else
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Credit Limit !"
                frmMsgYesNo.lblMsg.Text = "Account Group - " & AccGrp.Name & " is exceeding its credit limit ( Rs. " & AccGrp.MaintaintCrAmt & "). Would you like to continue ? "
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    CheckWarning_BeforeSave = False
                    Exit Function
                End If
            End If
        End If

        ' Without an account-info array, both the PAN check and the cash-limit check are skipped.
        ' The function then returns True.
        If Not IsArray(vchData.GridAccInfo) Then
            GoTo SkipCheck
        End If
        ' The PAN check applies only when the company's Name is "India". It excludes voucher type
        ' 5 and vouchers whose first account-info row has Mastercode1 equal to 1.
        If CompanyInfoIxdatix.Name = "India" Then
            If (InventryVchtype <> 5) And vchData.GridAccInfo(0).Mastercode1 <> 1 Then

                ' The prompt appears when the net total is strictly above SpcAmtParty and the
                ' party's ITPan is blank. For example, a limit of 200,000 with a net total of
                ' 250,000 triggers it, and a net total of exactly 200,000 does not.
                If GlobalConstant.ConfWarningVij.TranGreaterAmtPAN = 1 And GlobalConstant.ConfWarningVij.SpcAmtParty < CDbl(lblNetTotal.Text) And Acc.ITPan = "" Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Party without PAN !"
                    frmMsgYesNo.lblMsg.Text = "You should not transact with Account - " & txtParty.TextBox1.Text & " for Amount > = " & _
                                                GlobalConstant.ConfWarningVij.SpcAmtParty & " , due to unavailability of PAN. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_BeforeSave = False
                        Exit Function
                    End If
                End If

                If vchData.GridAccInfo(0).Mastercode1 <> 1 Then

                    If GlobalConstant.ConfWarningVij.TranGreaterAmtPAN = 2 And GlobalConstant.ConfWarningVij.SpcAmtParty < CDbl(lblNetTotal.Text) And Acc.ITPan = "" Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "Party without PAN !"
                        frmMsgOk.lblMsg.Text = "You should not transact with Account - " & txtParty.TextBox1.Text & "  for Amount > = " & _
                                                GlobalConstant.ConfWarningVij.SpcAmtParty & " , due to unavailability of PAN."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            CheckWarning_BeforeSave = False
                            Exit Function
                        End If
                    End If
                End If
            End If

        End If
        ' The cash-limit checks apply only to voucher types 9 and 2. They read each account-info
        ' row with Mastercode1 equal to 1.
        If InventryVchtype = 9 Or InventryVchtype = 2 Then
            If IsArray(vchData.GridAccInfo) Then


                ' Each qualifying row is tested in turn, so a voucher with several such rows can
                ' prompt more than once.
                For i As Integer = 0 To UBound(vchData.GridAccInfo) - 1
                    ' Setting 1 compares each row's own V6 amount with SpcAmtCash. For example, a
                    ' limit of 10,000 and a row V6 of 12,000 prompts.
                    If vchData.GridAccInfo(i).Mastercode1 = 1 And GlobalConstant.ConfWarningVij.TranGreaterAmtCash = 1 And GlobalConstant.ConfWarningVij.SpcAmtCash < vchData.GridAccInfo(i).V6 Then
                        YesNoClick = 0
                        frmMsgYesNo.MsgImg.Image = My.Resources.Question
                        frmMsgYesNo.lblTitle.Text = "Warning !"
                        frmMsgYesNo.lblMsg.Text = "Your daily Cash transaction limit of Rs. " & GlobalConstant.ConfWarningVij.SpcAmtCash & " , has been exceeded. Would you like to Continue ?"
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            CheckWarning_BeforeSave = False
                            Exit Function
                        End If
                    End If
                    ' Setting 2 compares the voucher's whole net total with SpcAmtCash, rather
                    ' than the row's V6.
                    If vchData.GridAccInfo(i).Mastercode1 = 1 And GlobalConstant.ConfWarningVij.TranGreaterAmtCash = 2 And GlobalConstant.ConfWarningVij.SpcAmtCash < CDbl(lblNetTotal.Text) Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.Question
                        frmMsgOk.lblTitle.Text = "Warning !"
                        frmMsgOk.lblMsg.Text = "Your daily Cash transaction limit of Rs. " & GlobalConstant.ConfWarningVij.SpcAmtCash & " , has been exceeded."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            CheckWarning_BeforeSave = False
                            Exit Function
                        End If
                    End If
                Next
            End If
        End If
' Target of the jump taken when GridAccInfo is not an array.
SkipCheck:

        ' This is the only place that returns True, so it is reached only when no earlier check
        ' exited.
        CheckWarning_BeforeSave = True
    End Function
End Class
