' Checks a voucher before saving, using the form's temporary grid tables keyed by FormID. The
' first function groups the consumed-item grid by item and works out each item's stock after the
' voucher. It compares that figure with the item's minimum, reorder and maximum levels and asks
' the user to confirm through a yes/no dialog. The second function compares the GST percentages
' stored on tran2 rows with the tax rates charged for the same form. Both reset the shared
' YesNoClick to 0 before each dialog, so a dialog that leaves it unchanged counts as refusal. On
' refusal, focus returns to KpGridW1 and checking stops at once.
Imports GALRAZO.MasterService
Imports GALRAZO.NewMasterService
Imports GALRAZO.TranService
Imports GALRAZO.InventryVoucherFunc
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "GST Functions"
#End Region

#Region "Variables"
    '----Grid Tags-----

#End Region

#Region "Check Minimum Maximum Reoder Level Before Save"
    ''' <summary>
    ''' Returns True when the user refuses a stock-level warning, which tells the caller to stop the
    ''' save. Returns False when every item passes or each warning is accepted. Items whose
    ''' SetCritical is not True are skipped entirely, with no warnings.
    ''' </summary>
    Private Function vchBeforeSave_ItemMinMaxReord_check_Consumed() As Boolean
        vchBeforeSave_ItemMinMaxReord_check_Consumed = False
        Dim rsData2 As New ADODB.Recordset
        Dim tSql2 As String
        Dim iCls As Long
        Dim mNetWeight As Double
        Dim StkBalance As udtStkBalance
        Dim mItmInfo As NewMasterService.udtMasterItem
        Dim mCrit As MasterService.udtItemCriticalLevel
        ' Single quotes in FormID are doubled so the value stays inside the SQL literal. Grouping
        ' by item name sums the main and free quantities over all grid rows, so an item entered on
        ' two rows is checked once against its total.
        tSql2 = "SELECT GrdTag_ItmName,Min(GrdTag_NetPriceMU ),sum(GrdTag_MainQty) as qty,sum(GrdTag_FreeMU) as Freeqty from Grid1Saleman_Consumed where " & _
 " FormID = '" & Replace(FormID, "'", "''") & "' group by GrdTag_ItmName"
        rsData2 = C_EQ.RunTmpSqlQueryExecute(tSql2, 1)
        While rsData2.EOF = False
            ' The grouped item name is turned into the master code used by the item lookup and the
            ' stock balance call that follow.
            iCls = MasterName2Code(rsData2.Fields("GrdTag_ItmName").Value, 6) 'key=6.item name
            tSql2 = ""
            mItmInfo = NewMasterService.LoadItemInfo_Vch(iCls, tSql2, False, 0, 9, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            ' The current stock balance at the voucher's material centre and date is the base for
            ' every projected quantity below.
            StkBalance = C_MS.GetStk_Balance(mItmInfo.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
            If mItmInfo.SetCritical = True Then
                mCrit = C_MS.Get_CriticalLevel(mItmInfo.MasterCode, vchData.MatCent)
                ' For these types, the projected stock is the balance minus the main quantity plus
                ' the free quantity. Example: balance 50, qty 45 and free 2 give 7. With MinQty 10
                ' this warns; with MinQty 0 the test is off, because MinQty must be above 0.
                If InventryVchtype = 9 Or InventryVchtype = 5 Or InventryVchtype = 8 Or _
                        InventryVchtype = 6 Or InventryVchtype = 11 Then 'sale 
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 1 And StkBalance.StkBalance - CDbl(rsData2.Fields("qty").Value) + CDbl(rsData2.Fields("Freeqty").Value) < mCrit.MinQty And mCrit.MinQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsData2.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            Call KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                    ' Setting 2 runs the same test and the same dialog text as setting 1, and it
                    ' also stops the save when YesNoClick stays 0.
                    If GlobalConstant.ConfWarningVij.MinimumLevel = 2 And StkBalance.StkBalance - CDbl(rsData2.Fields("qty").Value) + CDbl(rsData2.Fields("Freeqty").Value) < mCrit.MinQty And mCrit.MinQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Minimum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsData2.Fields("GrdTag_ItmName").Value & "  is going below to its Minimum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            Call KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                End If
                '----------------CHECK REORDER LEVEL---------------------
                If GlobalConstant.ConfWarningVij.ReorderLevel = 1 And StkBalance.StkBalance - CDbl(rsData2.Fields("qty").Value) + CDbl(rsData2.Fields("Freeqty").Value) < mCrit.ReOrdQty And mCrit.ReOrdQty > 0 _
                   And (InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6) Then
                    ' Reached only for types 8, 5 or 6, a subset of the types checked for minimum
                    ' level. It uses the same projected stock, but compares it with ReOrdQty, and
                    ' only when ReOrdQty is above 0.
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    frmMsgYesNo.lblMsg.Text = "Item :  " & rsData2.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        Call KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                        Exit Function
                    End If
                End If
                If GlobalConstant.ConfWarningVij.ReorderLevel = 2 And StkBalance.StkBalance - CDbl(rsData2.Fields("qty").Value) + CDbl(rsData2.Fields("Freeqty").Value) < mCrit.ReOrdQty And mCrit.ReOrdQty > 0 _
                    And (InventryVchtype = 8 Or InventryVchtype = 5 Or InventryVchtype = 6) Then
                    YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Item Reorder Level !"
                    ' Under setting 2 the reorder message has no question, yet the result is still
                    ' tested the same way, so leaving YesNoClick at 0 stops the save.
                    frmMsgYesNo.lblMsg.Text = "Item :  " & rsData2.Fields("GrdTag_ItmName").Value & "  is going below to its Reorder Level"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then
                        Call KpGridW1.Focus()
                        vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                        Exit Function
                    End If
                End If
                '-----------------CHECK MAXIMUM LEVEL---------------------------
                If InventryVchtype = 2 Then 'receipt
                    ' For type 2, both quantities are added to the balance. Example: balance 90,
                    ' qty 15 and free 5 give 110, which exceeds MaxQty 100 and warns. A MaxQty of
                    ' 0 turns the test off.
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 1 And StkBalance.StkBalance + CDbl(rsData2.Fields("qty").Value) + CDbl(rsData2.Fields("Freeqty").Value) > mCrit.MaxQty And mCrit.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsData2.Fields("GrdTag_ItmName").Value & _
                        "  is going Exceeding to its Maximum Level. Would you like to continue ?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            Call KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                    If GlobalConstant.ConfWarningVij.MaximumLevel = 2 And StkBalance.StkBalance + CDbl(rsData2.Fields("qty").Value) + CDbl(rsData2.Fields("Freeqty").Value) > mCrit.MaxQty And mCrit.MaxQty > 0 Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Item Maximum Level !"
                        frmMsgYesNo.lblMsg.Text = "Item :  " & rsData2.Fields("GrdTag_ItmName").Value & _
                        "  is going Exceeding to its Maximum Level."
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 0 Then
                            Call KpGridW1.Focus()
                            vchBeforeSave_ItemMinMaxReord_check_Consumed = True
                            Exit Function
                        End If
                    End If
                End If
            End If
            ' Moves to the next grouped item. The loop ends only when all items are done or at the
            ' first refusal. In the first case the function returns its initial False.
            rsData2.MoveNext()
        End While
    End Function


    '-------------------- GST Functions --------------
    Private Function CheckWarning_ItemwiseOK() As Boolean
        ' Returns False at the first refused tax warning and True otherwise. Checks run only when
        ' TaxType is 2 and Region is 1 or 0. Any other combination falls through to True without
        ' any query.
        CheckWarning_ItemwiseOK = False
        '-----------Added for checking Item wise GST rates are same as charged ----
        If STypes.TaxType = 2 Then
            If STypes.Region = 1 Then
                ' Region 1 picks this form's tran2 rows whose IGST percentage is above 0 but is
                ' not among the IGST-nature rates in bsuninfo for the same form. Any such row
                ' raises one warning, which names only the first matching row's item, rate and
                ' serial number.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where " & _
                        " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                        " GSTIGST not in (select Percentage from bsuninfo where " & _
                        " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                        " nature = " & GlobalConstant.BSNature_IGST & " and AppliedOn=3) and GSTIGST > 0", 1)
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "IGST Not Charged !"
                    ' SrNo is shown plus one, so a stored 0 appears as 1. The message label is set
                    ' only when tmpIGST is 0; otherwise this code leaves the label text untouched.
                    If tmpIGST = 0 Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & _
                        " ) rated " & rss_vchData2.Fields("GSTIGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Both 27 and 0 count as refusal, and 0 also covers a dialog that never
                    ' changed the value reset just above.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        Call KpGridW1.Focus()
                        Exit Function
                    End If
                End If
            ElseIf STypes.Region = 0 Then
                ' Region 0 runs three separate checks in order: CGST percentages against
                ' VAT-nature rates, CGST against CGST-nature rates, then SGST against SGST-nature
                ' rates. Each check can end the function on its own, so later checks run only if
                ' earlier ones pass or are accepted.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where " & _
                        " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                        " GSTCGST not in (select Percentage from bsuninfo where " & _
                        " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                        " nature = " & GlobalConstant.BSNature_VAT & " and AppliedOn=3) and GSTCGST > 0", 1)
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                    If tmpIGST = 0 Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTCGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Refusal here skips both remaining Region 0 checks.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        Call KpGridW1.Focus()
                        Exit Function
                    End If
                End If
                ' This query tests the same GSTCGST column as the previous one, but against
                ' CGST-nature rates, so a row can raise a warning from either list.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where " & _
                            " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                            " GSTCGST not in (select Percentage from bsuninfo where " & _
                            " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                            " nature = " & GlobalConstant.BSNature_CGST & " and AppliedOn=3) and GSTCGST > 0", 1)
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "CGST Not Charged !"
                    If tmpIGST = 0 Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTCGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        Call KpGridW1.Focus()
                        Exit Function
                    End If
                End If
                ' The last check moves to the GSTSGST column and SGST-nature rates. It uses the
                ' same title pattern and the same refusal rule as the checks before it.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("SELECT * from tran2 where " & _
                            " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                            " GSTSGST not in (select Percentage from bsuninfo where " & _
                            " FormID = '" & Replace(FormID, "'", "''") & "' and " & _
                            " nature = " & GlobalConstant.BSNature_SGST & " and AppliedOn=3) and GSTSGST > 0", 1)
                If rss_vchData2.RecordCount > 0 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Question
                    frmMsgOk.lblTitle.Text = "SGST Not Charged !"
                    If tmpIGST = 0 Then frmMsgOk.lblMsg.Text = "No Tax has been charged for item (" & rss_vchData2.Fields("ItemName").Value & " ) rated " & rss_vchData2.Fields("GSTSGST").Value & " % at SrNo : " & rss_vchData2.Fields("SrNo").Value + 1 & " Would you like to continue ?"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        CheckWarning_ItemwiseOK = False
                        Call KpGridW1.Focus()
                        Exit Function
                    End If
                End If
            End If
        End If
        '---------End of Item wise GST warning ----------------
        CheckWarning_ItemwiseOK = True
    End Function
#End Region

End Class
