' Reads one worksheet row and turns it into one item line of the voucher held in vchData, creating
' the item master and any missing predefined parameter values when the sheet names something not
' yet on file. Column letters kept in the *_Field members are joined with the source row number to
' address cells, and an empty letter means the column is not mapped, so its value is skipped or
' defaulted. The function fills GridInfo(rInd), adds to the voucher's running net total, writes a
' bin row through temporary SQL, and finally hands parameter attributes to InsertParameter. It
' reads shared form state that must be set before the call: vchData's header values, wshTest,
' VchSer and FormID. Itm, TaxCat, STypes and the tmp* fields are overwritten here on every call.
Imports GALRAZO
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Activator
Imports System.Runtime.InteropServices
Imports CybeVia.MasterStuctures
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the row was imported, and False after writing an error-file entry for an
    ''' unresolved tax category, item group, unit or supplier; every failure jumps to FuncExit. rInd
    ''' is the zero-based grid slot and srcRInd is the worksheet row number, so with ItemCode_Field
    ''' set to "C", rInd 0 and srcRInd 5 fill the first line from cell C5. Both parameters are
    ''' ByRef, but neither is assigned here.
    ''' </summary>
    Private Function itemDetails(ByRef rInd As Integer, ByRef srcRInd As Integer) As Boolean
        Dim returnValue As Boolean
        returnValue = True

        ' Header values are copied onto the row, so vchData.Vchno and vchData.Party must already
        ' be set by the caller.
        vchData.GridInfo(rInd).Vchno = vchData.Vchno
        vchData.GridInfo(rInd).TranType = TransactionType.ItemDetails

        vchData.GridInfo(rInd).PartyCode = vchData.Party

        vchData.GridInfo(rInd).SrNo = rInd + 1

        ' A lookup result of 0 means no item with that name is on file, and the test below then
        ' sends the row into the creation path.
        If ItemCode_Field <> "" Then vchData.GridInfo(rInd).ItemCode = C_MS.MasterName2Code(CStr(wshTest.Range(ItemCode_Field & srcRInd).Value), 6)
        If ItemCode_TrackID_Field <> "" Then vchData.GridInfo(rInd).TrackID = CStr(wshTest.Range(ItemCode_TrackID_Field & srcRInd).Value)
        ' In the creation path, unit, group and tax category come from the sheet when their
        ' columns are mapped, and otherwise from the form's default text boxes.
        If vchData.GridInfo(rInd).ItemCode = 0 Then
            'create New Item Master
            tmpItemMainUnit = txtMainUnit.TextBox1.Text
            If Item_MainUnit_Field <> "" Then tmpItemMainUnit = CStr(wshTest.Range(Item_MainUnit_Field & srcRInd).Value)
            ' Units cascade: the alternate unit defaults to the main unit and the sub unit
            ' defaults to the alternate. A sheet that gives only the main unit "Pcs" therefore
            ' creates the item with "Pcs" for all three units.
            tmpItemAltUnit = tmpItemMainUnit
            If Item_AltUnit_Field <> "" Then tmpItemAltUnit = CStr(wshTest.Range(Item_AltUnit_Field & srcRInd).Value)
            tmpItemSubUnit = tmpItemAltUnit
            If Item_SubUnit_Field <> "" Then tmpItemSubUnit = CStr(wshTest.Range(Item_SubUnit_Field & srcRInd).Value)
            tmpItemGrp = txtItemGrp.TextBox1.Text
            If Item_Group_Field <> "" Then tmpItemGrp = CStr(wshTest.Range(Item_Group_Field & srcRInd).Value)
            tmpTaxCategory = txtTaxCategory.TextBox1.Text
            If Item_TaxCategory_Field <> "" Then tmpTaxCategory = CStr(wshTest.Range(Item_TaxCategory_Field & srcRInd).Value)

            ' The tax category must already exist. Unlike groups and units, there is no form
            ' switch that lets an unknown tax category through.
            If C_MS.MasterName2Code(CStr(tmpTaxCategory), 25) = 0 Then
                returnValue = False
                createErrorFile("Invalid Tax Category Name ; Row No." & srcRInd)
                GoTo FuncExit
            End If

            tmpVoucher_SeriesValue = ""
            If VchSeriesName_Field <> "" Then tmpVoucher_SeriesValue = CStr(wshTest.Range(VchSeriesName_Field & srcRInd).Value)
            tmpVoucher_JobID = ""
            If JobID_Field <> "" Then tmpVoucher_JobID = CStr(wshTest.Range(JobID_Field & srcRInd).Value)
            ' The job ID is copied onto the voucher header only here, when a new item is being
            ' created.
            vchData.JobworkID = tmpVoucher_JobID

            tmpMC = ""
            If Item_MC_Field <> "" Then tmpMC = CStr(wshTest.Range(Item_MC_Field & srcRInd).Value)

            ' An unknown group or unit is rejected only when the matching form switch reads "N".
            ' With any other value, the name is passed on to CreateItemMaster unchanged.
            If C_MS.MasterName2Code(CStr(tmpItemGrp), 5) = 0 And txtNewItmGrp.TextBox1.Text = "N" Then
                returnValue = False
                createErrorFile("Invalid Item Group Name ; Row No." & srcRInd)
                GoTo FuncExit
            End If

            ' The main, alternate and sub units are checked in that order, and the first unknown
            ' one stops the row, so the error file names only that unit.
            If C_MS.MasterName2Code(CStr(tmpItemMainUnit), 8) = 0 And txtNewUnit.TextBox1.Text = "N" Then
                returnValue = False
                createErrorFile("Invalid Item Main Unit Name ; Row No." & srcRInd)
                GoTo FuncExit
            End If

            If C_MS.MasterName2Code(CStr(tmpItemAltUnit), 8) = 0 And txtNewUnit.TextBox1.Text = "N" Then
                returnValue = False
                createErrorFile("Invalid Item Alt Unit Name ; Row No." & srcRInd)
                GoTo FuncExit
            End If

            If C_MS.MasterName2Code(CStr(tmpItemSubUnit), 8) = 0 And txtNewUnit.TextBox1.Text = "N" Then
                returnValue = False
                createErrorFile("Invalid Item Sub Unit Name ; Row No." & srcRInd)
                GoTo FuncExit
            End If

            '#############******??????????????????????????????????????????????????????????????????
            If txtNewPara.TextBox1.Text = "N" Then
                ' The last argument is False when txtNewPara reads "N" and True otherwise. The
                ' three zeros and two empty strings are passed as fixed values for every created
                ' item.
                ExcelXMLMaster.CreateItemMaster (CStr(wshTest.Range(ItemCode_Field & srcRInd).Value), tmpItemGrp, tmpItemMainUnit, tmpItemAltUnit, tmpItemSubUnit, 0, 0, 0, "", "", tmpTaxCategory, tmpMC, False)
            Else
                ExcelXMLMaster.CreateItemMaster (CStr(wshTest.Range(ItemCode_Field & srcRInd).Value), tmpItemGrp, tmpItemMainUnit, tmpItemAltUnit, tmpItemSubUnit, 0, 0, 0, "", "", tmpTaxCategory, tmpMC, True)
            End If
            ' The code is looked up again by name because the new master's code is known only
            ' after creation; if no master with that name exists afterwards, the code stays 0.
            vchData.GridInfo(rInd).ItemCode = C_MS.MasterName2Code(CStr(wshTest.Range(ItemCode_Field & srcRInd).Value), 6)

            ' Itm is reloaded so that its ParameterDet flag and group refer to the item that was
            ' just created.
            Itm = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(rInd).ItemCode)

            If Itm.ParameterDet Then
                Dim ParaInvBrunch As Long = -1
                Dim mItemCode As Long
                Dim udtPAAItemGrp As udtMasterItemGrp
                Dim udtPAAConfig As GALRAZO.ConfigurationInfo.udtInvParameterSetting

                mItemCode = Itm.MasterCode

                udtPAAItemGrp = LoadItemGrpMaster(Itm.UnderGrp)
                ' A group whose ParameterConfigType is 0 reads the parameter configuration stored
                ' under -1, and any other group reads the configuration stored under its own code.
                If udtPAAItemGrp.ParameterConfigType = 0 Then
                    ParaInvBrunch = -1
                Else
                    ParaInvBrunch = Itm.UnderGrp
                End If

                udtPAAConfig = C_Config.LoadConfigParameter(ParaInvBrunch)

                ' Track ID and lot number go into shared tmp fields that later reach
                ' InsertParameter. They are read again after the creation block for every row.
                If Len(Item_Param_TrackID_Field) > 0 Then
                    tmpParameterTrackID = wshTest.Range(Item_Param_TrackID_Field & srcRInd).Value
                End If

                If Len(Item_Param_LotNo_Field) > 0 Then
                    tmpParameterLotNo = wshTest.Range(Item_Param_LotNo_Field & srcRInd).Value
                End If

                ' This supplier check runs inside the creation path. The same check runs again
                ' later for every item, so a supplier name that is not on file fails the row
                ' either way.
                If Len(Item_ParameterSupplier_Field) > 0 Then
                    tmpParameterSupplier = wshTest.Range(Item_ParameterSupplier_Field & srcRInd).Value
                    tmpParameterSupplier_Code = C_MS.MasterName2Code(tmpParameterSupplier, 2)
                    If tmpParameterSupplier_Code = 0 Then
                        returnValue = False
                        createErrorFile("Invalid Supplier Name ; Row No." & srcRInd)
                        GoTo FuncExit
                    End If
                End If

                ' Each of the five slots is handled only when the configuration marks it as
                ' predefined and SrNo covers it: slot 1 needs SrNo > 0, and slot 5 needs SrNo > 4.
                ' A missing name is added to the parameter master under the same group key,
                ' together with the HSN read from the row.
                If udtPAAConfig.Predefine1 = 1 And udtPAAConfig.SrNo > 0 Then
                    If Len(Item_Parameter1_Field) > 0 Then
                        tmpParameterName = wshTest.Range(Item_Parameter1_Field & srcRInd).Value
                    End If
                    If Len(Item_Param_HSNNo_Field) > 0 Then
                        tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & srcRInd).Value
                    End If
                    ' The Len test keeps an empty cell, or an unmapped column that leaves
                    ' tmpParameterName empty, from being added as a blank predefined value.
                    If C_MS.MasterParaName2Code(tmpParameterName, 1, , ParaInvBrunch) = 0 And Len(tmpParameterName) > 0 Then
                        AddPredefineParameter(tmpParameterName, 1, tmpParameterHSN, ParaInvBrunch)
                    End If
                    ' Clearing the name keeps slot 1's value from carrying into slot 2 when slot
                    ' 2's column is not mapped.
                    tmpParameterName = ""
                End If

                If udtPAAConfig.Predefine2 = 1 And udtPAAConfig.SrNo > 1 Then
                    If Len(Item_Parameter2_Field) > 0 Then
                        tmpParameterName = wshTest.Range(Item_Parameter2_Field & srcRInd).Value
                    End If
                    If Len(Item_Param_HSNNo_Field) > 0 Then
                        tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & srcRInd).Value
                    End If
                    If C_MS.MasterParaName2Code(tmpParameterName, 2, , ParaInvBrunch) = 0 And Len(tmpParameterName) > 0 Then
                        AddPredefineParameter(tmpParameterName, 2, tmpParameterHSN, ParaInvBrunch)
                    End If
                    tmpParameterName = ""
                End If

                If udtPAAConfig.Predefine3 = 1 And udtPAAConfig.SrNo > 2 Then
                    If Len(Item_Parameter3_Field) > 0 Then
                        tmpParameterName = wshTest.Range(Item_Parameter3_Field & srcRInd).Value
                    End If
                    If Len(Item_Param_HSNNo_Field) > 0 Then
                        tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & srcRInd).Value
                    End If
                    If C_MS.MasterParaName2Code(tmpParameterName, 3, , ParaInvBrunch) = 0 And Len(tmpParameterName) > 0 Then
                        AddPredefineParameter(tmpParameterName, 3, tmpParameterHSN, ParaInvBrunch)
                    End If
                    tmpParameterName = ""
                End If

                If udtPAAConfig.Predefine4 = 1 And udtPAAConfig.SrNo > 3 Then
                    If Len(Item_Parameter4_Field) > 0 Then
                        tmpParameterName = wshTest.Range(Item_Parameter4_Field & srcRInd).Value
                    End If
                    If Len(Item_Param_HSNNo_Field) > 0 Then
                        tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & srcRInd).Value
                    End If
                    If C_MS.MasterParaName2Code(tmpParameterName, 4, , ParaInvBrunch) = 0 And Len(tmpParameterName) > 0 Then
                        AddPredefineParameter(tmpParameterName, 4, tmpParameterHSN, ParaInvBrunch)
                    End If
                    tmpParameterName = ""
                End If

                If udtPAAConfig.Predefine5 = 1 And udtPAAConfig.SrNo > 4 Then
                    If Len(Item_Parameter5_Field) > 0 Then
                        tmpParameterName = wshTest.Range(Item_Parameter5_Field & srcRInd).Value
                    End If
                    If Len(Item_Param_HSNNo_Field) > 0 Then
                        tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & srcRInd).Value
                    End If
                    If C_MS.MasterParaName2Code(tmpParameterName, 5, , ParaInvBrunch) = 0 And Len(tmpParameterName) > 0 Then
                        AddPredefineParameter(tmpParameterName, 5, tmpParameterHSN, ParaInvBrunch)
                    End If
                    tmpParameterName = ""
                End If
            End If
        End If
        '#############******??????????????????????????????????????????????????????????????????
        vchData.GridInfo(rInd).ItemCode = C_MS.MasterName2Code(CStr(wshTest.Range(ItemCode_Field & srcRInd).Value), 6)
        Itm = GALRAZO.NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(rInd).ItemCode)

        ' Tax rates come from the item's own tax category as of the voucher date, and the sale
        ' type comes from the voucher header. Both feed the tax split and the account choice
        ' below.
        TaxCat = LoadTaxCategory(Itm.TaxCategory, vchData.VchDate)

        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType)

        vchData.GridInfo(rInd).MatCentCode = vchData.MatCent

        ' If the main quantity column is unmapped, MainQty keeps whatever value the grid slot
        ' already held.
        If ItemMainQty_Field <> "" Then
            vchData.GridInfo(rInd).MainQty = CType(wshTest.Range(ItemMainQty_Field & srcRInd).Value, Double)
        End If

        vchData.GridInfo(rInd).FreeMU = 0
        ' Alternate and sub quantities default to the main quantity and are overwritten when their
        ' columns are mapped. Free quantities are always zero here, so each bill value and each
        ' "plus free" value equals the plain quantity read from the sheet.
        vchData.GridInfo(rInd).AltQty = vchData.GridInfo(rInd).MainQty

        vchData.GridInfo(rInd).SubQty = vchData.GridInfo(rInd).MainQty
        If ItemAltQty_Field <> "" Then vchData.GridInfo(rInd).AltQty = CType(wshTest.Range(ItemAltQty_Field & srcRInd).Value, Double)
        vchData.GridInfo(rInd).FreeAU = 0
        If ItemSubQty_Field <> "" Then vchData.GridInfo(rInd).SubQty = CType(wshTest.Range(ItemSubQty_Field & srcRInd).Value, Double)
        vchData.GridInfo(rInd).FreeSU = 0
        vchData.GridInfo(rInd).FreeQty = 0
        If NetAmt_Field <> "" Then vchData.GridInfo(rInd).Amount = CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double)
        If ItemMainQty_Field <> "" Then vchData.GridInfo(rInd).MainQtyPlusFreeQty = CType(wshTest.Range(ItemMainQty_Field & srcRInd).Value, Double)
        If ItemAltQty_Field <> "" Then vchData.GridInfo(rInd).AltQtyPlusFreeQty = CType(wshTest.Range(ItemAltQty_Field & srcRInd).Value, Double)
        If ItemSubQty_Field <> "" Then vchData.GridInfo(rInd).SubQtyPlusFreeQty = CType(wshTest.Range(ItemSubQty_Field & srcRInd).Value, Double)
        If ItemMainQty_Field <> "" Then vchData.GridInfo(rInd).BillMainQty = CType(wshTest.Range(ItemMainQty_Field & srcRInd).Value, Double)
        If ItemAltQty_Field <> "" Then vchData.GridInfo(rInd).BillAltQty = CType(wshTest.Range(ItemAltQty_Field & srcRInd).Value, Double)
        If ItemSubQty_Field <> "" Then vchData.GridInfo(rInd).BillSubQty = CType(wshTest.Range(ItemSubQty_Field & srcRInd).Value, Double)
        vchData.GridInfo(rInd).BillFreeMU = 0
        vchData.GridInfo(rInd).BillFreeAU = 0
        vchData.GridInfo(rInd).BillFreeSU = 0

        If ItemMainQty_Field <> "" Then vchData.GridInfo(rInd).BillMainPlusFree = CType(wshTest.Range(ItemMainQty_Field & srcRInd).Value, Double)
        If ItemAltQty_Field <> "" Then vchData.GridInfo(rInd).BillAltPlusFree = CType(wshTest.Range(ItemAltQty_Field & srcRInd).Value, Double)
        If ItemSubQty_Field <> "" Then vchData.GridInfo(rInd).BillSubPlusFree = CType(wshTest.Range(ItemSubQty_Field & srcRInd).Value, Double)
        vchData.GridInfo(rInd).T1 = ""
        If ListPriceMU_Field <> "" Then vchData.GridInfo(rInd).ListPriceMU = CType(wshTest.Range(ListPriceMU_Field & srcRInd).Value, Double)
        If AmtBeforeTax_Field <> "" Then vchData.GridInfo(rInd).AmtBeforeTax = CType(wshTest.Range(AmtBeforeTax_Field & srcRInd).Value, Double)

        ' The row's units come from the item master, not from the unit columns, which are read
        ' only when a new item is created.
        vchData.GridInfo(rInd).MainUnit = Itm.MainUnit

        vchData.GridInfo(rInd).ListPriceAU = 0
        vchData.GridInfo(rInd).AltUnit = Itm.AltUnit

        vchData.GridInfo(rInd).ListPriceSU = 0
        vchData.GridInfo(rInd).SubUnit = Itm.SubUnit

        If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetAmt = CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double)
        ' This adds NetAmt to the voucher total as read from the sheet. It runs before a zero
        ' NetAmt is filled in from price times quantity further down, so that derived amount is
        ' added to VchNetAmt where it is filled in.
        vchData.VchNetAmt = vchData.VchNetAmt + vchData.GridInfo(rInd).NetAmt
        ' Region 1 puts the whole rate into IGST, and region 0 splits it into CGST and SGST. In
        ' both cases the ItemOrginalTaxCategory fields keep all three category rates. Any other
        ' Region value leaves the row's rates as they were.
        If STypes.Region = 1 Then
            vchData.GridInfo(rInd).IGSTPer = TaxCat.TaxIGST
            vchData.GridInfo(rInd).CGSTPer = 0
            vchData.GridInfo(rInd).SGSTPer = 0

            vchData.GridInfo(rInd).GSTIGST = TaxCat.TaxIGST
            vchData.GridInfo(rInd).GSTCGST = 0
            vchData.GridInfo(rInd).GSTSGST = 0

            vchData.GridInfo(rInd).ItemOrginalTaxCategory_IGST = TaxCat.TaxIGST
            vchData.GridInfo(rInd).ItemOrginalTaxCategory_CGST = TaxCat.TaxCGST
            vchData.GridInfo(rInd).ItemOrginalTaxCategory_SGST = TaxCat.TaxSGST
        ElseIf STypes.Region = 0 Then
            vchData.GridInfo(rInd).IGSTPer = 0
            vchData.GridInfo(rInd).CGSTPer = TaxCat.TaxCGST
            vchData.GridInfo(rInd).SGSTPer = TaxCat.TaxSGST

            vchData.GridInfo(rInd).GSTIGST = 0
            vchData.GridInfo(rInd).GSTCGST = TaxCat.TaxCGST
            vchData.GridInfo(rInd).GSTSGST = TaxCat.TaxSGST

            vchData.GridInfo(rInd).ItemOrginalTaxCategory_IGST = TaxCat.TaxIGST
            vchData.GridInfo(rInd).ItemOrginalTaxCategory_CGST = TaxCat.TaxCGST
            vchData.GridInfo(rInd).ItemOrginalTaxCategory_SGST = TaxCat.TaxSGST
        End If
        '' Issue No W-10137
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If Itm.SpcSalesAcc Then
            ' An item with its own sales account posts there. Otherwise the account comes from
            ' configuration keyed by item, group, sale type and vchData.MatCent, with the IGST
            ' rate passed for region 1 and the CGST and SGST rates passed for every other region.
            vchData.GridInfo(rInd).AccPostName = C_MS.MasterName2Code(Itm.SalesAccountName, 2)
        ElseIf STypes.Region = 1 Then
            vchData.GridInfo(rInd).AccPostName = C_MS.MasterName2Code(C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, vchData.GridInfo(rInd).IGSTPer, 0, 0, InventryVchtype), 2)
        Else
            vchData.GridInfo(rInd).AccPostName = C_MS.MasterName2Code(C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, vchData.GridInfo(rInd).CGSTPer, vchData.GridInfo(rInd).SGSTPer, InventryVchtype), 2)
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If ListPriceMU_Field <> "" Then vchData.GridInfo(rInd).ListPriceAllUnit = CType(wshTest.Range(ListPriceMU_Field & srcRInd).Value, Double)

        If DisPer1_Field <> "" Then vchData.GridInfo(rInd).Discount1 = CType(wshTest.Range(DisPer1_Field & srcRInd).Value, Double)
        ' NetPriceAllUnit is the sheet net amount divided by MainQty and passed through
        ' KPCurrencyFormat; for example, 1180 over 10 gives 118.
        If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceAllUnit = KPCurrencyFormat(wshTest.Range(NetAmt_Field & srcRInd).Value / vchData.GridInfo(rInd).MainQty)

        vchData.GridInfo(rInd).PerUnitSelection = Itm.MainUnit

        '==='Added to avoid zero division-Issue 5(MISC) ===================
        If vchData.GridInfo(rInd).NetPriceAllUnit = 0 Then
            ' A zero net price, which comes from an empty or zero net amount cell, falls back to
            ' the list price so that the derived amount below is not zero.
            vchData.GridInfo(rInd).NetPriceAllUnit = vchData.GridInfo(rInd).ListPriceMU
        End If
        '==='Added to avoid zero division-Issue 5(MISC) End================

        If vchData.GridInfo(rInd).NetAmt = 0 Then
            ' For example, with a blank net amount, a list price of 50 and MainQty 4, the net
            ' price is 50 and NetAmt becomes 200.
            vchData.GridInfo(rInd).NetAmt = KPCurrencyFormat(vchData.GridInfo(rInd).NetPriceAllUnit * vchData.GridInfo(rInd).MainQty)
            vchData.VchNetAmt = vchData.VchNetAmt + vchData.GridInfo(rInd).NetAmt
        End If

        If AmtBeforeTax_Field <> "" Then vchData.GridInfo(rInd).AmtBeforeTax = CType(wshTest.Range(AmtBeforeTax_Field & srcRInd).Value, Double)
        ' Per-unit prices divide the same sheet net amount by each unit's quantity, so net 1200
        ' with MainQty 10 and AltQty 20 gives a main price of 120 and an alternate price of 60.
        ' The tax-exclusive branches below recompute these prices from AmtBeforeTax.
        If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceMU = KPCurrencyFormat(wshTest.Range(NetAmt_Field & srcRInd).Value / vchData.GridInfo(rInd).MainQty)
        If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceAU = KPCurrencyFormat(wshTest.Range(NetAmt_Field & srcRInd).Value / vchData.GridInfo(rInd).AltQty)
        If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceSU = KPCurrencyFormat(wshTest.Range(NetAmt_Field & srcRInd).Value / vchData.GridInfo(rInd).SubQty)

        ' TaxAmt and AfterDiscount both take the value of the tax amount column.
        If TaxAmt_Field <> "" Then vchData.GridInfo(rInd).TaxAmt = CType(wshTest.Range(TaxAmt_Field & srcRInd).Value, Double)

        If TaxAmt_Field <> "" Then vchData.GridInfo(rInd).AfterDiscount = CType(wshTest.Range(TaxAmt_Field & srcRInd).Value, Double)

        vchData.GridInfo(rInd).ItemMRP = 0

        ' Conversion factors are set to 1, and RatePerUnit to the main unit, for every imported
        ' row.
        vchData.GridInfo(rInd).ConFAU = 1
        vchData.GridInfo(rInd).ConFSU = 1
        vchData.GridInfo(rInd).RatePerUnit = Itm.MainUnit

        ' ItemDisStrature gets a fixed default. It is replaced below only when the series uses
        ' item discounts and the item has its own structure.
        vchData.GridInfo(rInd).ItemDisStrature = 501

        If AmtBeforeTax_Field <> "" Then vchData.GridInfo(rInd).AmtBeforTax_MultiCurr = CType(wshTest.Range(AmtBeforeTax_Field & srcRInd).Value, Double)

        If AmtBeforeTax_Field <> "" Then vchData.GridInfo(rInd).TaxAmt_MultiCurr = CType(wshTest.Range(AmtBeforeTax_Field & srcRInd).Value, Double)

        If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetAmt_MultiCurr = CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double)

        If AmtBeforeTax_Field <> "" Then vchData.GridInfo(rInd).ItemCostPriceBSundryAdjustment = CType(wshTest.Range(AmtBeforeTax_Field & srcRInd).Value, Double)

        ' The currency code and a rate of 1 are fixed for every imported row.
        vchData.GridInfo(rInd).CurrencyCode = 1391
        vchData.GridInfo(rInd).CurrencyRate = 1

        ' Discounts and markups apply only when the voucher series enables them. An item with
        ' SpcSalesDisStru takes its own sale discount or markup structure; any other item gets
        ' accounts set from the series' master through SettingDiscountAccounts or
        ' SettingMarkupAccounts for grid slot rInd.
        If VchSer.ItmDiscount Then
            If Itm.SpcSalesDisStru Then
                vchData.GridInfo(rInd).ItemDisStrature = Itm.SaleSpcDiscount
            Else
                SettingDiscountAccounts(VchSer.ItmDiscMaster, rInd)
            End If
        End If

        If VchSer.ItmMarkup Then
            If Itm.SpcSalesDisStru Then
                vchData.GridInfo(rInd).ItemMarkStrature = Itm.SaleSpcMarkup
            Else
                SettingMarkupAccounts(VchSer.ItmMarkMaster, rInd)
            End If

        End If

        ' Tax posting accounts for all three taxes come from the sale type, whatever the region.
        vchData.GridInfo(rInd).AccPostTax_IGST = STypes.TaxAccIGST
        vchData.GridInfo(rInd).AccPostTax_CGST = STypes.TaxAccCGST
        vchData.GridInfo(rInd).AccPostTax_SGST = STypes.TaxAccSGST

        vchData.GridInfo(rInd).FreeUnit = Itm.MainUnit

        vchData.GridInfo(rInd).GrdTag_Unit = Itm.MainUnit

        vchData.GridInfo(rInd).ItemAlias = Itm.Name

        ' For a tax-inclusive, amount-based, non-MRP sale type in region 1, IGST is backed out of
        ' the sheet net amount as net / (rate + 100) * rate, so net 1180 at 18 gives 180. The same
        ' value goes to GSTIGST_AMT, IGSTAmt_MultiCurr and IGSTAmt, and the CGST and SGST amounts
        ' are zeroed.
        If STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TaxType = EnumTaxType.TaxOnAmount And STypes.Region = 1 Then
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).GSTIGST_AMT = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).IGSTPer + 100) * vchData.GridInfo(rInd).IGSTPer)
            vchData.GridInfo(rInd).GSTCGST_AMT = 0
            vchData.GridInfo(rInd).GSTSGST_AMT = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).IGSTAmt_MultiCurr = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).IGSTPer + 100) * vchData.GridInfo(rInd).IGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).CGSTAmt_MultiCurr = 0
            vchData.GridInfo(rInd).SGSTAmt_MultiCurr = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).IGSTAmt = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).IGSTPer + 100) * vchData.GridInfo(rInd).IGSTPer)
            vchData.GridInfo(rInd).CGSTAmt = 0
            vchData.GridInfo(rInd).SGSTAmt = 0

        ElseIf STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TaxType = EnumTaxType.TaxOnAmount And STypes.Region = 0 Then
            ' In the region 0 version, the divisor adds both rates, so net 1180 at CGST 9 and SGST
            ' 9 gives 1180 / 118 * 9 = 90 for each of CGST and SGST.
            vchData.GridInfo(rInd).GSTIGST_AMT = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).GSTCGST_AMT = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + 100) * vchData.GridInfo(rInd).CGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).GSTSGST_AMT = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + 100) * vchData.GridInfo(rInd).SGSTPer)
            vchData.GridInfo(rInd).IGSTAmt_MultiCurr = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).CGSTAmt_MultiCurr = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + 100) * vchData.GridInfo(rInd).CGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).SGSTAmt_MultiCurr = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + 100) * vchData.GridInfo(rInd).SGSTPer)
            vchData.GridInfo(rInd).IGSTAmt = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).CGSTAmt = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + 100) * vchData.GridInfo(rInd).CGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).SGSTAmt = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + 100) * vchData.GridInfo(rInd).SGSTPer)

        ElseIf STypes.TaxInclu = False And STypes.TaxType = EnumTaxType.TaxOnAmount And STypes.CalMRP = False And STypes.Region = 0 Then
            ' The tax-exclusive region 0 branch backs the taxes out of the net amount the same
            ' way, but also adds the cess rates to the divisor. CessIGSTPer and ACessIGSTPer are
            ' not assigned in this function, so they add whatever the row already holds.
            ' AmtBeforeTax is then NetAmt minus the backed-out taxes and cess.
            vchData.GridInfo(rInd).GSTIGST_AMT = 0
            vchData.GridInfo(rInd).IGSTAmt = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).GSTCGST_AMT = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + vchData.GridInfo(rInd).CessIGSTPer + vchData.GridInfo(rInd).ACessIGSTPer + 100) * vchData.GridInfo(rInd).CGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).GSTSGST_AMT = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + vchData.GridInfo(rInd).CessIGSTPer + vchData.GridInfo(rInd).ACessIGSTPer + 100) * vchData.GridInfo(rInd).SGSTPer)
            vchData.GridInfo(rInd).CGSTAmt = vchData.GridInfo(rInd).GSTCGST_AMT
            vchData.GridInfo(rInd).SGSTAmt = vchData.GridInfo(rInd).GSTSGST_AMT
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).CessIGSTAmt = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + vchData.GridInfo(rInd).CessIGSTPer + vchData.GridInfo(rInd).ACessIGSTPer + 100) * vchData.GridInfo(rInd).CessIGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).ACessIGSTAmt = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).CGSTPer + vchData.GridInfo(rInd).SGSTPer + vchData.GridInfo(rInd).CessIGSTPer + vchData.GridInfo(rInd).ACessIGSTPer + 100) * vchData.GridInfo(rInd).ACessIGSTPer)
            ' For example, NetAmt 1180 with CGST 9, SGST 9 and no cess gives 90 + 90 tax and an
            ' AmtBeforeTax of 1000. With MainQty 10, the per-unit prices below become 100,
            ' replacing the prices worked out earlier from the raw net amount.
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).AmtBeforeTax = vchData.GridInfo(rInd).NetAmt - (vchData.GridInfo(rInd).GSTCGST_AMT + vchData.GridInfo(rInd).GSTSGST_AMT + vchData.GridInfo(rInd).CessIGSTAmt + (vchData.GridInfo(rInd).ACessIGSTAmt * 1))
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceMU = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).MainQty)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceAU = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).AltQty)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceSU = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).SubQty)
            '===Added to avoid zero division-Issue 5(MISC)=======================
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceAllUnit = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).MainQty)
            '===Added to avoid zero division-Issue 5(MISC) End===================

            vchData.GridInfo(rInd).IGSTAmt_MultiCurr = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).CGSTAmt_MultiCurr = vchData.GridInfo(rInd).GSTCGST_AMT
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).SGSTAmt_MultiCurr = vchData.GridInfo(rInd).GSTSGST_AMT
            vchData.GridInfo(rInd).IGSTAmt = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).CGSTAmt = vchData.GridInfo(rInd).GSTCGST_AMT
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).SGSTAmt = vchData.GridInfo(rInd).GSTSGST_AMT

        ElseIf STypes.TaxInclu = False And STypes.TaxType = EnumTaxType.TaxOnAmount And STypes.CalMRP = False And STypes.Region = 1 Then
            ' The region 1 tax-exclusive branch works as above, with IGST and cess in the divisor;
            ' NetAmt 1180 at 18 percent with no cess gives IGST 180 and an AmtBeforeTax of 1000.
            ' Sale types that match none of the four branches leave the tax amounts untouched.
            vchData.GridInfo(rInd).GSTIGST_AMT = 0
            vchData.GridInfo(rInd).CGSTAmt = 0
            vchData.GridInfo(rInd).SGSTAmt = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).GSTIGST_AMT = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).IGSTPer + vchData.GridInfo(rInd).CessIGSTPer + vchData.GridInfo(rInd).ACessIGSTPer + 100) * vchData.GridInfo(rInd).IGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).IGSTAmt = vchData.GridInfo(rInd).GSTIGST_AMT
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).CessIGSTAmt = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).IGSTPer + vchData.GridInfo(rInd).CessIGSTPer + vchData.GridInfo(rInd).ACessIGSTPer + 100) * vchData.GridInfo(rInd).CessIGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).ACessIGSTAmt = KPCurrencyFormat(CType(wshTest.Range(NetAmt_Field & srcRInd).Value, Double) / (vchData.GridInfo(rInd).IGSTPer + vchData.GridInfo(rInd).CessIGSTPer + vchData.GridInfo(rInd).ACessIGSTPer + 100) * vchData.GridInfo(rInd).ACessIGSTPer)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).AmtBeforeTax = vchData.GridInfo(rInd).NetAmt - (vchData.GridInfo(rInd).GSTIGST_AMT + vchData.GridInfo(rInd).CessIGSTAmt + (vchData.GridInfo(rInd).ACessIGSTAmt * 1))
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceMU = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).MainQty)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceAU = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).AltQty)
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceSU = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).SubQty)
            '===Added to avoid zero division-Issue 5(MISC)=======================
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).NetPriceAllUnit = KPCurrencyFormat(vchData.GridInfo(rInd).AmtBeforeTax / vchData.GridInfo(rInd).MainQty)
            '===Added to avoid zero division-Issue 5(MISC) End===================
            vchData.GridInfo(rInd).IGSTAmt_MultiCurr = 0
            If NetAmt_Field <> "" Then vchData.GridInfo(rInd).IGSTAmt_MultiCurr = vchData.GridInfo(rInd).GSTIGST_AMT
        End If

        ' The bin row for this grid serial is deleted before the insert, so importing into the
        ' same slot twice leaves one row. The insert lists no columns, so the value order must
        ' match the VchBinItem table: form ID, serial, transaction type, item, vchData.MatCent,
        ' the MasterMC2BinDefCode result twice, the three quantities with free amounts added,
        ' NetAmt three times and two zeros.
        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where GridSrNo = " & rInd + 1 & " ")
        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & rInd + 1 & _
                                 ", " & TransactionType.ItemDetails & " ," & vchData.GridInfo(rInd).ItemCode & " ," & vchData.MatCent & _
                                 "," & C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & _
                                 C_MS.MasterMC2BinDefCode(vchData.MatCent) & "," & vchData.GridInfo(rInd).MainQty + vchData.GridInfo(rInd).FreeMU & "," & _
                                  vchData.GridInfo(rInd).AltQty + vchData.GridInfo(rInd).FreeAU & "," & vchData.GridInfo(rInd).SubQty + vchData.GridInfo(rInd).FreeSU & "," & _
                                 vchData.GridInfo(rInd).NetAmt & "," & vchData.GridInfo(rInd).NetAmt & "," & _
                                 vchData.GridInfo(rInd).NetAmt & ",0,0) ")
        'Advance Parameter

        'Used this to check parameter is asked or not
        Dim vGrp As Long
        Dim vCnt As Integer
        ' TParAtt holds one attribute string per parameter slot. Slots beyond udtAPUConfig.SrNo,
        ' or with unmapped columns, stay empty when passed to InsertParameter.
        Dim TParAtt(5) As String
        Dim udtAPUItemGrp As MasterStuctures.udtMasterItemGrp
        Dim udtAPUConfig As GALRAZO.ConfigurationInfo.udtInvParameterSetting

        ' The same group rule applies as in the creation path: a group whose ParameterConfigType
        ' is 0 uses the configuration under -1, and any other group uses its own code.
        vGrp = Itm.UnderGrp

        udtAPUItemGrp = LoadItemGrpMaster(vGrp)
        If udtAPUItemGrp.ParameterConfigType = 0 Then
            vGrp = -1
        End If

        udtAPUConfig = C_Config.LoadConfigParameter(vGrp)

        ' These reads run for every row, so the track ID, lot number and HSN read here overwrite
        ' anything the creation path set. When a column is unmapped, the shared field keeps its
        ' value from an earlier step or call.
        If Len(Item_Param_TrackID_Field) > 0 Then
            tmpParameterTrackID = wshTest.Range(Item_Param_TrackID_Field & srcRInd).Value
        End If

        If Len(Item_Param_LotNo_Field) > 0 Then
            tmpParameterLotNo = wshTest.Range(Item_Param_LotNo_Field & srcRInd).Value
        End If

        If Len(Item_Param_HSNNo_Field) > 0 Then
            tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & srcRInd).Value
        End If


        ' A supplier name that is not on file fails the row, even though the grid fields and the
        ' bin row above have already been written by then.
        If Len(Item_ParameterSupplier_Field) > 0 Then
            tmpParameterSupplier = wshTest.Range(Item_ParameterSupplier_Field & srcRInd).Value
            tmpParameterSupplier_Code = C_MS.MasterName2Code(tmpParameterSupplier, 2)
            If tmpParameterSupplier_Code = 0 Then
                returnValue = False
                createErrorFile("Invalid Supplier Name ; Row No." & srcRInd)
                GoTo FuncExit
            End If
        End If

        ' The loop makes one pass per configured slot up to SrNo. Predefined slots store "@#@#@#"
        ' followed by the parameter master code, adding the value first when it is missing; other
        ' slots store the raw cell text. For example, SrNo 2 with only slot 1 predefined puts the
        ' marker plus code in TParAtt(0) and plain text in TParAtt(1).
        For vCnt = 0 To udtAPUConfig.SrNo - 1
            If vCnt = 0 And udtAPUConfig.Predefine1 = 1 Then
                If Item_Parameter1_Field <> "" Then
                    ' Values added here are given an empty HSN string, unlike those added in the
                    ' creation path.
                    If C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter1_Field & srcRInd).Value, 1, , vGrp) = 0 Then
                        AddPredefineParameter(CStr(wshTest.Range(Item_Parameter1_Field & srcRInd).Value), 1, "", vGrp)
                    End If
                End If
                If Item_Parameter1_Field <> "" Then TParAtt(vCnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(wshTest.Range(Item_Parameter1_Field & srcRInd).Value), 1, , vGrp)
            ElseIf vCnt = 1 And udtAPUConfig.Predefine2 = 1 Then
                If Item_Parameter2_Field <> "" Then
                    If C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter2_Field & srcRInd).Value, 2, , vGrp) = 0 Then
                        AddPredefineParameter(CStr(wshTest.Range(Item_Parameter2_Field & srcRInd).Value), 2, "", vGrp)
                    End If
                End If
                If Item_Parameter2_Field <> "" Then TParAtt(vCnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(wshTest.Range(Item_Parameter2_Field & srcRInd).Value), 2, , vGrp)
            ElseIf vCnt = 2 And udtAPUConfig.Predefine3 = 1 Then
                If Item_Parameter3_Field <> "" Then
                    If C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter3_Field & srcRInd).Value, 3, , vGrp) = 0 Then
                        AddPredefineParameter(CStr(wshTest.Range(Item_Parameter3_Field & srcRInd).Value), 3, "", vGrp)
                    End If
                End If
                If Item_Parameter3_Field <> "" Then TParAtt(vCnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(wshTest.Range(Item_Parameter3_Field & srcRInd).Value), 3, , vGrp)
            ElseIf vCnt = 3 And udtAPUConfig.Predefine4 = 1 Then
                If Item_Parameter4_Field <> "" Then
                    If C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter4_Field & srcRInd).Value, 4, , vGrp) = 0 Then
                        AddPredefineParameter(CStr(wshTest.Range(Item_Parameter4_Field & srcRInd).Value), 4, "", vGrp)
                    End If
                End If
                If Item_Parameter4_Field <> "" Then TParAtt(vCnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(wshTest.Range(Item_Parameter4_Field & srcRInd).Value), 4, , vGrp)
            ElseIf vCnt = 4 And udtAPUConfig.Predefine5 = 1 Then
                If Item_Parameter5_Field <> "" Then
                    If C_MS.MasterParaName2Code(wshTest.Range(Item_Parameter5_Field & srcRInd).Value, 5, , vGrp) = 0 Then
                        AddPredefineParameter(CStr(wshTest.Range(Item_Parameter5_Field & srcRInd).Value), 5, "", vGrp)
                    End If
                End If
                If Item_Parameter5_Field <> "" Then TParAtt(vCnt) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(wshTest.Range(Item_Parameter5_Field & srcRInd).Value), 5, , vGrp)
            ElseIf vCnt = 0 Then
                ' Slots not marked as predefined fall through to these branches and keep the cell
                ' text unchanged.
                If Item_Parameter1_Field <> "" Then TParAtt(vCnt) = CStr(wshTest.Range(Item_Parameter1_Field & srcRInd).Value)
            ElseIf vCnt = 1 Then
                If Item_Parameter2_Field <> "" Then TParAtt(vCnt) = CStr(wshTest.Range(Item_Parameter2_Field & srcRInd).Value)
            ElseIf vCnt = 2 Then
                If Item_Parameter3_Field <> "" Then TParAtt(vCnt) = CStr(wshTest.Range(Item_Parameter3_Field & srcRInd).Value)
            ElseIf vCnt = 3 Then
                If Item_Parameter4_Field <> "" Then TParAtt(vCnt) = CStr(wshTest.Range(Item_Parameter4_Field & srcRInd).Value)
            ElseIf vCnt = 4 Then
                If Item_Parameter5_Field <> "" Then TParAtt(vCnt) = CStr(wshTest.Range(Item_Parameter5_Field & srcRInd).Value)
            End If

        Next

        ' The MRP, sales price and UBC values are read only when their columns are mapped;
        ' otherwise they keep the type's default of 0 or Nothing.
        Dim Param_MRP_Value As Double
        If Param_MRP <> "" Then Param_MRP_Value = CType(wshTest.Range(Param_MRP & srcRInd).Value, Double)

        Dim Param_SalesPrice1_Value As Double
        If Param_SalesPrice1 <> "" Then Param_SalesPrice1_Value = CType(wshTest.Range(Param_SalesPrice1 & srcRInd).Value, Double)

        Dim Param_SalesPrice2_Value As Double
        If Param_SalesPrice2 <> "" Then Param_SalesPrice2_Value = CType(wshTest.Range(Param_SalesPrice2 & srcRInd).Value, Double)

        Dim Param_SalesPrice3_Value As Double
        If Param_SalesPrice3 <> "" Then Param_SalesPrice3_Value = CType(wshTest.Range(Param_SalesPrice3 & srcRInd).Value, Double)

        Dim UBC_No_Value As String
        If UBC_No <> "" Then UBC_No_Value = CType(wshTest.Range(UBC_No & srcRInd).Value, String)

        Dim Param_Price_Value As Double
        Dim Param_Amount_Value As Double
        Dim Param_ListPrice_Value As Double
        Dim Param_QtyMain_Value As Double
        Dim Param_QtyAlt_Value As Double
        Dim Param_QtySub_Value As Double

        ' The price defaults to the row's AmtBeforeTax, and the amount defaults to MainQty times
        ' that price; each is replaced by its column's value when that column is mapped.
        Param_Price_Value = vchData.GridInfo(rInd).AmtBeforeTax
        If Param_Price <> "" Then Param_Price_Value = CType(wshTest.Range(Param_Price & srcRInd).Value, Double)

        Param_Amount_Value = vchData.GridInfo(rInd).MainQty * Param_Price_Value
        If Param_Amount <> "" Then Param_Amount_Value = CType(wshTest.Range(Param_Amount & srcRInd).Value, Double)
        If Param_ListPrice <> "" Then Param_ListPrice_Value = CType(wshTest.Range(Param_ListPrice & srcRInd).Value, Double)
        ' Parameter quantities cascade like the item units: main is 0 when unmapped, alternate
        ' defaults to main, and sub defaults to alternate. A mapped main quantity of 5 alone
        ' therefore gives 5 for all three.
        If Param_Qty_Main <> "" Then Param_QtyMain_Value = CType(wshTest.Range(Param_Qty_Main & srcRInd).Value, Double)
        Param_QtyAlt_Value = Param_QtyMain_Value
        If Param_Qty_Alt <> "" Then Param_QtyAlt_Value = CType(wshTest.Range(Param_Qty_Alt & srcRInd).Value, Double)
        Param_QtySub_Value = Param_QtyAlt_Value
        If Param_Qty_Sub <> "" Then Param_QtySub_Value = CType(wshTest.Range(Param_Qty_Sub & srcRInd).Value, Double)

        Dim Rs1 As New ADODB.Recordset 'Given this dependency because sometimes mata center and item grp will not be selected. Otherwise select can make a lot of mess.

        ' InsertParameter runs only for items that track parameters. It receives, for grid slot
        ' rInd, the five slot strings, the HSN, track ID and lot number, the three parameter
        ' quantities and the list price.
        If Itm.ParameterDet = True Then
            InsertParameter(rInd,
                          TParAtt(0),
                          TParAtt(1),
                          TParAtt(2),
                          TParAtt(3),
                          TParAtt(4),
                          tmpParameterHSN,
                          tmpParameterTrackID,
                          tmpParameterLotNo,
                          Param_QtyMain_Value,
                          Param_QtyAlt_Value,
                          Param_QtySub_Value,
                          Param_ListPrice_Value)
        End If
' Every validation failure jumps here with returnValue set to False. Fields and bin rows written
' before the jump are not undone.
FuncExit:
        Return returnValue
    End Function
End Class
