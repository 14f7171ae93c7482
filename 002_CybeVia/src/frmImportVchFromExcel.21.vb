' Builds one inventory voucher in the shared vchData record from a single row of the worksheet
' wshTest. Header values come from the form's controls, while item, unit, quantity, process and
' parameter values come from mapped columns. Each *_Field or Param_* variable holds a column
' letter that is joined to the row number to form a cell address. An empty string means the column
' is not mapped, so the value falls back to a default. Rows whose process or supplier names don't
' resolve to a code are logged with createErrorFile and rejected with False, and once vchData is
' filled, vchItemRef and vchTranInvTrackFinishGoods run on it in that order.
Imports GALRAZO
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' b is the worksheet row read throughout, and a is not used in the body. The result starts as
    ''' True and is set to False only for an unresolved process or supplier name; the blank
    ''' voucher-number and blank party checks exit after their message with that initial value.
    ''' </summary>
    Private Function SaveJobCard(ByRef a As Integer, ByRef b As Integer) As Boolean
        SaveJobCard = True
        vchData.OFld = OFld_Vch
        ' The rectype depends on the voucher type, the literal "Fixed Mode" setting and the text
        ' in txtType2, and both the new and the adjustment IDs come from this one lookup.
        Dim vchRectid As udtRectypeID = GetVchRectypeID(InventryVchtype, "Fixed Mode", txtType2.TextBox1.Text)
        vchData.Rectype = vchRectid.newRectypeID
        vchData.RectypeAdjustID = vchRectid.AdjRectypeID

        vchData.VchDate = txtDateNepali.TextDateBefore
        vchData.VchDualDate = txtDateNepali.TextDateBefore

        ' Month and day are zero-padded to two digits, so year 2080, month 4, day 9 gives
        ' "2080-04-09".
        vchData.NepaliDate = txtDateNepali.NepaliYear & "-" & txtDateNepali.NepaliMonth.ToString.PadLeft(2, "0") & "-" & txtDateNepali.NepaliDay.ToString.PadLeft(2, "0")
        ' + binds tighter than &, so the year is incremented before concatenation: an FYBegin in
        ' 2023 yields "2023-2024".
        vchData.NepaliFY = Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1
        If Len(Trim(txtVchNo.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Job Card No is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtVchNo.Focus()
            Exit Function
        End If

        ' The party is required only while its control is visible; with the box hidden, an empty
        ' value passes.
        If Len(Trim(txtParty.TextBox1.Text)) = 0 And txtParty.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Party is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParty.Focus()
            Exit Function
        End If

        vchData.VchCode = 0
        vchData.VchType = InventryVchtype
        vchData.VchDualDate = vchData.VchDate

        vchData.AutoVchNo = 0

        If txtType2.TextBox1.Text = "Direct" Then vchData.TenderCash = 0
        ' The item name in the row is turned into a code and stored in CashReturn, which
        ' LoadItemInfo_Vch then uses; with no item column mapped, CashReturn keeps whatever value
        ' vchData already held.
        If ItemCode_Field <> "" Then vchData.CashReturn = GlobalConstant.C_MS.MasterName2Code(wshTest.Range(ItemCode_Field & b).Value, 6)
        If ItemCode_TrackID_Field <> "" Then vchData.T3 = wshTest.Range(ItemCode_TrackID_Field & b).Value
        Itm = NewMasterService.LoadItemInfo_Vch(vchData.CashReturn)
        ' Units cascade: the main unit comes from the form unless a column is mapped, the alt unit
        ' defaults to the main unit and the sub unit to the alt unit, so an unmapped column
        ' inherits the level above.
        tmpItemMainUnit = txtMainUnit.TextBox1.Text
        If Item_MainUnit_Field <> "" Then tmpItemMainUnit = wshTest.Range(Item_MainUnit_Field & b).Value
        tmpItemAltUnit = tmpItemMainUnit
        If Item_AltUnit_Field <> "" Then tmpItemAltUnit = wshTest.Range(Item_AltUnit_Field & b).Value
        tmpItemSubUnit = tmpItemAltUnit
        If Item_SubUnit_Field <> "" Then tmpItemSubUnit = wshTest.Range(Item_SubUnit_Field & b).Value

        ' The three quantities land in the CommissionAmt slots with the same cascade: a main
        ' quantity of 10 alone gives 10, 10, 10, while adding an alt quantity of 5 gives 10, 5, 5.
        If ItemMainQty_Field <> "" Then
            vchData.udtSalesman.CommissionAmt1 = wshTest.Range(ItemMainQty_Field & b).Value
            vchData.udtSalesman.CommissionAmt2 = wshTest.Range(ItemMainQty_Field & b).Value
            vchData.udtSalesman.CommissionAmt3 = wshTest.Range(ItemMainQty_Field & b).Value
        End If
        If ItemAltQty_Field <> "" Then
            vchData.udtSalesman.CommissionAmt2 = wshTest.Range(ItemAltQty_Field & b).Value
            vchData.udtSalesman.CommissionAmt3 = wshTest.Range(ItemAltQty_Field & b).Value
        End If
        If ItemSubQty_Field <> "" Then vchData.udtSalesman.CommissionAmt3 = wshTest.Range(ItemSubQty_Field & b).Value

        vchData.udtSalesman.SpecifySalesman1 = True
        vchData.udtSalesman.Mode1 = Itm.MainUnit
        vchData.STPTSaleAccount = Itm.AltUnit
        vchData.CashCreditOption = Itm.SubUnit
        ' pro becomes the index of the first process column whose cell equals the current-process
        ' cell; the search stops at the first unnamed column, and with no match pro stays 0 so
        ' processes are copied from the first one.
        Dim pro As Integer = 0
        For i = 0 To 30
            If Len(ProcessField(i)) = 0 Then Exit For

            If wshTest.Range(ProcessField(i) & b).Value = wshTest.Range(CurrentProcessField & b).Value Then
                pro = i
                Exit For
            End If
        Next

        ' Copies processes from pro onward into GridInfo. With five process columns (0 to 4) and
        ' pro = 2, i runs 0 to 2, filling GridInfo(0..2) with processes 2, 3 and 4; at i = 3 the
        ' name is empty and the loop exits. The pro + i check keeps the index within 0 to 30.
        For i = 0 To 30
            If pro + i > 30 Then Exit For

            If Len(ProcessField(pro + i)) = 0 Then Exit For

            ' Preserve keeps earlier lines, and the upper bound i + 1 leaves one spare slot past
            ' the last filled line.
            ReDim Preserve vchData.GridInfo(0 To i + 1)
            vchData.GridInfo(i).SrNo = (i + 1)
            vchData.GridInfo(i).SeriesCode = vchData.SeriesCode
            vchData.GridInfo(i).VchType = vchData.VchType
            vchData.GridInfo(i).VchDate = vchData.VchDate
            vchData.GridInfo(i).VchCode = vchData.VchCode
            vchData.GridInfo(i).Vchno = vchData.Vchno
            vchData.GridInfo(i).ItemCode = GlobalConstant.C_MS.MasterName2Code(wshTest.Range(ProcessField(pro + i) & b).Value, 206)
            ' A zero code means the process name was not found, so the whole row is rejected.
            If vchData.GridInfo(i).ItemCode = 0 Then
                SaveJobCard = False
                createErrorFile("Invalid Process Name ; Row No." & b)
                Exit Function
            End If

        Next
        ReDim vchData.GridInfoWorkOrder(0 To 999)
        ReDim vchData.GridBSInfo(0 To 50)

        ' The second ReDim without Preserve replaces the 999-slot array, leaving one consumed line
        ' whose single bin-reference slot is handed to GetParameterDetails_JobCard below.
        ReDim vchData.GridInfoConsumed(0 To 999)
        ReDim vchData.GridInfoConsumed(0 To 0)
        ReDim vchData.GridInfoConsumed(0).udtVchItemMCBinRef(0 To 0)

        Dim l As Long = Itm.UnderGrp
        Dim selConStr(5) As String
        Dim Gr As udtMasterItemGrp = LoadItemGrpMaster(l)
        ' When the item's group has no parameter configuration of its own, l becomes -1, and that
        ' key is used for the configuration load and the parameter lookups below.
        If Gr.ParameterConfigType = 0 Then l = -1

        Dim vchConfigParameter As ConfigurationInfo.udtInvParameterSetting = GlobalConstant.C_Config.LoadConfigParameter(l)
        ' These are not assigned when the column is unmapped, so they keep whatever value they
        ' held before this call.
        If Len(Item_Param_TrackID_Field) > 0 Then tmpParameterTrackID = wshTest.Range(Item_Param_TrackID_Field & b).Value
        If Len(Item_Param_LotNo_Field) > 0 Then tmpParameterLotNo = wshTest.Range(Item_Param_LotNo_Field & b).Value
        If Len(Item_Param_HSNNo_Field) > 0 Then tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & b).Value

        If Len(Item_ParameterSupplier_Field) > 0 Then
            tmpParameterSupplier = wshTest.Range(Item_ParameterSupplier_Field & b).Value
            tmpParameterSupplier_Code = GlobalConstant.C_MS.MasterName2Code(tmpParameterSupplier, 2)
            ' An unknown supplier name rejects the row the same way an unknown process does.
            If tmpParameterSupplier_Code = 0 Then
                SaveJobCard = False
                createErrorFile("Invalid Supplier Name ; Row No." & b)
                Exit Function
            End If
        End If

        ' Only the first SrNo slots are visited, and only slots 0 to 4 have columns; selConStr
        ' entries left unassigned stay Nothing.
        For j As Integer = 0 To vchConfigParameter.SrNo - 1
            ' For a predefined slot, a value missing from the parameter master is added first and
            ' then looked up again, so the code stored after the marker prefix is never that of a
            ' missing entry.
            If j = 0 And vchConfigParameter.Predefine1 = 1 Then
                If Item_Parameter1_Field <> "" Then
                    If GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter1_Field & b).Value, 1, , l) = 0 Then
                        AddPredefineParameter(wshTest.Range(Item_Parameter1_Field & b).Value, 1, "", l)
                    End If
                End If
                If Item_Parameter1_Field <> "" Then selConStr(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter1_Field & b).Value, 1, , l)
            ElseIf j = 1 And vchConfigParameter.Predefine2 = 1 Then
                If Item_Parameter2_Field <> "" Then
                    If GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter2_Field & b).Value, 2, , l) = 0 Then
                        AddPredefineParameter(wshTest.Range(Item_Parameter2_Field & b).Value, 2, "", l)
                    End If
                End If
                If Item_Parameter2_Field <> "" Then selConStr(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter2_Field & b).Value, 2, , l)

            ElseIf j = 2 And vchConfigParameter.Predefine3 = 1 Then
                If Item_Parameter3_Field <> "" Then
                    If GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter3_Field & b).Value, 3, , l) = 0 Then
                        AddPredefineParameter(wshTest.Range(Item_Parameter3_Field & b).Value, 3, "", l)
                    End If
                End If
                If Item_Parameter3_Field <> "" Then selConStr(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter3_Field & b).Value, 3, , l)

            ElseIf j = 3 And vchConfigParameter.Predefine4 = 1 Then
                If Item_Parameter4_Field <> "" Then
                    If GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter4_Field & b).Value, 4, , l) = 0 Then
                        AddPredefineParameter(wshTest.Range(Item_Parameter4_Field & b).Value, 4, "", l)
                    End If
                End If
                If Item_Parameter4_Field <> "" Then selConStr(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter4_Field & b).Value, 4, , l)

            ElseIf j = 4 And vchConfigParameter.Predefine5 = 1 Then
                If Item_Parameter5_Field <> "" Then
                    If GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter5_Field & b).Value, 5, , l) = 0 Then
                        AddPredefineParameter(wshTest.Range(Item_Parameter5_Field & b).Value, 5, "", l)
                    End If
                End If
                If Item_Parameter5_Field <> "" Then selConStr(j) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter5_Field & b).Value, 5, , l)

            Else
                If j = 0 Then
                    If Item_Parameter1_Field <> "" Then selConStr(j) = wshTest.Range(Item_Parameter1_Field & b).Value
                ElseIf j = 1 Then
                    If Item_Parameter2_Field <> "" Then selConStr(j) = wshTest.Range(Item_Parameter2_Field & b).Value
                ElseIf j = 2 Then
                    If Item_Parameter3_Field <> "" Then selConStr(j) = wshTest.Range(Item_Parameter3_Field & b).Value
                ElseIf j = 3 Then
                    If Item_Parameter4_Field <> "" Then selConStr(j) = wshTest.Range(Item_Parameter4_Field & b).Value
                ElseIf j = 4 Then
                    If Item_Parameter5_Field <> "" Then selConStr(j) = wshTest.Range(Item_Parameter5_Field & b).Value
                End If
            End If
        Next

        Dim tmpMRP, tmpSalesPrice1, tmpSalesPrice2, tmpSalesPrice3 As Double
        Dim tmpUBC As String
        If Param_MRP <> "" Then tmpMRP = wshTest.Range(Param_MRP & b).Value
        If Param_SalesPrice1 <> "" Then tmpSalesPrice1 = wshTest.Range(Param_SalesPrice1 & b).Value
        If Param_SalesPrice2 <> "" Then tmpSalesPrice2 = wshTest.Range(Param_SalesPrice2 & b).Value
        If Param_SalesPrice3 <> "" Then tmpSalesPrice3 = wshTest.Range(Param_SalesPrice3 & b).Value
        If UBC_No <> "" Then tmpUBC = wshTest.Range(UBC_No & b).Value


        ' Amount precedence: a mapped amount column wins; otherwise the amount is
        ' GridInfo(0).MainQty times the price column, or times GridInfo(0).AmtBeforeTax when no
        ' price column is mapped. With MainQty 4 and price 25 the result is 100.
        Dim tempItemp As Double = vchData.GridInfo(0).AmtBeforeTax
        If Param_Price <> "" Then tempItemp = wshTest.Range(Param_Price & b).Value
        tempItemp = ((vchData.GridInfo(0).MainQty * tempItemp))
        If Param_Amount <> "" Then tempItemp = wshTest.Range(Param_Amount & b).Value

        Dim tempListValue As Double = 0
        Dim tempProdQty As Double = 0
        Dim tempBaseQty, tempAddQty As Double
        If Param_ListPrice <> "" Then tempListValue = wshTest.Range(Param_ListPrice & b).Value
        ' Production quantities cascade like the units: base defaults to production and additional
        ' to base, so a main column of 8 alone gives 8, 8, 8.
        If Param_Qty_Main <> "" Then tempProdQty = wshTest.Range(Param_Qty_Main & b).Value
        tempBaseQty = tempProdQty
        If Param_Qty_Alt <> "" Then tempBaseQty = wshTest.Range(Param_Qty_Alt & b).Value
        tempAddQty = tempBaseQty
        If Param_Qty_Sub <> "" Then tempAddQty = wshTest.Range(Param_Qty_Sub & b).Value

        Dim adoData As New ADODB.Recordset

        ' Parameter slot 0 is written only for items flagged with parameter details; the next call
        ' then reads slot 0 into the single bin reference prepared above.
        If Itm.ParameterDet = True Then InsertParameter(0, selConStr(0), selConStr(1), selConStr(2), selConStr(3), selConStr(4), tmpParameterHSN, tmpParameterTrackID, tmpParameterLotNo, tempProdQty, tempBaseQty, tempAddQty, tempListValue)
        GetParameterDetails_JobCard(0, vchData.GridInfoConsumed(0).udtVchItemMCBinRef(0), vchData.GridInfoConsumed(0).udtVchItemMCBinRef(0).Bin)

        vchData.CreationTime = Now
        vchData.CreationDate = Now
        ' Approval status comes from the voucher type's master approval setting for the current
        ' series.
        vchData.ApprovalStatus = LoadMasterVchApproval(InventryVchtype, 2, vchData.SeriesCode).MasterApprovalStatus
        vchData.UserName = CurrentUser
        vchData.PrintingTime = Now
        vchData.PrintingDate = Now
        vchData.ApprovedBy = CurrentUser
        vchData.AuditBy = CurrentUser

        vchData.CurrencyFact = 0
        vchData.CurrencySymbol = 1

        ' These run after the vchData fields above are set, item references first, then
        ' finished-goods tracking.
        vchItemRef()
        vchTranInvTrackFinishGoods()
        KpBackScreen1.ProgBar.Visible = True

        ' Progress(Of T) captures the synchronization context current at construction, so reports
        ' made through it reach ReportProgress1 on the UI thread when it is created there.
        Dim currentProgress As New Progress(Of Integer)(AddressOf ReportProgress1)

    End Function

End Class
