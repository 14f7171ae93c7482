' Fills this form from one stored sale or purchase type master record and lets the user step to
' the next record by name. ModifyMaster_Load reads the record for ModMasterCode through
' C_MConfig.LoadSaleTypeMaster and copies each field into the text and list parts of the form's
' composite controls. It then reworks the tax fields when the company's GSTType is "VAT", fills
' KpGridW1 from stptMultitax, applies the matching enable/disable settings and may show checklist
' user details. PageDown_MasterNext replaces ModMasterCode with the code of the following master
' in the Sale_Type or Purc_Type group, chosen by tmpSTPTType_Load, and then calls
' ModifyMaster_Load again. Both methods therefore depend on ModMasterCode and tmpSTPTType_Load
' being set before they run.
Imports GALRAZO

Partial Public Class frmSaleType2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every field from the record for the current ModMasterCode, so it can be called
    ''' again after the code changes, as PageDown_MasterNext does.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim tmpMasterData As MasterConfig.udtMasterSalePurchaseType = C_MConfig.LoadSaleTypeMaster(ModMasterCode, 0)

        txtSaleTypeName.TextBox1.Text = tmpMasterData.Name

        ' The list is cleared before the three fixed entries are added, so repeated loads do not
        ' pile up duplicate entries.
        txtAccInfo.ListBox1.Items.Clear()
        txtAccInfo.ListBox1.Items.Add("Fixed Account")
        txtAccInfo.ListBox1.Items.Add("Specify in Voucher")
        txtAccInfo.ListBox1.Items.Add("Tax % Wise")

        txtSalesAcc.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.GoodsAcc)
        txtServiceAcc.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.ServiceAcc)

        ' Each TaxType code is written to both ListBox1 and TextBox1 so the list selection and the
        ' shown text agree; a code with no match here leaves both controls holding their previous
        ' text.
        If tmpMasterData.TaxType = 0 Then txtTaxation.ListBox1.Text = "Single Tax Voucher Wise"
        If tmpMasterData.TaxType = 1 Then txtTaxation.ListBox1.Text = "Multi Tax Voucher Wise"
        If tmpMasterData.TaxType = 2 Then txtTaxation.ListBox1.Text = "Multi Tax Item Wise"
        If tmpMasterData.TaxType = 3 Then txtTaxation.ListBox1.Text = "Exempt"
        If tmpMasterData.TaxType = 7 Then txtTaxation.ListBox1.Text = "Nil Rated"

        If tmpMasterData.TaxType = 0 Then txtTaxation.TextBox1.Text = "Single Tax Voucher Wise"
        If tmpMasterData.TaxType = 1 Then txtTaxation.TextBox1.Text = "Multi Tax Voucher Wise"
        If tmpMasterData.TaxType = 2 Then txtTaxation.TextBox1.Text = "Multi Tax Item Wise"
        If tmpMasterData.TaxType = 3 Then txtTaxation.TextBox1.Text = "Exempt"
        If tmpMasterData.TaxType = 7 Then txtTaxation.TextBox1.Text = "Nil Rated"

        ' Region 0 reads "Local" under both tax systems; the label for Region 1 is chosen inside
        ' the branches below.
        If tmpMasterData.Region = 0 Then txtRegion.ListBox1.Text = "Local"
        If tmpMasterData.Region = 0 Then txtRegion.TextBox1.Text = "Local"


        ' Under VAT, code 6 means "Tax Free" and Region 1 splits into "Export" for sale types and
        ' "Import" otherwise. In the other branch, code 6 means "Zero Rated".
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then


            If tmpMasterData.TaxType = 6 Then txtTaxation.TextBox1.Text = "Tax Free"
            If tmpMasterData.TaxType = 8 Then txtTaxation.TextBox1.Text = "Tax Paid"
            If tmpMasterData.TaxType = 9 Then txtTaxation.TextBox1.Text = "Lump-sum Dealer"


            If tmpMasterData.TaxType = 6 Then txtTaxation.ListBox1.Text = "Tax Free"
            If tmpMasterData.TaxType = 8 Then txtTaxation.ListBox1.Text = "Tax Paid"
            If tmpMasterData.TaxType = 9 Then txtTaxation.ListBox1.Text = "Lump-sum Dealer"

            If tmpMasterData.Region = 1 And tmpSTPTType_Load = "SaleType" Then txtRegion.ListBox1.Text = "Export"
            If tmpMasterData.Region = 1 And tmpSTPTType_Load = "SaleType" Then txtRegion.TextBox1.Text = "Export"

            If tmpMasterData.Region = 1 And tmpSTPTType_Load <> "SaleType" Then txtRegion.ListBox1.Text = "Import"
            If tmpMasterData.Region = 1 And tmpSTPTType_Load <> "SaleType" Then txtRegion.TextBox1.Text = "Import"

        Else

            ' Outside VAT, code 5 reads "Reverse Charge" for sale types and "UnReg / RCM" for
            ' purchase types, and Region 1 reads "Inter-State".
            If tmpMasterData.TaxType = 4 Then txtTaxation.ListBox1.Text = "Non-GST"
            If tmpMasterData.TaxType = 4 Then txtTaxation.TextBox1.Text = "Non-GST"
            If tmpMasterData.TaxType = 5 And tmpSTPTType_Load = "SaleType" Then txtTaxation.TextBox1.Text = "Reverse Charge"
            If tmpMasterData.TaxType = 5 And tmpSTPTType_Load = "SaleType" Then txtTaxation.ListBox1.Text = "Reverse Charge"
            If tmpMasterData.TaxType = 5 And tmpSTPTType_Load <> "SaleType" Then txtTaxation.TextBox1.Text = "UnReg / RCM"
            If tmpMasterData.TaxType = 5 And tmpSTPTType_Load <> "SaleType" Then txtTaxation.ListBox1.Text = "UnReg / RCM"
            If tmpMasterData.TaxType = 6 Then txtTaxation.TextBox1.Text = "Zero Rated"
            If tmpMasterData.TaxType = 6 Then txtTaxation.ListBox1.Text = "Zero Rated"

            If tmpMasterData.Region = 1 Then txtRegion.ListBox1.Text = "Inter-State"
            If tmpMasterData.Region = 1 Then txtRegion.TextBox1.Text = "Inter-State"
        End If

        ' These rate and account fields are written first; for VAT companies, the block that
        ' follows may overwrite some of them.
        txtCGST.TextBox1.Text = KPCurrencyFormat(tmpMasterData.CGST, 2)
        txtSGST.TextBox1.Text = KPCurrencyFormat(tmpMasterData.SGST, 2)
        txtIGST.TextBox1.Text = KPCurrencyFormat(tmpMasterData.IGST, 2)
        txtCess.TextBox1.Text = KPCurrencyFormat(tmpMasterData.Cess, 2)
        txtADDCess.TextBox1.Text = KPCurrencyFormat(tmpMasterData.AdCess, 2)
        txtSaleEComm.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.SaleECom)
        txtEComm.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.PortalName)

        txtCalMRP.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.CalMRP)
        txtCalTaxOn.TextBox1.Text = KPCurrencyFormat(tmpMasterData.CalTaxOn, 2)
        ' The text box copies whatever item the list selects, so the shown text follows the order
        ' of the items already in txtMRPMode's list.
        txtMRPMode.ListBox1.SelectedIndex = tmpMasterData.TaxMRPMode
        txtMRPMode.TextBox1.Text = txtMRPMode.ListBox1.Text

        txtTaxIncusive.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.TaxInclu)
        txtHideItmRate.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.HideTaxRate)
        txtAdjTax.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.AdjTaxInSale)

        txtTaxCGST.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.TaxAccCGST)
        txtTaxSGST.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.TaxAccSGST)
        txtTaxIGST.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.TaxAccIGST)
        txtTaxcess.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.TaxAccCess)
        txtTaxAcess.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.TaxAccAddcess)

        txtSkipGst.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.SkipGST)
        txtTaxInvoice.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.EnableTaxInvoice)
        txtCapitalPurchase.TextBox1.Text = MasterTrueFalse2YesNo(tmpMasterData.EnableCapitalPurchase)

        ' This runs after the region text is set and reads that text back. For a Local VAT type,
        ' the stored CGST rate and CGST account move into the IGST fields, while the CGST and SGST
        ' fields show zero and MasterCode2Name(0). For example, a stored CGST of 5 appears as the
        ' IGST rate. Export and Import keep the stored IGST values instead.
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            If txtRegion.TextBox1.Text = "Local" Then
                txtCGST.TextBox1.Text = KPCurrencyFormat(0, 2)
                txtSGST.TextBox1.Text = KPCurrencyFormat(0, 2)
                txtIGST.TextBox1.Text = KPCurrencyFormat(tmpMasterData.CGST, 2)

                txtTaxCGST.TextBox1.Text = C_MS.MasterCode2Name(0)
                txtTaxSGST.TextBox1.Text = C_MS.MasterCode2Name(0)
                txtTaxIGST.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.TaxAccCGST)

            ElseIf txtRegion.TextBox1.Text = "Export" Or txtRegion.TextBox1.Text = "Import" Then
                txtCGST.TextBox1.Text = KPCurrencyFormat(0, 2)
                txtSGST.TextBox1.Text = KPCurrencyFormat(0, 2)
                txtIGST.TextBox1.Text = KPCurrencyFormat(tmpMasterData.IGST, 2)

                txtTaxCGST.TextBox1.Text = C_MS.MasterCode2Name(0)
                txtTaxSGST.TextBox1.Text = C_MS.MasterCode2Name(0)
                txtTaxIGST.TextBox1.Text = C_MS.MasterCode2Name(tmpMasterData.TaxAccIGST)
            End If
        End If

        txtInvHeading.TextBox1.Text = tmpMasterData.InvHeading
        txtInvDescr.TextBox1.Text = tmpMasterData.InvDescription
        ' The same converted AccInfo string goes into both the text and list parts, keeping them
        ' in step as with the tax fields above.
        txtAccInfo.TextBox1.Text = MasterConstant2StringSTPTType(tmpMasterData.AccInfo)
        txtAccInfo.ListBox1.Text = MasterConstant2StringSTPTType(tmpMasterData.AccInfo)
        txtTypeTrans.TextBox1.Text = MasterConstant2StringSTPTTypeTrans(tmpMasterData.TypeTrans)

        ' Only 50 rows are created, and the loops below write Rows.Item(i) directly, so i must
        ' stay under 50.
        KpGridW1.Grid.RowCount = 50
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        ' IsArray skips the grid when the array was never allocated. The loop visits indexes 0 to
        ' UBound-1 and stops at the first entry whose Taxtype is 0. For example, with UBound 5 and
        ' entry 2 holding Taxtype 0, only rows 0 and 1 are filled.
        If IsArray(tmpMasterData.stptMultitax) = True Then
            For i As Integer = 0 To UBound(tmpMasterData.stptMultitax) - 1 Step 1
                If tmpMasterData.stptMultitax(i).Taxtype = 0 Then Exit For
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_Taxtype).Value = MasterConstant2String(tmpMasterData.stptMultitax(i).Taxtype)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).CGSTPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).SGSTPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).IGSTPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_Cess).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).CessPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_ACess).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).AcessPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_Type).Value = MasterConstant2String(tmpMasterData.stptMultitax(i).Type)


                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SaleAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).SaleAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).CGSTAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).SGSTAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).IGSTAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CessAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).CessAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_AcessAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).AcessAcc)
                ' In VB, an empty string also compares equal to Nothing, so both a missing and an
                ' empty account name show as dashes.
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = "-------"
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = "-------"
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = "-------"
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CessAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CessAccount).Value = "-------"
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_AcessAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_AcessAccount).Value = "-------"

                ' This applies the header's VAT remapping to each row. Local writes the number 0
                ' into the CGST and SGST account cells, while Export and Import write empty
                ' strings; both runs happen after the dash fill above, so neither value is turned
                ' into dashes.
                If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
                    If txtRegion.TextBox1.Text = "Local" Then
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGST).Value = 0
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGST).Value = 0
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).CGSTPer, 2)

                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = 0
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = 0
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).CGSTAcc)

                    ElseIf txtRegion.TextBox1.Text = "Export" Or txtRegion.TextBox1.Text = "Import" Then
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGST).Value = 0
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGST).Value = 0
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).IGSTPer, 2)

                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = ""
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = ""
                        KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).IGSTAcc)

                    End If
                End If

            Next

            ' The second pass rewrites the rate, type and account cells without the VAT remapping,
            ' so the CGST, SGST and IGST cells end up holding each row's stored values. The cess
            ' cells and cess accounts keep what the first pass wrote.
            For i As Integer = 0 To UBound(tmpMasterData.stptMultitax) - 1 Step 1
                If tmpMasterData.stptMultitax(i).Taxtype = 0 Then Exit For
                ' Grid and label visibility are set only inside the loop, so they change only when
                ' at least one entry has a nonzero Taxtype. A TagSalePurAcc above zero hides the
                ' grid.
                If (GlobalConstant.ConfInventoryVij.TagSalePurAcc > 0) Then KpGridW1.Visible = False Else KpGridW1.Visible = True
                Label2.Visible = True

                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_Taxtype).Value = MasterConstant2String(tmpMasterData.stptMultitax(i).Taxtype)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).CGSTPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).SGSTPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGST).Value = KPCurrencyFormat(tmpMasterData.stptMultitax(i).IGSTPer, 2)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_Type).Value = MasterConstant2String(tmpMasterData.stptMultitax(i).Type)

                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SaleAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).SaleAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).CGSTAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).SGSTAcc)
                KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = C_MS.MasterCode2Name(tmpMasterData.stptMultitax(i).IGSTAcc)
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_CGSTAccount).Value = "-------"
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_SGSTAccount).Value = "-------"
                If KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = Nothing Then KpGridW1.Grid.Rows.Item(i).Cells(GrdTag_IGSTAccount).Value = "-------"
            Next
        End If

        ' The enable/disable routine runs after all values are filled, and it is picked by the
        ' same GSTType test used above.
        If NewGlobalConstant.CompanyInfoIxdatix.GSTType = "VAT" Then
            Call AllEnableDisableSetting_VAT()
        Else
            Call AllEnableDisableSetting()
        End If

        ' The audit label is built only when both settings are on; otherwise it is hidden. The
        ' text opens with "(" and is closed after both queries.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim RsTemp As ADODB.Recordset
            RsTemp = New ADODB.Recordset
            RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RsTemp = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "", 1)
            ' The method=1 row, when one exists, supplies the "Added By" name and date.
            If RsTemp.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & RsTemp.Fields("username").Value & "  " & RsTemp("entrydate").Value

            ' The bare "(" is one character long, so the separator is added only when the "Added
            ' By" part was appended.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "

            ' Ordering by entrydate1 descending with top 1 takes only the latest method=2 row for
            ' the "Modify By" part.
            RsTemp = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc", 1)
            If RsTemp.RecordCount > 0 Then LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & RsTemp.Fields("username").Value & "  " & RsTemp("entrydate").Value

            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Moves to the next master by name within the group matching tmpSTPTType_Load and reloads the
    ''' form.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        Dim tmpOldMasterCode As Long, tmpOldMastercode2 As Long, tmpName2Code As Long
        If (tmpSTPTType_Load = "SaleType") Then
            ' A code equal to Nothing, meaning zero for a numeric type, means no record is loaded,
            ' so there is nothing to step from.
            If ModMasterCode = Nothing Then Exit Sub
            tmpOldMasterCode = ModMasterCode
            tmpName2Code = 0
            ' The current name and group go to LoadNextMasterCode. Single quotes in the returned
            ' name are doubled before MasterName2Code turns it back into a code, with tmpName2Code
            ' passed in as 0.
            ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtSaleTypeName.TextBox1.Text, "Sale_Type").Replace("'", "''"), MasterConfig.MasterGroup.Sale_Type, tmpName2Code)

            ' An unchanged code is taken to mean there is no next record. A modal message is then
            ' shown and disposed, and the form keeps its current record.
            If tmpOldMasterCode = ModMasterCode Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "Next Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                ' The form is filled again only when the code has actually changed.
                Call ModifyMaster_Load()
            End If
        Else
            If ModMasterCode = Nothing Then Exit Sub
            tmpOldMastercode2 = ModMasterCode
            tmpName2Code = 0
            ' This is the purchase-side path, taken for any tmpSTPTType_Load other than
            ' "SaleType", and it searches the Purc_Type group instead.
            ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(txtSaleTypeName.TextBox1.Text, "Purc_Type").Replace("'", "''"), MasterConfig.MasterGroup.Purc_Type, tmpName2Code)

            ' The same no-change test applies here, and it ends in the same message and early
            ' exit.
            If tmpOldMastercode2 = ModMasterCode Then
                frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                frmMsgOk.lblTitle.Text = "Next Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                Call ModifyMaster_Load()
            End If
        End If
    End Sub

End Class
