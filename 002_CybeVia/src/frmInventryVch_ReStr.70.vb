' Runs the checks an inventory voucher must pass before it is saved, reading temporary tables
' filtered by this form's FormID and stock balances from the master service. Both functions return
' True when a check fails and the user does not accept it, and then put the focus back on the main
' grid; otherwise they return False. The negative-stock check first repeats the bin-quantity
' reconciliation. It then checks item stock for sale returns, item stock from the salesman grid
' for outgoing voucher types, and bin stock when bins are enabled. Before each message dialog,
' CompInfo.YesNoClick is reset to 0, and it is read again after the dialog closes.
Imports System.Runtime.InteropServices
Imports ADODB
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Imports BarcodeLib.Barcode
Imports System.ComponentModel.TypeConverter
Imports GALRAZO.InventryVoucherUDT

Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Checks that, for each voucher line, the bin quantities entered add up to the line's main
    ''' quantity plus its free quantity, and reports the first line where they do not.
    ''' </summary>
    Private Function vchBeforeSave_BinQty_Mismatch() As Boolean

        ' Stays False unless a mismatch is shown and the user closes the message with Escape or
        ' No.
        vchBeforeSave_BinQty_Mismatch = False
        Dim crsData As New ADODB.Recordset   'Temp recordset

        ' Each branch builds the query for a different group of voucher types. A type that is in
        ' none of the lists runs no query.
        If Me.InventryVchtype = InventrySale Then
            ' Line quantities from tran2 are unioned with bin rows from vchbinitem, whose gridsrno
            ' minus 1 lines up with srno, and the bin quantity is negated. For example, srno 0
            ' with mainqty 10 and FreeMU 2 gives 12; a bin row with gridsrno 1 and v1 12 gives
            ' -12; the sum is 0, so no row is returned. Quotes in FormID are doubled so they stay
            ' inside the SQL literal.
            crsData = C_EQ.RunTmpSqlQueryReturn((" select top 1 srno,sum(mfqty)  as mqty  from (" _
                                         & "select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  srno < 1000 union all " _
                                         & "select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0"))
        ElseIf Me.InventryVchtype = InventryPurchaseReturn Or Me.InventryVchtype = InventryProductionOUT Or Me.InventryVchtype = InventryJobWorkIssue Or Me.InventryVchtype = InventryDespatchToBranch Or Me.InventryVchtype = InventryScrapSale Or Me.InventryVchtype = InventryServiceIssue Or Me.InventryVchtype = InventryChallan Or Me.InventryVchtype = InventryFranchiseSales Then
            ' Issue-type vouchers: the only difference from the other two queries is that v1 is
            ' not multiplied by -1.
            crsData = C_EQ.RunTmpSqlQueryReturn((" select top 1 srno,sum(mfqty)  as mqty  from (" _
                                         & "select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  srno < 1000 union all " _
                                         & "select gridsrno-1 ,v1 from vchbinitem where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0"))
        ElseIf Me.InventryVchtype = InventryPurchase Or Me.InventryVchtype = InventryProductionIn Or Me.InventryVchtype = InventryStockJournal Or Me.InventryVchtype = InventryScrapPurchase Or Me.InventryVchtype = InventryJobworkIn Or Me.InventryVchtype = InventryCreditNote Or Me.InventryVchtype = InventrySaleReturn Or Me.InventryVchtype = InventryDespatchFromBranch Or Me.InventryVchtype = InventryDebitNote Or Me.InventryVchtype = InventryServiceRecive Or Me.InventryVchtype = InventryOpening Then
            ' Receipt-type vouchers use the same negated bin quantity as sales. Only rows with
            ' srno or gridsrno below 1000 take part.
            crsData = C_EQ.RunTmpSqlQueryReturn((" select top 1 srno,sum(mfqty)  as mqty  from (" _
                                         & "select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  srno < 1000 union all " _
                                         & "select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0"))
        End If

        ' Top 1 fetches at most one unbalanced line, so only one line is reported even when
        ' several differ.
        If crsData.RecordCount > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' The 1 added turns the 0-based srno into the line number the user sees. For example,
            ' srno 0 is shown as SrNo 1.
            frmMsgOk.lblMsg.Text = "Voucher Bin quantity is not matching with voucher's qty at SrNo : " & CInt(Val(crsData.Fields(0).Value) + 1)
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Only Escape or No marks the check as failed; any other result of the dialog lets the
            ' save go on.
            If CompInfo.YesNoClick = vbEscape Or CompInfo.YesNoClick = Windows.Forms.DialogResult.No Then
                vchBeforeSave_BinQty_Mismatch = True
                KpGridW1.Focus()
            Else
            End If
        Else
            'Conditions are Ok
        End If
    End Function
    ''' <summary>
    ''' Runs several checks in order: bin reconciliation, sale-return item stock, salesman-grid item
    ''' stock, and bin stock. Every refusal jumps to lab1, so later checks are skipped once the
    ''' result is True.
    ''' </summary>
    Private Function vchBeforeSave_ItemNegativeStk_check() As Boolean
        vchBeforeSave_ItemNegativeStk_check = False
        'Item Negative stock
        Dim stb As GALRAZO.MasterService.udtStkBalance
        Dim stbGrid As GALRAZO.MasterService.udtStkBalance
        ' This recordset is reused by every stage below, and each new query replaces the one
        ' before.
        Dim gridData As New ADODB.Recordset   'Temp recordset
        If Me.InventryVchtype = InventrySale Then
            gridData = C_EQ.RunTmpSqlQueryReturn((" select top 1 srno,sum(mfqty)  as mqty  from (" _
                                         & "select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  srno < 1000 union all " _
                                         & "select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0"))
        ElseIf Me.InventryVchtype = InventryPurchaseReturn Or Me.InventryVchtype = InventryProductionOUT Or Me.InventryVchtype = InventryJobWorkIssue Or Me.InventryVchtype = InventryDespatchToBranch Or Me.InventryVchtype = InventryScrapSale Or Me.InventryVchtype = InventryServiceIssue Or Me.InventryVchtype = InventryChallan Or Me.InventryVchtype = InventryFranchiseSales Then
            gridData = C_EQ.RunTmpSqlQueryReturn((" select top 1 srno,sum(mfqty)  as mqty  from (" _
                                         & "select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  srno < 1000 union all " _
                                         & "select gridsrno-1 ,v1 from vchbinitem where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0"))
        ElseIf Me.InventryVchtype = InventryPurchase Or Me.InventryVchtype = InventryProductionIn Or Me.InventryVchtype = InventryStockJournal Or Me.InventryVchtype = InventryScrapPurchase Or Me.InventryVchtype = InventryJobworkIn Or Me.InventryVchtype = InventryCreditNote Or Me.InventryVchtype = InventrySaleReturn Or Me.InventryVchtype = InventryDespatchFromBranch Or Me.InventryVchtype = InventryDebitNote Or Me.InventryVchtype = InventryServiceRecive Or Me.InventryVchtype = InventryOpening Then
            gridData = C_EQ.RunTmpSqlQueryReturn((" select top 1 srno,sum(mfqty)  as mqty  from (" _
                                         & "select srno,(mainqty+FreeMU) as mfqty from tran2 where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  srno < 1000 union all " _
                                         & "select gridsrno-1 ,v1 *-1 from vchbinitem where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  gridsrno < 1000 ) as v   group by srno  having sum(mfqty)<>0"))
        End If
        ' The State test covers voucher types that ran no reconciliation query, which leave the
        ' recordset unopened.
        If gridData.State = ADODB.ObjectStateEnum.adStateOpen AndAlso gridData.RecordCount > 0 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' The srno shown is converted to a 1-based line number, as in the bin mismatch check.
            frmMsgOk.lblMsg.Text = "Voucher Bin quantity is not matching with voucher's qty at SrNo : " & CInt(Val(gridData.Fields(0).Value) + 1)
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Refusing here ends the whole check, so no stock warnings appear while bin quantities
            ' do not match.
            If CompInfo.YesNoClick = vbEscape Or CompInfo.YesNoClick = Windows.Forms.DialogResult.No Then
                vchBeforeSave_ItemNegativeStk_check = True
                KpGridW1.Focus()
                GoTo lab1
            Else
            End If
        End If


        ' Sale returns are checked on the tran2 rows numbered 1000 and above, which the
        ' reconciliation leaves out.
        If InventryVchtype = InventrySaleReturn Then
            ' One row per item and material centre; MainQtyP is the total main quantity of that
            ' pair on the voucher.
            gridData = C_EQ.RunTmpSqlQueryExecute("SELECT ItemName,Min(MainQty ) as qty , MCName,sum(MainQty) as MainQtyP from tran2 where  FormID = '" & Replace(Me.FormID, "'", "''") & "' and  srno > 999 group by ItemName, MCName")
            While gridData.EOF = False
                ' When the header material centre box is visible, its value overrides each row's
                ' own MCName in the balance lookup.
                If txtMatCent.Visible = True Then
                    stb = C_MS.GetStk_Balance(Module_Variables.MasterName2Code(gridData.Fields("ItemName").Value, ConstMasters.Item), C_MS.MasterName2Code(txtMatCent.TextBox1.Text), GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), Me.ModVchCode)
                Else
                    stb = C_MS.GetStk_Balance(Module_Variables.MasterName2Code(gridData.Fields("ItemName").Value, ConstMasters.Item), C_MS.MasterName2Code(gridData.Fields("MCName").Value), GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), Me.ModVchCode)
                End If
                ' Warning mode 1 asks Yes/No. It fires when the balance is already negative or the
                ' voucher quantity is more than the main stock balance, and only for items that
                ' maintain stock. For example, a balance of 5 and MainQtyP of 8 triggers it.
                If (Me.InventryVchtype = InventrySaleReturn) And GlobalConstant.ConfWarningVij.NegativeStk = 1 AndAlso (stb.StkBalance < 0 Or ((gridData.Fields("MainQtyP").Value + 0) > stb.MainStkBalance)) AndAlso C_MS.ItemMasterMaintainStk(Module_Variables.MasterName2Code(gridData.Fields("ItemName").Value, ConstMasters.Item)) Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of item : " & gridData.Fields("ItemName").Value & "  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' Any other answer accepts the shortfall, and the loop goes on to the next
                    ' item.
                    If CompInfo.YesNoClick = vbEscape Or CompInfo.YesNoClick = Windows.Forms.DialogResult.No Then
                        vchBeforeSave_ItemNegativeStk_check = True
                        KpGridW1.Focus()
                        GoTo lab1
                    Else
                    End If
                ElseIf (Me.InventryVchtype = InventrySaleReturn) And GlobalConstant.ConfWarningVij.NegativeStk = 2 AndAlso (stb.StkBalance < 0 Or ((gridData.Fields("MainQtyP").Value + 0) > stb.MainStkBalance)) AndAlso C_MS.ItemMasterMaintainStk(Module_Variables.MasterName2Code(gridData.Fields("ItemName").Value, ConstMasters.Item)) Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Stock of item : " & gridData.Fields("ItemName").Value & "  is going negative. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If CompInfo.YesNoClick = vbEscape Or CompInfo.YesNoClick = Windows.Forms.DialogResult.No Then
                        vchBeforeSave_ItemNegativeStk_check = True
                        KpGridW1.Focus()
                        GoTo lab1
                    Else
                    End If
                End If
                ' Moving to the next row here keeps the loop going after an accepted warning.
                gridData.MoveNext()
            End While
        End If


        ' Rows are grouped by main unit as well as item and material centre. So the same item in
        ' two units gives two rows, and each one is compared alone against the full balance.
        gridData = C_EQ.RunTmpSqlQueryExecute("SELECT GrdTag_ItmName,Min(GrdTag_qty ) as qty , GrdTag_MC,sum(GrdTag_MainQty) as MainQty from Grid1Saleman where  FormID = '" & Replace(Me.FormID, "'", "''") & "' group by GrdTag_ItmName,GrdTag_MainUnit, GrdTag_MC")
        While gridData.EOF = False
            ' Material centre is chosen the same way as in the sale-return loop: the header box if
            ' visible, else the row's GrdTag_MC.
            If txtMatCent.Visible = True Then
                stbGrid = C_MS.GetStk_Balance(Module_Variables.MasterName2Code(gridData.Fields("GrdTag_ItmName").Value, ConstMasters.Item), C_MS.MasterName2Code(txtMatCent.TextBox1.Text), GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), Me.ModVchCode)
            Else
                stbGrid = C_MS.GetStk_Balance(Module_Variables.MasterName2Code(gridData.Fields("GrdTag_ItmName").Value, ConstMasters.Item), C_MS.MasterName2Code(gridData.Fields("GrdTag_MC").Value), GlobalConstant.SetDateString_2_DateDDMM(txtDateNepali.TextBox1.Text, False), Me.ModVchCode)
            End If
            ' Applies to sale, despatch to branch, job work issue, scrap sale and service issue.
            ' Vouchers whose type is Against Challan or whose mode is Against Order are skipped.
            ' Settings 1 and 2 of ItemVchLevelNegStk choose the Yes/No or the OK message.
            If (Me.InventryVchtype = InventrySale Or Me.InventryVchtype = InventryDespatchToBranch Or Me.InventryVchtype = InventryJobWorkIssue Or Me.InventryVchtype = InventryScrapSale Or Me.InventryVchtype = InventryServiceIssue) And GlobalConstant.ConfWarningVij.ItemVchLevelNegStk = 1 AndAlso (stbGrid.StkBalance < 0 Or ((gridData.Fields("MainQty").Value + 0) > stbGrid.MainStkBalance)) AndAlso Not (txtType2.TextBox1.Text = "Against Challan") AndAlso Not (txtMode.TextBox1.Text = "Against Order") AndAlso C_MS.ItemMasterMaintainStk(Module_Variables.MasterName2Code(gridData.Fields("GrdTag_ItmName").Value, ConstMasters.Item)) Then
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "Stock of item : " & gridData.Fields("GrdTag_ItmName").Value & "  is going negative. Would you like to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = vbEscape Or CompInfo.YesNoClick = Windows.Forms.DialogResult.No Then
                    vchBeforeSave_ItemNegativeStk_check = True
                    KpGridW1.Focus()
                    GoTo lab1
                Else
                End If
            ElseIf (Me.InventryVchtype = InventrySale Or Me.InventryVchtype = InventryDespatchToBranch Or Me.InventryVchtype = InventryJobWorkIssue Or Me.InventryVchtype = InventryScrapSale Or Me.InventryVchtype = InventryServiceIssue) And GlobalConstant.ConfWarningVij.ItemVchLevelNegStk = 2 AndAlso (stbGrid.StkBalance < 0 Or ((gridData.Fields("MainQty").Value + 0) > stbGrid.MainStkBalance)) AndAlso Not (txtType2.TextBox1.Text = "Against Challan") AndAlso Not (txtMode.TextBox1.Text = "Against Order") AndAlso C_MS.ItemMasterMaintainStk(Module_Variables.MasterName2Code(gridData.Fields("GrdTag_ItmName").Value, ConstMasters.Item)) Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Stock of item : " & gridData.Fields("GrdTag_ItmName").Value & "  is going negative. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                If CompInfo.YesNoClick = vbEscape Or CompInfo.YesNoClick = Windows.Forms.DialogResult.No Then
                    vchBeforeSave_ItemNegativeStk_check = True
                    KpGridW1.Focus()
                    GoTo lab1
                Else
                End If
            End If
            ' Stops when every grouped grid row has been checked without a refusal.
            gridData.MoveNext()
        End While

        ' Bin stock is checked only when bins are enabled, and never for opening vouchers.
        If (GlobalConstant.ConfInventoryVij.EnableBin) AndAlso Not InventryVchtype = InventryOpening Then
            ' Bin quantities are summed for each item and each MasterCode1/MasterCode2 pair.
            ' MasterCode2 is the code named as the bin in the message.
            gridData = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode1, MasterCode2, ItemCode , sum(V1) as MainQty from VchBinItem where  FormID = '" & Replace(Me.FormID, "'", "''") & "' group by MasterCode1,MasterCode2,ItemCode")
            While gridData.EOF = False
                ' The bin balance is read at vchData.VchDate, not at the date parsed from the text
                ' box used in the item checks above.
                Dim stb1 As GALRAZO.MasterService.udtBinStkBalance = C_MS.GetBinStk_Balance(gridData.Fields("ItemCode").Value, gridData.Fields("MasterCode1").Value, gridData.Fields("MasterCode2").Value, Me.vchData.VchDate, Me.ModVchCode)
                ' Flags a bin when its balance is below the voucher quantity or exactly zero. For
                ' example, a balance of 3 against a quantity of 5 is flagged, and so is a balance
                ' of 0 against any quantity. Mode 1 asks Yes/No and only for items that maintain
                ' stock.
                If ((stb1.StkBalance < gridData.Fields("MainQty").Value) Or stb1.StkBalance = 0) AndAlso (GlobalConstant.ConfWarningVij.BinNegativeStock = 1) AndAlso (Me.InventryVchtype = InventrySale Or Me.InventryVchtype = InventryDespatchToBranch Or Me.InventryVchtype = InventryScrapSale Or Me.InventryVchtype = InventryProductionOUT Or Me.InventryVchtype = InventryServiceIssue Or Me.InventryVchtype = InventryJobWorkIssue Or Me.InventryVchtype = InventryChallan) AndAlso (C_MS.ItemMasterMaintainStk(gridData.Fields("ItemCode").Value)) Then
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                    frmMsgYesNo.lblMsg.Text = "Stock of Item : " & C_MS.MasterCode2Name(gridData.Fields("ItemCode").Value) & " ( Stock of Bin : " & C_MS.MasterCode2Name(gridData.Fields("MasterCode2").Value) & " )  is going negative. Would you like to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If CompInfo.YesNoClick = vbEscape Or CompInfo.YesNoClick = Windows.Forms.DialogResult.No Then
                        vchBeforeSave_ItemNegativeStk_check = True
                        KpGridW1.Focus()
                        GoTo lab1
                    Else
                    End If

                ElseIf ((stb1.StkBalance < gridData.Fields("MainQty").Value) Or stb1.StkBalance = 0) AndAlso (GlobalConstant.ConfWarningVij.BinNegativeStock = 2) AndAlso (Me.InventryVchtype = InventrySale Or Me.InventryVchtype = InventryDespatchToBranch Or Me.InventryVchtype = InventryScrapSale Or Me.InventryVchtype = InventryProductionOUT Or Me.InventryVchtype = InventryServiceIssue Or Me.InventryVchtype = InventryJobWorkIssue Or Me.InventryVchtype = InventryChallan) Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Stock of Item : " & C_MS.MasterCode2Name(gridData.Fields("ItemCode").Value) & " ( Stock of Bin : " & C_MS.MasterCode2Name(gridData.Fields("MasterCode2").Value) & " )  is going negative."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Here the result is set to True no matter which button closes the dialog.
                    vchBeforeSave_ItemNegativeStk_check = True
                    KpGridW1.Focus()
                    GoTo lab1
                Else
                End If

                gridData.MoveNext()
            End While
        End If

' Single exit point for every GoTo. The function returns whatever result was set before the jump,
' or False if no check failed.
lab1:
    End Function
End Class
