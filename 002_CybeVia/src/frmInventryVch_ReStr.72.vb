' Runs checks before an inventory voucher on this form is saved. One check groups the consumed
' lines by item, projects each item's stock and asks the user to confirm when that stock crosses
' the item's minimum, reorder or maximum level. The other compares the GST rates on item lines
' with the tax charges set up for the same form. Both query temporary tables filtered by this
' form's FormID and share the YesNoClick flag with the modal message forms. The first returns True
' to stop the save, while the second returns True to let it proceed.
#Region "Imports"
Imports GALRAZO
Imports GALRAZO.COA
Imports GALRAZO.MasterConfig
Imports GALRAZO.MasterService
Imports GALRAZO.NewMasterService
Imports GALRAZO.InventryVoucherUDT
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO.Compression
#End Region

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "  Function and Sub"

    ''' <summary>
    ''' Returns True as soon as the user declines any stock-level prompt, after putting focus back
    ''' on the grid. It returns False when every item passes or is confirmed, so callers treat True
    ''' as "do not save".
    ''' </summary>
    Private Function vchBeforeSave_ItemMinMaxReord_check_Consumed() As Boolean
        ' The default False is what callers get when the recordset is empty or no prompt is
        ' declined.
        vchBeforeSave_ItemMinMaxReord_check_Consumed = False
        '.....Minimum level 
        Dim tmpItmBal As udtStkBalance
        Dim rssGrid As ADODB.Recordset
        Dim CLev As udtItemCriticalLevel
        Dim mt As udtMasterItem
        Dim M_code As Long
        rssGrid = New ADODB.Recordset
        ' Produces one row per item name, with the main and free quantities summed across all of
        ' that item's consumed lines on this form. Doubling single quotes keeps the FormID literal
        ' intact inside the SQL string.
        rssGrid = C_EQ.RunTmpSqlQueryExecute("SELECT GrdTag_ItmName,Min(GrdTag_NetPriceMU ),sum(GrdTag_MainQty) as qty,sum(GrdTag_FreeMU) as Freeqty from Grid1Saleman_Consumed where  FormID = '" & Replace(FormID, "'", "''") & "' group by GrdTag_ItmName", 1)
        While rssGrid.EOF = False
            ' Turns the grid item name back into a master code, then loads the item record and its
            ' stock balance for the voucher's material centre and date.
            M_code = MasterName2Code(rssGrid.Fields("GrdTag_ItmName").Value, 6)
            mt = NewMasterService.LoadItemInfo_Vch(M_code, "", False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            tmpItmBal = C_MS.GetStk_Balance(mt.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            ' Items without SetCritical are skipped entirely, so Get_CriticalLevel is only called
            ' for items that have levels configured.
            If mt.SetCritical = True Then
                CLev = C_MS.Get_CriticalLevel(mt.MasterCode, vchData.MatCent)
                ' The minimum-level test runs only for the listed voucher types. The reorder test
                ' below has its own, shorter list of types.
                If InventryVchtype = 9 Or InventryVchtype = 5 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 11 Then
                    ' The projected balance is current stock minus quantity plus free quantity.
                    ' For example, balance 50, qty 40 and free 5 gives 15, which is below a MinQty
                    ' of 20 and triggers the prompt. A MinQty of 0 turns the check off.
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 1 And tmpItmBal.StkBalance - rssGrid.Fields("qty").Value + rssGrid.Fields("Freeqty").Value < CLev.MinQty And CLev.MinQty > 0 Then
                        ' YesNoClick is reset before the dialog and read after it closes. If the
                        ' dialog leaves it at 0, that counts as declining.
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rssGrid.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' On a decline the loop stops at this item, so items later in the
                        ' recordset are not checked.
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                    ' Setting 2 uses the same condition and the same wording as setting 1. The
                    ' prompt still lets the user continue.
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 2 And tmpItmBal.StkBalance - rssGrid.Fields("qty").Value + rssGrid.Fields("Freeqty").Value < CLev.MinQty And CLev.MinQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rssGrid.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                End If
                ' The reorder check uses the same projected balance against ReOrdQty and runs for
                ' a subset of the minimum-level voucher types. For example, balance 30, qty 12 and
                ' free 2 gives 20, which triggers the prompt when ReOrdQty is 25.
                If GlobalConstant.ConfWarningVij.ReorderLevel = 1 And tmpItmBal.StkBalance - rssGrid.Fields("qty").Value + rssGrid.Fields("Freeqty").Value < CLev.ReOrdQty And CLev.ReOrdQty > 0 And (InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6) Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & rssGrid.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                        Exit Function
                    End If
                End If
                ' With setting 2 the message drops the question text, but a dialog result of 0
                ' still blocks the save.
                If GlobalConstant.ConfWarningVij.ReorderLevel = 2 And tmpItmBal.StkBalance - rssGrid.Fields("qty").Value + rssGrid.Fields("Freeqty").Value < CLev.ReOrdQty And CLev.ReOrdQty > 0 And (InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6) Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & rssGrid.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                        Exit Function
                    End If
                End If

                ' The maximum check applies only to voucher type 2 and adds both quantities. For
                ' example, balance 90, qty 8 and free 5 gives 103, which exceeds a MaxQty of 100.
                If InventryVchtype = 2 Then
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 1 And tmpItmBal.StkBalance + rssGrid.Fields("qty").Value + rssGrid.Fields("Freeqty").Value > CLev.MaxQty And CLev.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rssGrid.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 2 And tmpItmBal.StkBalance + rssGrid.Fields("qty").Value + rssGrid.Fields("Freeqty").Value > CLev.MaxQty And CLev.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rssGrid.Fields("GrdTag_ItmName").Value & "  is going Exceeding to its Maximum Level."
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                End If
            End If
            ' Reached when an item passes every test or the user confirms each prompt, and moves
            ' on to the next grouped item.
            rssGrid.MoveNext()
        End While
    End Function
    ''' <summary>
    ''' Returns True only when every rate query finds no mismatch, or the user confirms each
    ''' warning. It returns False after the first declined warning, with focus back on the grid.
    ''' </summary>
    Private Function CheckWarning_ItemwiseOK() As Boolean
        CheckWarning_ItemwiseOK = False
        ' Tax checks run only for the GST tax type. Any other tax type falls through and returns
        ' True.
        If STypes.TaxType = 2 Then '.... GST
            ' Region 1 compares IGST rates. Region 0 compares CGST and SGST rates, and any other
            ' region skips the checks.
            If STypes.Region = 1 Then
                'Interstate Tran2 All IGST%
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  GSTIGST not in (select Percentage from bsuninfo where  FormID = '" & Replace(FormID, "'", "''") & "' and  nature = " & BSNature_IGST & " and AppliedOn=3) and GSTIGST > 0", 1)
                ' A row counts as mismatched when its IGST rate is above 0 and no IGST charge
                ' applied on this form has that percentage. Only the first mismatched row is named
                ' in the message.
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "IGST Not Charged !"
                    ' The message body is filled only when tmpIGST is 0. Otherwise the dialog
                    ' shows whatever text its label already holds.
                    If tmpIGST = 0 Then
                        frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTIGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    End If
                    ' SrNo is shown plus one, so the stored value counts from zero and the user
                    ' sees a count from one.
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' A result of 27 or the reset value 0 both count as declining, which ends all
                    ' remaining checks.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
            ElseIf STypes.Region = 0 Then
                ' For intrastate vouchers the CGST rate is first checked against VAT- or
                ' CGST-nature charges and then again against CGST-nature charges. A row can
                ' therefore raise two prompts.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  GSTCGST not in (select Percentage from bsuninfo where  FormID = '" & Replace(FormID, "'", "''") & "' and  nature in (" & BSNature_VAT & "," & BSNature_CGST & ") and AppliedOn=3) and GSTCGST > 0", 1)
                ' A CGST rate passes this first query if it matches either a VAT-nature or a
                ' CGST-nature charge applied on this form.
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                    If tmpIGST = 0 Then
                        frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTCGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
                ' This stricter query accepts only CGST-nature charges, so a rate matched only by
                ' a VAT charge is flagged here.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  GSTCGST not in (select Percentage from bsuninfo where  FormID = '" & Replace(FormID, "'", "''") & "' and  nature = " & BSNature_CGST & " and AppliedOn=3) and GSTCGST > 0", 1)
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                    If tmpIGST = 0 Then
                        frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTCGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        KpGridW1.Focus()
                        Exit Function
                    End If
                    'check sgst
                End If
                'Intrastate Tran2 All SGST%
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  GSTSGST not in (select Percentage from bsuninfo where  FormID = '" & Replace(FormID, "'", "''") & "' and  nature = " & BSNature_SGST & " and AppliedOn=3) and GSTSGST > 0", 1)
                ' SGST rates are checked against SGST-nature charges only. The check is reached
                ' only when the CGST prompts were passed or confirmed.
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "SGST Not Charged !"
                    If tmpIGST = 0 Then
                        frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTSGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    End If
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        KpGridW1.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If

        ' Reached only when every branch above finished without a declined prompt, or when the tax
        ' type or region skipped all checks.
        CheckWarning_ItemwiseOK = True
    End Function

#End Region
End Class
