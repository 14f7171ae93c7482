' Opens the item parameter dialog for the current work-order grid row, once for each
' material-centre/bin row saved for that line in VchBinItem, and copies the quantities entered
' there back into the grid and into vchData. The item's master record and the global inventory
' configuration decide whether this happens at all, and ParamWindowType picks which of two dialogs
' is used for the item. Each dialog is filled through its public fields and labels before
' ShowDialog, and its results are read after it closes but before Dispose. State is shared through
' vchData.GridInfoWorkOrder, YesNoClick, GlobalVariables.DisableParameter and the temporary tables
' TmpCheckItemSerialNumer, WorkOrderVch and VchBinItem.
Imports GALRAZO
Partial Public Class FrmWorkOrder
    Inherits Form

    ''' <summary>
    ''' Every step acts on KpGridW1's current row: cells are read through CurrentRow.Index and the
    ''' matching vchData.GridInfoWorkOrder entry. That entry is found by the same 0-based index, so
    ''' vchData must already hold an entry for this row.
    ''' </summary>
    Private Function EnterKeyGrdTag_Unit(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer) As Boolean
        Dim Griddt As DataGridViewCell
        ' The item cell of the current row; its value is the item name, which is passed with the
        ' stored item code to load the item master record.
        Griddt = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item)
        Dim RsMaster As ADODB.Recordset
        Dim tmpSql As String, tmpRow As Integer
        ' Ud supplies the parameter-details flag that gates the dialog, the expiry days used for
        ' the manufacture and expiry dates, the sale-price-applied-on option and the item group.
        Dim Ud As udtMasterItem
        Ud = NewMasterService.LoadItemInfo_Vch(vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ItemCode, Griddt.Value)
        ' All three conditions must be true: the global ParameterDetails setting, the item's own
        ' ParameterDet flag, and a True value in the row's ParamYesNo cell. VB's And evaluates
        ' every operand, so the item record is loaded and tested even when the configuration flag
        ' is off.
        If (GlobalConstant.ConfInventoryVij.ParameterDetails And Ud.ParameterDet) And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ParamYesNo).Value = True Then
            RsMaster = New ADODB.Recordset
            ' GridSrNo is 1-based, so grid index 2 matches GridSrNo 3. Ordering by SrNo makes the
            ' bins come up in the order they were saved.
            tmpSql = "SELECT *  FROM VchBinItem  where FormID='" & FormID & "' and    GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " order by GridSrNo, SrNo "
            RsMaster = C_EQ.RunTmpSqlQueryExecute(tmpSql)
            ' One pass per saved bin row. If the line has no VchBinItem rows, no dialog is shown
            ' and the recordset is simply closed.
            Do While Not RsMaster.EOF
                tmpRow = 0
                ' ParamWindowType is called with the item name. A result of 1 uses
                ' frmItemPurchaseParameter; any other value, including 0, uses
                ' frmItemPurchaseParameter2.
                tmpRow = ParamWindowType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value)
                ' A filled RefUsed cell turns GlobalVariables.DisableParameter on for the dialog.
                ' This method only ever sets it to True and never clears it. In this late-bound
                ' comparison an empty string counts as equal to Nothing.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefUsed).Value <> Nothing Then GlobalVariables.DisableParameter = True
                If tmpRow = 1 Then
                    ' The header shows the item name and the names of this bin row's material
                    ' centre (MasterCode1) and bin (MasterCode2).
                    frmItemPurchaseParameter.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value & " ; Material Centre : " & C_MS.MasterCode2Name(RsMaster.Fields("MasterCode1").Value) & " ; Bin : " & C_MS.MasterCode2Name(RsMaster.Fields("MasterCode2").Value)
                    ' Which quantities appear depends on how the units match, and every
                    ' combination falls into exactly one branch. Units Kg/Kg/Kg show only v1
                    ' ("Main Qty : 10 Kg"). Box/Pc/Pc also show v2 with the alt unit. Any case
                    ' where alt and sub differ shows all three.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmItemPurchaseParameter.lblOpnStk.Text = "Main Qty : " & RsMaster.Fields("v1").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmItemPurchaseParameter.lblOpnStk.Text = "Main Qty : " & RsMaster.Fields("v1").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & RsMaster.Fields("v2").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")"
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmItemPurchaseParameter.lblOpnStk.Text = "Main Qty : " & RsMaster.Fields("v1").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & RsMaster.Fields("v2").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")" & " (" & RsMaster.Fields("v3").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & ") "
                    End If

                    ' ItemGridSrno is the same 1-based serial that is used for GridSrNo in
                    ' VchBinItem.
                    frmItemPurchaseParameter.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
                    ' Clears this line's serial-number check rows before every dialog, including
                    ' each later bin of the same line, so each dialog starts with no entries for
                    ' this ItemGrdSrno.
                    C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer where ItemGrdSrno = " & KpGridW1.Grid.CurrentRow.Index + 1)

                    ' Converts the item name from the grid into its master code. The second
                    ' argument is passed as is; the material-centre lookup for PartyCode uses 11
                    ' instead.
                    frmItemPurchaseParameter.ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)
                    ' The row's alt and sub conversion factors are handed to the dialog under
                    ' several names: here, as AltConfactorValue/SubConFactorValue and as
                    ' tmpConFAU/tmpConFSU.
                    frmItemPurchaseParameter.tmpMasterAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    frmItemPurchaseParameter.tmpMasterSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value

                    ' The starting quantities come from this bin's VchBinItem row: v1 is the main
                    ' quantity, v2 the alt and v3 the sub.
                    frmItemPurchaseParameter.MainQty = RsMaster.Fields("v1").Value
                    frmItemPurchaseParameter.AltQty = RsMaster.Fields("v2").Value
                    frmItemPurchaseParameter.SubQty = RsMaster.Fields("v3").Value


                    ' YesNoClick is a form-level flag that the dialog may set; it is reset to 0 so
                    ' that no earlier answer carries over.
                    YesNoClick = 0

                    ' ItemOpnValue receives the same v1 main quantity as MainQty.
                    frmItemPurchaseParameter.ItemOpnValue = RsMaster.Fields("v1").Value
                    frmItemPurchaseParameter.MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmItemPurchaseParameter.AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmItemPurchaseParameter.SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    ' The voucher's validated date is both the document date and the default
                    ' manufacture date.
                    frmItemPurchaseParameter.Dated = DateValidation_Date
                    frmItemPurchaseParameter.ManufDated = DateValidation_Date
                    ' Both this line and the next set ManufacDays to ExpiryDays - 1 for a positive
                    ' value; only the next line also sets ExpDated.
                    If Ud.ExpiryDays > 0 Then frmItemPurchaseParameter.ManufacDays = Ud.ExpiryDays - 1
                    ' The expiry span counts the manufacture day itself. With ExpiryDays 30,
                    ' ManufacDays is 29 and ExpDated is the voucher date plus 29 days.
                    If Val(Ud.ExpiryDays) > 0 Then frmItemPurchaseParameter.ManufacDays = Val(Ud.ExpiryDays) - 1 : frmItemPurchaseParameter.ExpDated = DateAdd("d", Val(Ud.ExpiryDays) - 1, DateValidation_Date)
                    ' With ExpiryDays 0, the expiry date equals the voucher date. A negative value
                    ' matches neither line, so ManufacDays and ExpDated keep whatever the dialog
                    ' already held.
                    If Val(Ud.ExpiryDays) = 0 Then frmItemPurchaseParameter.ManufacDays = Val(Ud.ExpiryDays) : frmItemPurchaseParameter.ExpDated = DateAdd("d", Val(Ud.ExpiryDays), DateValidation_Date)
                    frmItemPurchaseParameter.AltConfactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    frmItemPurchaseParameter.SubConFactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
                    ' MCCode, BinCode and MCSrno together identify the bin row that this dialog
                    ' edits.
                    frmItemPurchaseParameter.MCCode = RsMaster.Fields("MasterCode1").Value
                    frmItemPurchaseParameter.BinCode = RsMaster.Fields("MasterCode2").Value

                    ''*------------------ Add On------------------------
                    frmItemPurchaseParameter.tmpAltContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    ' The conversion types for the alt and sub units are passed along with the
                    ' factors, so the dialog can convert between units.
                    frmItemPurchaseParameter.tmpSubContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmItemPurchaseParameter.tmpConFAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    frmItemPurchaseParameter.tmpConFSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
                    ''*------------------ Add On------------------------
                    frmItemPurchaseParameter.VchMasterType = True

                    ''*------------------ Add On------------------------
                    frmItemPurchaseParameter.Vchtype = InventryVchtype
                    ' Voucher context for the dialog: the inventory voucher type, the code of the
                    ' voucher being modified and the party from vchData.
                    frmItemPurchaseParameter.tmpVchCode = ModVchCode
                    frmItemPurchaseParameter.SupplierCode = vchData.Party


                    ' The row's stock material centre is converted to a code and passed as
                    ' PartyCode, separately from SupplierCode, which is vchData.Party.
                    frmItemPurchaseParameter.PartyCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value, 11)
                    frmItemPurchaseParameter.VchNo = txtVchNo.TextBox1.Text

                    ' Srno is the serial of this VchBinItem row within the grid line, as used in
                    ' the SrNo column of the query.
                    frmItemPurchaseParameter.MCSrno = RsMaster.Fields("Srno").Value
                    ' The voucher-level price-list option goes with the item's own SalePriceAppON
                    ' below.
                    frmItemPurchaseParameter.VchSalePriceOption = vchData.ItemSrnoPriceLst


                    ' Work-order details for this line come from vchData, indexed by the 0-based
                    ' grid row, unlike ItemGridSrno.
                    frmItemPurchaseParameter.ProcessCode = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ProcessCode
                    frmItemPurchaseParameter.WorkingArea = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).WorkingArea
                    frmItemPurchaseParameter.ModeType = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ModeType
                    frmItemPurchaseParameter.Wastage = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).WastageMainQty

                    ' The item's sale-price-applied-on setting and its group code come from the
                    ' master record loaded at the top.
                    frmItemPurchaseParameter.ListPriceAppliedOn = Ud.SalePriceAppON
                    frmItemPurchaseParameter.ItemGrpCode = Ud.UnderGrp
                    frmItemPurchaseParameter.FormID = FormID
                    ' Modal: execution waits here until the dialog closes, and the dialog's labels
                    ' then hold the alt and sub quantities to copy back.
                    frmItemPurchaseParameter.ShowDialog()


                    ' The label text is formatted to the configured decimals for each unit, then
                    ' converted with CDbl into vchData. This keeps the grid cell and the stored
                    ' row in step. In this branch the results go only to the grid and vchData; no
                    ' table is updated.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(frmItemPurchaseParameter.lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(frmItemPurchaseParameter.lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    ' With several bins, each pass overwrites these cells, so after the loop the
                    ' row holds the values from the last bin's dialog.
                    vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).AltQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value)
                    vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).SubQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value)
                    ' Disposed only after every value needed from it has been read.
                    frmItemPurchaseParameter.Dispose()
                Else
                    ' Same set-up as the first dialog. The differences are the write-back after
                    ' the dialog, which also returns the conversion factors and updates the
                    ' temporary tables.
                    frmItemPurchaseParameter2.lblItem.Text = "Item : " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value & " ; Material Centre : " & C_MS.MasterCode2Name(RsMaster.Fields("MasterCode1").Value) & " ; Bin : " & C_MS.MasterCode2Name(RsMaster.Fields("MasterCode2").Value)
                    ' Same unit-matching cases as the first dialog: all units equal shows v1 only;
                    ' differing main and alt with matching alt and sub adds v2; differing alt and
                    ' sub shows all three.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmItemPurchaseParameter2.lblOpnStk.Text = "Main Qty : " & RsMaster.Fields("v1").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmItemPurchaseParameter2.lblOpnStk.Text = "Main Qty : " & RsMaster.Fields("v1").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & RsMaster.Fields("v2").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")"
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        frmItemPurchaseParameter2.lblOpnStk.Text = "Main Qty : " & RsMaster.Fields("v1").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & " (" & RsMaster.Fields("v2").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & ")" & " (" & RsMaster.Fields("v3").Value & " " & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & ") "
                    End If

                    ' The 1-based line serial; the serial-number check rows for it are cleared
                    ' before the dialog opens.
                    frmItemPurchaseParameter2.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
                    C_EQ.RunSqlQueryExecute("Delete from  TmpCheckItemSerialNumer where ItemGrdSrno = " & KpGridW1.Grid.CurrentRow.Index + 1)

                    ' Item code, conversion factors and the bin row's v1/v2/v3 quantities are
                    ' passed exactly as for the first dialog.
                    frmItemPurchaseParameter2.ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6)
                    frmItemPurchaseParameter2.tmpMasterAltQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    frmItemPurchaseParameter2.tmpMasterSubQty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value

                    frmItemPurchaseParameter2.MainQty = RsMaster.Fields("v1").Value
                    frmItemPurchaseParameter2.AltQty = RsMaster.Fields("v2").Value
                    frmItemPurchaseParameter2.SubQty = RsMaster.Fields("v3").Value


                    ' Cleared before the dialog so that a stale answer in the shared YesNoClick
                    ' flag is not read as this dialog's choice.
                    YesNoClick = 0

                    ' The manufacture and expiry dates below follow the same rule as for the first
                    ' dialog: ExpiryDays 30 gives ManufacDays 29 and an expiry 29 days after the
                    ' voucher date.
                    frmItemPurchaseParameter2.ItemOpnValue = RsMaster.Fields("v1").Value
                    frmItemPurchaseParameter2.MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                    frmItemPurchaseParameter2.AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                    frmItemPurchaseParameter2.SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
                    ' The voucher's validated date is both the document date and the default
                    ' manufacture date.
                    frmItemPurchaseParameter2.Dated = DateValidation_Date
                    frmItemPurchaseParameter2.ManufDated = DateValidation_Date
                    If Ud.ExpiryDays > 0 Then frmItemPurchaseParameter2.ManufacDays = Ud.ExpiryDays - 1
                    ' For a positive ExpiryDays this overwrites the previous line's ManufacDays
                    ' with the same value and also sets ExpDated.
                    If Val(Ud.ExpiryDays) > 0 Then frmItemPurchaseParameter2.ManufacDays = Val(Ud.ExpiryDays) - 1 : frmItemPurchaseParameter2.ExpDated = DateAdd("d", Val(Ud.ExpiryDays) - 1, DateValidation_Date)
                    ' With zero expiry days, manufacture and expiry both fall on the voucher date.
                    If Val(Ud.ExpiryDays) = 0 Then frmItemPurchaseParameter2.ManufacDays = Val(Ud.ExpiryDays) : frmItemPurchaseParameter2.ExpDated = DateAdd("d", Val(Ud.ExpiryDays), DateValidation_Date)
                    frmItemPurchaseParameter2.AltConfactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    frmItemPurchaseParameter2.SubConFactorValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
                    ' Material-centre and bin codes of the bin row being edited; MCSrno below
                    ' gives its serial.
                    frmItemPurchaseParameter2.MCCode = RsMaster.Fields("MasterCode1").Value
                    frmItemPurchaseParameter2.BinCode = RsMaster.Fields("MasterCode2").Value

                    ''*------------------ Add On------------------------
                    frmItemPurchaseParameter2.tmpAltContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                    ' The conversion types and factors are passed in, and tmpConFAU/tmpConFSU are
                    ' read back after the dialog closes.
                    frmItemPurchaseParameter2.tmpSubContype = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                    frmItemPurchaseParameter2.tmpConFAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value
                    frmItemPurchaseParameter2.tmpConFSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value
                    ''*------------------ Add On------------------------
                    frmItemPurchaseParameter2.VchMasterType = True

                    ''*------------------ Add On------------------------
                    frmItemPurchaseParameter2.Vchtype = InventryVchtype
                    ' Voucher code and party identify the voucher being edited for the dialog.
                    frmItemPurchaseParameter2.tmpVchCode = ModVchCode
                    frmItemPurchaseParameter2.SupplierCode = vchData.Party


                    ' PartyCode here is the code of the row's stock material centre, not the
                    ' voucher party.
                    frmItemPurchaseParameter2.PartyCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_StkMC).Value, 11)
                    frmItemPurchaseParameter2.VchNo = txtVchNo.TextBox1.Text

                    ' Srno of this VchBinItem row; the update after the dialog uses the same value
                    ' to target this bin only.
                    frmItemPurchaseParameter2.MCSrno = RsMaster.Fields("Srno").Value
                    frmItemPurchaseParameter2.VchSalePriceOption = vchData.ItemSrnoPriceLst


                    ' Work-order fields from vchData for this line: process, working area, mode
                    ' and wastage main quantity.
                    frmItemPurchaseParameter2.ProcessCode = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ProcessCode
                    frmItemPurchaseParameter2.WorkingArea = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).WorkingArea
                    frmItemPurchaseParameter2.ModeType = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).ModeType
                    frmItemPurchaseParameter2.Wastage = vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).WastageMainQty

                    ' The item's sale-price-applied-on setting from the master record.
                    frmItemPurchaseParameter2.ListPriceAppliedOn = Ud.SalePriceAppON

                    ' Item group and form ID complete the dialog's inputs before it is shown
                    ' modally.
                    frmItemPurchaseParameter2.ItemGrpCode = Ud.UnderGrp
                    frmItemPurchaseParameter2.FormID = FormID
                    ' Blocks until the dialog closes; its tmpConFAU/tmpConFSU fields and labels
                    ' then hold the edited values.
                    frmItemPurchaseParameter2.ShowDialog()

                    ' Unlike the first dialog, this one can return changed conversion factors,
                    ' which replace the row's ConFAU and ConFSU cells.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(frmItemPurchaseParameter2.tmpConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(frmItemPurchaseParameter2.tmpConFSU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ' The sub and alt quantities come from the dialog's labels, formatted to the
                    ' configured decimals.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(frmItemPurchaseParameter2.lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(frmItemPurchaseParameter2.lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

                    ' The formatted cell values are converted back to Double so that vchData holds
                    ' exactly what the grid shows.
                    vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).AltQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value)
                    vchData.GridInfoWorkOrder(KpGridW1.Grid.CurrentRow.Index).SubQty = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value)
                    ' Saves the row's main, alt and sub quantities to WorkOrderVch. Rows there are
                    ' matched on the 0-based grid index as SrNo, while VchBinItem below uses the
                    ' 1-based GridSrNo.
                    C_EQ.RunTmpSqlQueryExecute(" Update  WorkOrderVch  Set  MainQty=" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) & ",AltQty=" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) & ",SubQty=" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) & "    where FormID='" & FormID & "' and    SrNo = " & KpGridW1.Grid.CurrentRow.Index & "")
                    ' This runs once per bin, after that bin's dialog, and writes only that bin's
                    ' VchBinItem row.
                    C_EQ.RunTmpSqlQueryExecute(" Update  VchBinItem  Set V1=" & CDbl(RsMaster.Fields("v1").Value) & ",V2=" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) & ",V3=" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) & "    where FormID='" & FormID & "' and    GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " and SrNo = " & RsMaster.Fields("Srno").Value & "")

                    ' Disposed after the conversion factors, quantities and table updates have all
                    ' used its values.
                    frmItemPurchaseParameter2.Dispose()
                End If
                ' Advances to the next bin row; the loop ends at EOF.
                RsMaster.MoveNext()
            Loop
            ' Closed only on the path where the recordset was opened, that is, inside the
            ' parameter-details branch.
            RsMaster.Close()
        End If
        If 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible) Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible)) Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                YesNoClick = 0
                If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible Then
                    frmQtyOtherUnit.ShowAltUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Or (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value) Then
                    frmQtyOtherUnit.ShowAltUnit = False
                End If
                If Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Visible Then
                    frmQtyOtherUnit.ShowSubUnit = True
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Or (Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Visible And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value) Then
                    frmQtyOtherUnit.ShowSubUnit = False
                End If
                frmQtyOtherUnit.ShowFreeQty = False
                frmQtyOtherUnit.MainQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
                frmQtyOtherUnit.txtAltConFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value)
                frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmQtyOtherUnit.txtAltPrice.TextBox1.Text = 0
                frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
                frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtSubConvFact.TextBox1.Text = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value)
                frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtSubPrice.TextBox1.Text = 0
                frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
                frmQtyOtherUnit.txtFreeAltQty.TextBox1.Text = 0
                frmQtyOtherUnit.txtFreeSubQty.TextBox1.Text = 0

                frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmQtyOtherUnit.GrdTag_MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
                frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
                frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value

                frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
                frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
                frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value

                frmQtyOtherUnit.MainFreeQtyValue = 0
                frmQtyOtherUnit.AltFreeQtyValue = 0
                frmQtyOtherUnit.SubFreeQtyValue = 0
                frmQtyOtherUnit.GrdTag_ListPriceMU = 0
                frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline
                frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
                frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                    frmQtyOtherUnit.tmpNegativeQty = True
                Else
                    frmQtyOtherUnit.tmpNegativeQty = False
                End If
                EnterKey_NotValid = False
                frmQtyOtherUnit.ShowDialog(Me)
                frmQtyOtherUnit.Dispose()

                If YesNoClick = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    C_EQ.RunTmpSqlQueryExecute(" Update  WorkOrderVch  Set AltQty=" & tmpAltQty & ",SubQty=" & tmpSubQty & "   where FormID='" & FormID & "' and    SrNo = " & KpGridW1.Grid.CurrentRow.Index & "")
                    C_EQ.RunTmpSqlQueryExecute(" Update  VchBinItem  Set V2=" & tmpAltQty & ",V3=" & tmpSubQty & "   where FormID='" & FormID & "' and    GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & "")
                End If
            End If
        End If
    End Function


End Class
