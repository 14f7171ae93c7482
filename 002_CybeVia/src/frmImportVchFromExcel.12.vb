' Turns the mapping grid KpGridW1 into form state for the Excel voucher import, as set up by
' VisibleText_Setting. It first resets the *_Visible flags, Para_Enable and the manual-entry
' controls to their defaults. It then reads the grid's rows from the top. Each row names a
' category in its first cell ("Header Field" or "Item Field") and a target name in its second
' cell, and its third cell's value goes into a form-level field or a hidden textbox. For each
' mapped header value, it hides the matching manual-entry control and clears its flag, and for
' some fields it shows a "new" control instead. After the loop, the voucher type and the party
' mapping can hide further controls.
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only from the rows KpGridW1 holds when it runs, so fill the grid first or every flag
    ''' stays True and every manual control stays visible. Each *_Visible flag ends False exactly
    ''' when a matching "Header Field" row was found, and Para_Enable ends False when any of the
    ''' Param_HSNNo, Param_Supplier, Param_LotNo, Param_TrackingID or Param1–Param5 name rows
    ''' appears.
    ''' </summary>
    Private Sub VisibleText_Setting()
        ' BlankField runs before any value is read from the grid, so the fields and textboxes set
        ' in the loop below are not overwritten by it afterwards.
        BlankField()
        ' These three purchase-bill values are set only by their own grid rows further down.
        ' Emptying them here means that, with no such row, they read as empty rather than keeping
        ' a value from an earlier run of this method.
        tmpPurchase_orgDateField = ""
        tmpOrg_Purchase_BillNo = ""
        tmpOriginal_Purchase_GoodsDesc = ""
        ' Each flag starts True, meaning the user enters that value on the form. The loop sets a
        ' flag False when the grid supplies the value. For Location, MC_Visible is assigned False
        ' twice in the same block, which has the same effect as once.
        MC_Visible = True
        TaxCategory_Visible = True
        Series_Visible = True
        SaleType_Visible = True
        Vchno_Visible = True
        Party_Visible = True
        Date_Visible = True
        PartyGrp_Visible = True
        Mode_Visible = True
        ' Cleared by the item-parameter name rows in the loop and never set back to True inside
        ' it. A single such row anywhere in the grid therefore leaves it False.
        Para_Enable = True

        ' Manual-entry controls for party, sale type, voucher number, date and series start
        ' visible. The loop hides only those whose value the grid provides. The default state is
        ' "everything typed by hand".
        txtParty.Visible = True
        lblParty.Visible = True
        txtSaleType.Visible = True
        lblSalePurType.Visible = True
        txtVchNo.Visible = True
        lblVchno.Visible = True
        txtDateNepali.Visible = True
        lblDate.Visible = True
        txtSeries.Visible = True
        ' The series label is switched with Enabled, not Visible, and the loop matches this by
        ' disabling it when Series is mapped. The label itself therefore never disappears in this
        ' method.
        lblSeries.Enabled = True
        ' The new item group and new unit controls start hidden. Only an Item_Group row, or a
        ' Unit_Main, Unit_Alt or Unit_Sub row, makes them visible again below.
        lblNewItmGrp.Visible = False
        txtNewItmGrp.Visible = False
        lblNewUnit.Visible = False
        txtNewUnit.Visible = False

        ' The parameter-creation controls depend on the inventory setting ParameterDetails, not on
        ' the grid. The grid rows for parameters change only Para_Enable.
        If ConfInventoryVij.ParameterDetails = True Then
            lblCreatePara.Enabled = True
            txtNewPara.Visible = True
        Else
            lblCreatePara.Enabled = False
            txtNewPara.Visible = False
            ' The box is hidden but is still given "N". Any code that reads
            ' txtNewPara.TextBox1.Text then gets "N" instead of whatever text the box held before.
            txtNewPara.TextBox1.Text = "N"
        End If

        ' The If blocks are independent, with no ElseIf, so one row can trigger several blocks.
        ' Sale_Purchase_Type, Series, Location, Item and TrackingID each have two matching blocks.
        ' When two grid rows share a category and name, the later row's value overwrites the
        ' earlier one.
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Len returns 0 for both an empty string and Nothing, so the first row whose first
            ' cell is blank or unset ends the scan. Example: with rows 0–4 filled, row 5 blank and
            ' row 6 filled, row 6 is never read.
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            ' The sale type value goes into the hidden txtSaleType textbox, so code that reads the
            ' textbox still gets the mapped value even though the user can no longer see or edit
            ' it.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Sale_Purchase_Type" Then
                txtSaleType.Visible = False
                txtSaleType.TextBox1.Text = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblSalePurType.Visible = False
                SaleType_Visible = False
            End If
            ' Same pattern as sale type: the voucher number entry is hidden, and the third cell's
            ' value is written into its textbox so the textbox still holds the value.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Voucher_Number" Then
                txtVchNo.Visible = False
                txtVchNo.TextBox1.Text = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblVchno.Visible = False
                Vchno_Visible = False
            End If
            ' Series only hides its controls here and copies no value into txtSeries. The series
            ' name is stored in VchSeriesName_Field by the second Series block further down.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Series" Then
                txtSeries.Visible = False
                lblSeries.Enabled = False
                Series_Visible = False
            End If
            ' A mapped Location swaps the existing location selector for the txtNewMC/lblNewMC
            ' controls. The cell value itself is stored in Item_MC_Field by the later Location
            ' block.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Location" Then
                txtMatCent.Visible = False
                lblMC.Enabled = False
                MC_Visible = False
                txtNewMC.Visible = True
                lblNewMC.Enabled = True
                MC_Visible = False
            End If
            ' The header Tax_Category row only hides the tax category entry and stores no value.
            ' The "Item Field" Tax_Category row is the one that fills Item_TaxCategory_Field.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Tax_Category" Then
                txtTaxCategory.Visible = False
                lblTaxCat.Enabled = False
                TaxCategory_Visible = False
            End If
            ' This second Sale_Purchase_Type match also disables the label. A matching row
            ' therefore leaves lblSalePurType both hidden and disabled, while the value was
            ' already copied by the first block.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Sale_Purchase_Type" Then
                txtSaleType.Visible = False
                lblSalePurType.Enabled = False
                SaleType_Visible = False
            End If
            ' The party value is copied into the hidden txtParty textbox, and the new-party
            ' controls are revealed. The visibility of txtNewParty set here later decides whether
            ' the account group controls stay visible after the loop.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Party" Then
                txtParty.Visible = False
                txtParty.TextBox1.Text = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblParty.Enabled = False
                txtNewParty.Visible = True
                lblNewParty.Enabled = True
                Party_Visible = False
            End If
            ' Unlike sale type and party, the mode value is not copied into txtMode. It is kept
            ' only in VchMode_Field.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Mode_Voucher" Then
                txtMode.Visible = False
                VchMode_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblMode.Visible = False
                Mode_Visible = False

            End If
            ' The settlement rows for Narration1–10, Chq_Amount, CashAmount, Amount1–10 and the
            ' Account_Cash, Account_Party, Account_Cheque and Account1–10 names each copy their
            ' third cell into a same-named field and change no control.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration1" Then
                Settelment_Narration1 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration2" Then
                Settelment_Narration2 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration3" Then
                Settelment_Narration3 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration4" Then
                Settelment_Narration4 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration5" Then
                Settelment_Narration5 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration6" Then
                Settelment_Narration6 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration7" Then
                Settelment_Narration7 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration8" Then
                Settelment_Narration8 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration9" Then
                Settelment_Narration9 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Narration10" Then
                Settelment_Narration10 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            ' The grid row name "Settelment_Chq_Amount" fills Settelment_ChequeAmount. This is the
            ' one settlement block where the field name does not match the row name.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Chq_Amount" Then
                Settelment_ChequeAmount = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_CashAmount" Then
                Settelment_CashAmount = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount1" Then
                Settelment_Amount1 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount2" Then
                Settelment_Amount2 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount3" Then
                Settelment_Amount3 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount4" Then
                Settelment_Amount4 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount5" Then
                Settelment_Amount5 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount6" Then
                Settelment_Amount6 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount7" Then
                Settelment_Amount7 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount8" Then
                Settelment_Amount8 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount9" Then
                Settelment_Amount9 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Amount10" Then
                Settelment_Amount10 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account_Cash" Then
                Settelment_Account_Cash = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account_Party" Then
                Settelment_Account_Party = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account_Cheque" Then
                Settelment_Account_Cheque = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account1" Then
                Settelment_Account1 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account2" Then
                Settelment_Account2 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account3" Then
                Settelment_Account3 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account4" Then
                Settelment_Account4 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account5" Then
                Settelment_Account5 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account6" Then
                Settelment_Account6 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account7" Then
                Settelment_Account7 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account8" Then
                Settelment_Account8 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account9" Then
                Settelment_Account9 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Settelment_Account10" Then
                Settelment_Account10 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If

            ' A mapped Voucher_Date hides the date entry and its label, and keeps the third cell's
            ' value in tmpDateField rather than in txtDateNepali.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Voucher_Date" Then
                txtDateNepali.Visible = False
                tmpDateField = KpGridW1.Grid.Rows(i).Cells(2).Value
                Date_Visible = False
                lblDate.Visible = False
            End If
            ' These three rows only store values and touch no control. Because of the reset at the
            ' top of the method, each of these fields stays empty unless its row is present.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Org_Purchase_BillDate" Then
                tmpPurchase_orgDateField = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Original_Purchase_GoodsDesc" Then
                tmpOriginal_Purchase_GoodsDesc = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Org_Purchase_BillNo" Then
                tmpOrg_Purchase_BillNo = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            '=================Item Field=============
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Item" Then
                ' Item code and tracking ID are also read by a second pair of identical blocks
                ' near the end of the loop. Both copy the same cell, so the field ends with that
                ' row's value either way.
                ItemCode_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If

            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "TrackingID" Then
                ItemCode_TrackID_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If


            ' A mapped item group hides the existing group selector and reveals the new item group
            ' controls that were hidden at the start of the method.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Item_Group" Then
                Item_Group_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblItemGrp.Enabled = False
                txtItemGrp.Visible = False
                lblNewItmGrp.Visible = True
                txtNewItmGrp.Visible = True
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Series" Then
                ' This is where a Series header row's value is stored. The earlier Series block
                ' only hid the series controls.
                VchSeriesName_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Job_ID" Then
                ' Job_ID is a header row that only stores its value and changes no control.
                JobID_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Tax_Category" Then
                ' The item-level tax category is stored here, separately from the header
                ' Tax_Category row, which stores nothing.
                Item_TaxCategory_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Location" Then
                ' Although this is the "Header Field" Location row, its value goes into
                ' Item_MC_Field. The earlier Location block has already swapped the location
                ' controls.
                Item_MC_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Unit_Main" Then
                ' Only a Unit_Main row hides the whole manual unit block: main, alternate and sub
                ' unit boxes, both conversion factors and both conversion types, together with
                ' their labels. It also shows the new unit controls.
                Item_MainUnit_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblNewUnit.Visible = True
                txtNewUnit.Visible = True
                lblMainUnit.Enabled = False
                lblAltUnit.Enabled = False
                lblSubUnit.Enabled = False
                lblAltCF.Enabled = False
                lblSubCF.Enabled = False
                lblAltCT.Enabled = False
                lblSubCT.Enabled = False
                txtMainUnit.Visible = False
                txtAltUnit.Visible = False
                txtSubUnit.Visible = False
                txtConFact.Visible = False
                txtSubConFact.Visible = False
                txtConType.Visible = False
                txtSubConType.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Unit_Alt" Then
                ' Unit_Alt and Unit_Sub only reveal the new unit controls and do not hide the
                ' manual unit boxes. A grid that maps alternate or sub units without Unit_Main
                ' leaves both sets of controls visible.
                Item_AltUnit_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblNewUnit.Visible = True
                txtNewUnit.Visible = True
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Unit_Sub" Then
                Item_SubUnit_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                lblNewUnit.Visible = True
                txtNewUnit.Visible = True
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_HSNNo" Then
                ' Each of the HSN, supplier, lot number, tracking ID and Param1–Param5 name rows
                ' stores its value and clears Para_Enable. Any one of them is enough to leave
                ' Para_Enable False.
                Item_Param_HSNNo_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_Supplier" Then
                Item_ParameterSupplier_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_LotNo" Then
                Item_Param_LotNo_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False

            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_TrackingID" Then
                Item_Param_TrackID_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False

            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param1_Name" Then
                Item_Parameter1_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False

            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param2_Name" Then
                Item_Parameter2_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param3_Name" Then
                Item_Parameter3_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param4_Name" Then
                Item_Parameter4_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param5_Name" Then
                Item_Parameter5_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
                Para_Enable = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Quantity_Main_Unit" Then
                ' The main-unit quantity is stored here. The alternate and sub quantities are read
                ' further down from Quantity_Alt_Unit and Quantity_Sub_Unit.
                ItemMainQty_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Current_Process" Then
                ' Current_Process only stores its value and does not write into the ProcessField
                ' array.
                CurrentProcessField = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_01" Then
                ' Process_NN goes into ProcessField at index NN minus one. Example: Process_01
                ' goes to index 0, Process_11 to index 10 and Process_30 to index 29. ProcessField
                ' must therefore hold at least 30 entries, or the higher rows fail with an index
                ' error.
                ProcessField(0) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_02" Then
                ProcessField(1) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_03" Then
                ProcessField(2) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_04" Then
                ProcessField(3) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_05" Then
                ProcessField(4) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_06" Then
                ProcessField(5) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_07" Then
                ProcessField(6) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_08" Then
                ProcessField(7) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_09" Then
                ProcessField(8) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_10" Then
                ProcessField(9) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            'Extended Process
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_11" Then
                ProcessField(10) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_12" Then
                ProcessField(11) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_13" Then
                ProcessField(12) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_14" Then
                ProcessField(13) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_15" Then
                ProcessField(14) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If

            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_16" Then
                ProcessField(15) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_17" Then
                ProcessField(16) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_18" Then
                ProcessField(17) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_19" Then
                ProcessField(18) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_20" Then
                ProcessField(19) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_21" Then
                ProcessField(20) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_22" Then
                ProcessField(21) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_23" Then
                ProcessField(22) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_24" Then
                ProcessField(23) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_25" Then
                ProcessField(24) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_26" Then
                ProcessField(25) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_27" Then
                ProcessField(26) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_28" Then
                ProcessField(27) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_29" Then
                ProcessField(28) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Process_30" Then
                ProcessField(29) = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_Qty_Main" Then
                ' Unlike the parameter name rows above, Param_Qty_Main and the other Param_ value
                ' rows (ListPrice, Qty_Alt, Qty_Sub, MRP, SalesPrice1–3, Price, Amount) only store
                ' values and leave Para_Enable unchanged.
                Param_Qty_Main = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_ListPrice" Then
                Param_ListPrice = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_Qty_Alt" Then
                Param_Qty_Alt = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_Qty_Sub" Then
                Param_Qty_Sub = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Quantity_Alt_Unit" Then
                ItemAltQty_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Quantity_Sub_Unit" Then
                ItemSubQty_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And (KpGridW1.Grid.Rows(i).Cells(1).Value = "Item_Net_Value" Or KpGridW1.Grid.Rows(i).Cells(1).Value = "Amount") Then
                ' Either "Item_Net_Value" or "Amount" fills NetAmt_Field. If the grid has both,
                ' the one in the lower row wins.
                NetAmt_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If

            'Before Tax
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "List_Price" Then
                ' The List_Price row is stored in ListPriceMU_Field.
                ListPriceMU_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Nett_Price_After_Discount" Then
                ' The row names and field names differ here. "Nett_Price_After_Discount" fills
                ' AmtBeforeTax_Field, and "Amount_Before_Tax_Total" fills TaxAmt_Field.
                AmtBeforeTax_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Amount_Before_Tax_Total" Then
                TaxAmt_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Discount_Percentage1" Then
                ' The discount percentage and the discount amount come from separate rows. Only
                ' the first discount pair is read here.
                DisPer1_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Discount_Amount1" Then
                DisAmt1_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Item" Then
                ItemCode_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If

            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "TrackingID" Then
                ItemCode_TrackID_Field = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If

            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "UBC_No" Then
                ' UBC_No is an item row that only stores its value.
                UBC_No = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_MRP" Then
                Param_MRP = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_SalesPrice1" Then
                Param_SalesPrice1 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_SalesPrice2" Then
                Param_SalesPrice2 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_SalesPrice3" Then
                Param_SalesPrice3 = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_Price" Then
                Param_Price = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field" And KpGridW1.Grid.Rows(i).Cells(1).Value = "Param_Amount" Then
                Param_Amount = KpGridW1.Grid.Rows(i).Cells(2).Value
            End If
        Next
        ' For an "Open Job Card" voucher type, the sale type, mode, location and auto-tax controls
        ' are hidden whatever the grid mapped. This overrides the visibility set above but leaves
        ' SaleType_Visible, Mode_Visible and MC_Visible as the loop left them. lblMC is hidden
        ' here, whereas the loop only disabled it.
        If txtVchType.TextBox1.Text = "Open Job Card" Then
            txtSaleType.Visible = False
            lblSalePurType.Visible = False
            lblMode.Visible = False
            txtMode.Visible = False
            lblMC.Visible = False
            txtMatCent.Visible = False
            lblAutoTax.Visible = False
            txtAutoTax.Visible = False
        End If
        ' The account group controls stay visible only while txtNewParty is visible. In this
        ' method, only a Party header row makes txtNewParty visible, and nothing here hides it, so
        ' without a Party row it keeps whatever visibility it had before the call.
        If txtNewParty.Visible = False Then
            lblAccGrp.Visible = False
            txtAccGrp.Visible = False
        End If
    End Sub


End Class
