' Rebuilds the physical stock-taking form's in-memory voucher rows from stored tables and resets
' its grid. CvsetLoadDataFromInsertGrid reads PhysicalStkTrack rows for the current FormID, either
' one row by index or every row below 1000. For each row it fills vchData.GridInfo with item,
' unit, quantity, description and parameter values, adds additional-field entries from AddFldInfo
' and bin entries from VchBinItem, and calls the serial, parameter and batch helpers for each bin
' entry. It also writes the parameter values into KpGridW1 cells at the same index, so those grid
' rows must already exist, as BlankGrid provides. vchData header fields and txtVchNo are read for
' each row, so they must be set before loading.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.PublicUDT
Imports GALRAZO.PublicVariables
Imports GALRAZO.ProcFunc
Imports GALRAZO.COAInfo
Imports GALRAZO.NewUpdAddFieldInfo
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.RecordSetFunc
Imports GALRAZO.AccEBankCons
Imports GALRAZO.SelectionTagInfo
Imports GALRAZO.SetGridTagFunc
Imports GALRAZO.PayCreditNoteUDT
Imports GALRAZO.ManualOptionPostUDT

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

#Region "'Common Variables/Structure."


#End Region

#Region "'Set Grid Information"

#End Region

    ''' <summary>
    ''' rowIndex below 1000 reloads just that stored row, while the default 1000 reloads all rows.
    ''' Being ByRef, the caller's variable ends up holding the Srno of the last record read.
    ''' </summary>
    Private Sub CvsetLoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        ' Any runtime error jumps to ERR1 and stops the load, leaving whatever rows were already
        ' filled in vchData. One such error is a null in a column read without an IsDBNull check.
        On Error GoTo ERR1
        '------------------------------------------------------------------------
        '---Defining the Variables

        Dim rsINS As New ADODB.Recordset
        Dim rsINSFld As New ADODB.Recordset
        Dim rsItmUBC As New ADODB.Recordset
        Dim cntAltRec As New ADODB.Recordset
        Dim I As Integer
        Dim vI As Integer
        Dim vCntAltInfo As Integer
        Dim Sql As String

        '------------------------------------------------------------------------
        rsINS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsINSFld.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsItmUBC.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        cntAltRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' In single-row mode the array index equals the stored Srno, and other rows in vchData are
        ' left untouched. For example, rowIndex 4 reads Srno 4 into GridInfo(4) and grid row 4.
        If rowIndex < 1000 Then
            ' Doubling single quotes in FormID keeps the SQL string literal intact.
            rsINS = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  PhysicalStkTrack  where  FormID = '" & Replace(FormID, "'", "''") & "' and  Srno = " & rowIndex, 1)
            I = rowIndex
        Else
            ' Erase followed by ReDim gives each array 1000 fresh elements (0 to 999); after
            ' Erase, Preserve has nothing to keep. Only GridInfo is filled below; the work-order
            ' and consumed arrays are only reset.
            Erase vchData.GridInfo
            ReDim Preserve vchData.GridInfo(999)
            Erase vchData.GridInfoWorkOrder
            ReDim Preserve vchData.GridInfoWorkOrder(999)
            Erase vchData.GridInfoConsumed
            ReDim Preserve vchData.GridInfoConsumed(999)
            I = 0
            ' The SrNo < 1000 filter keeps the row count within the 0 to 999 array bound set
            ' above.
            rsINS = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  PhysicalStkTrack  where  FormID = '" & Replace(FormID, "'", "''") & "' and  SrNo < 1000 order by SrNo", 1)
        End If

        ''-- Record Loop Start
        Do While Not (rsINS.EOF)
            ' The current Srno is the key for the AddFldInfo lookup just below.
            rowIndex = rsINS.Fields("Srno").Value

            '---Get AddlFld. Information
            vCntAltInfo = 0
            ' State 1 means open. The previous row's recordset is closed before the variable is
            ' reassigned.
            If cntAltRec.State = 1 Then cntAltRec.Close()
            ' AddFldInfo is keyed by the stored Srno through GridRowIndex, whereas VchBinItem
            ' below is keyed by I + 1.
            cntAltRec = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex, 1)
            Do While Not cntAltRec.EOF
                ' On the first record ReDim Preserve cuts Info down to one element, so entries
                ' from an earlier load are dropped. After that the array grows by one element per
                ' record. If there are no records, Info keeps its previous contents.
                ReDim Preserve vchData.GridInfo(I).udtAddFieldMultiple.Info(vCntAltInfo)
                vchData.GridInfo(I).udtAddFieldMultiple.Info(vCntAltInfo).AddfldNumber1 = cntAltRec.Fields("AddFld1").Value
                vchData.GridInfo(I).udtAddFieldMultiple.Info(vCntAltInfo).AddfldNumber2 = cntAltRec.Fields("AddFld2").Value
                vchData.GridInfo(I).udtAddFieldMultiple.Info(vCntAltInfo).AddfldNumber3 = cntAltRec.Fields("AddFld3").Value
                vchData.GridInfo(I).udtAddFieldMultiple.Info(vCntAltInfo).CopyToResult = cntAltRec.Fields("CopyToResult").Value
                vCntAltInfo = vCntAltInfo + 1
                cntAltRec.MoveNext()
            Loop


            If rsItmUBC.State = 1 Then rsItmUBC.Close()
            ' Bin rows use a 1-based GridSrNo: index 0 looks up GridSrNo 1. In single-row mode
            ' this becomes rowIndex + 1.
            rsItmUBC = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & I + 1, 1)
            vI = 0
            Do While Not (rsItmUBC.EOF)
                ReDim Preserve vchData.GridInfo(I).udtVchItemMCBinRef(vI)
                If IsDBNull(rsINS.Fields("SerialNo").Value) = False Then vchData.GridInfo(I).ItemSerialNo = rsINS.Fields("SerialNo").Value
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).SrNo = rsItmUBC.Fields("SrNo").Value
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).GridSrNo = rsItmUBC.Fields("GridSrNo").Value
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).MCCode = rsItmUBC.Fields("MasterCode1").Value
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).Bin = rsItmUBC.Fields("MasterCode2").Value
                ' A null TargetBin falls back to the source bin, so the entry has the same bin on
                ' both sides.
                If IsDBNull(rsItmUBC.Fields("TargetBin").Value) = False Then
                    vchData.GridInfo(I).udtVchItemMCBinRef(vI).TargetBin = rsItmUBC.Fields("TargetBin").Value
                Else
                    vchData.GridInfo(I).udtVchItemMCBinRef(vI).TargetBin = vchData.GridInfo(I).udtVchItemMCBinRef(vI).Bin
                End If
                ' Quantities are rounded to the configured decimals for main, alt and sub units;
                ' money values are rounded to 2 places.
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).MainQty = KPCurrencyFormat(rsItmUBC.Fields("v1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).AltQty = KPCurrencyFormat(rsItmUBC.Fields("v2").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).SubQty = KPCurrencyFormat(rsItmUBC.Fields("v3").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).Amount = KPCurrencyFormat(rsItmUBC.Fields("v4").Value, 2)
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).Discount = KPCurrencyFormat(rsItmUBC.Fields("v5").Value, 2)
                vchData.GridInfo(I).udtVchItemMCBinRef(vI).NetAmt = KPCurrencyFormat(rsItmUBC.Fields("v6").Value, 2)

                ' These helpers run after the entry is fully populated, so they receive the
                ' finished bin entry, its bin code and the row index.
                GetSerialNumberDetails(I, vchData.GridInfo(I).udtVchItemMCBinRef(vI), vchData.GridInfo(I).udtVchItemMCBinRef(vI).Bin)
                GetParameterDetails(I, vchData.GridInfo(I).udtVchItemMCBinRef(vI), vchData.GridInfo(I).udtVchItemMCBinRef(vI).Bin)
                GetBatchDetails(I, vchData.GridInfo(I).udtVchItemMCBinRef(vI), vchData.GridInfo(I).udtVchItemMCBinRef(vI).Bin)

                vI = vI + 1
                rsItmUBC.MoveNext()
            Loop

            ' The stored Srno is 0-based and the row's SrNo is shown 1-based: Srno 0 becomes SrNo
            ' 1, matching the grid header numbering in BlankGrid.
            vchData.GridInfo(I).SrNo = rsINS.Fields("SrNo").Value + 1
            If IsDBNull(rsINS.Fields("TranType").Value) = False Then vchData.GridInfo(I).TranType = rsINS.Fields("TranType").Value
            If IsDBNull(rsINS.Fields("SeriesCode").Value) = False Then vchData.GridInfo(I).SeriesCode = rsINS.Fields("SeriesCode").Value
            If IsDBNull(rsINS.Fields("ItemCode").Value) = False Then vchData.GridInfo(I).ItemCode = rsINS.Fields("ItemCode").Value

            'PG Insert Template----Masters
1214:       '------------------------------------------------------
            ' Header values are copied onto every row, and the dual date is simply the voucher
            ' date.
            vchData.GridInfo(I).VchType = vchData.VchType
            vchData.GridInfo(I).VchDate = vchData.VchDate
            vchData.GridInfo(I).VchDualDate = vchData.VchDate
1216:       '------------------------------------------------------
            vchData.GridInfo(I).VchCode = vchData.VchCode
            ' The voucher number comes from the on-screen text box, not from vchData.
            vchData.GridInfo(I).Vchno = txtVchNo.TextBox1.Text
            ' The unit columns are read without a null check, so a null there goes to ERR1.
            vchData.GridInfo(I).MainUnit = rsINS.Fields("MainUnit").Value
            vchData.GridInfo(I).AltUnit = rsINS.Fields("AltUnit").Value
            vchData.GridInfo(I).SubUnit = rsINS.Fields("SubUnit").Value
            If IsDBNull(rsINS.Fields("AddFld1").Value) = False Then vchData.GridInfo(I).AddFld1 = rsINS.Fields("AddFld1").Value
1257:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("AddFld2").Value) = False Then vchData.GridInfo(I).AddFld2 = rsINS.Fields("AddFld2").Value
1258:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("AddFld3").Value) = False Then vchData.GridInfo(I).AddFld3 = rsINS.Fields("AddFld3").Value
1261:       '------------------------------------------------------
1335:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc1").Value) = False Then vchData.GridInfo(I).Desc1 = rsINS.Fields("Desc1").Value
1336:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc2").Value) = False Then vchData.GridInfo(I).Desc2 = rsINS.Fields("Desc2").Value
1337:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc3").Value) = False Then vchData.GridInfo(I).Desc3 = rsINS.Fields("Desc3").Value
1338:       '------------------------------------------------------
1339:       '------------------------------------------------------
1345:       '------------------------------------------------------
1346:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc4").Value) = False Then vchData.GridInfo(I).Desc4 = rsINS.Fields("Desc4").Value
1347:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc5").Value) = False Then vchData.GridInfo(I).Desc5 = rsINS.Fields("Desc5").Value
1348:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc6").Value) = False Then vchData.GridInfo(I).Desc6 = rsINS.Fields("Desc6").Value
1349:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc7").Value) = False Then vchData.GridInfo(I).Desc7 = rsINS.Fields("Desc7").Value
1350:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc8").Value) = False Then vchData.GridInfo(I).Desc8 = rsINS.Fields("Desc8").Value
1351:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc9").Value) = False Then vchData.GridInfo(I).Desc9 = rsINS.Fields("Desc9").Value
1352:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc10").Value) = False Then vchData.GridInfo(I).Desc10 = rsINS.Fields("Desc10").Value
1353:       '------------------------------------------------------
1354:       '------------------------------------------------------
1355:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc11").Value) = False Then vchData.GridInfo(I).Desc11 = rsINS.Fields("Desc11").Value
1356:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc12").Value) = False Then vchData.GridInfo(I).Desc12 = rsINS.Fields("Desc12").Value
1357:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc13").Value) = False Then vchData.GridInfo(I).Desc13 = rsINS.Fields("Desc13").Value
1358:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc14").Value) = False Then vchData.GridInfo(I).Desc14 = rsINS.Fields("Desc14").Value
1359:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc15").Value) = False Then vchData.GridInfo(I).Desc15 = rsINS.Fields("Desc15").Value
1360:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc16").Value) = False Then vchData.GridInfo(I).Desc16 = rsINS.Fields("Desc16").Value
1361:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc17").Value) = False Then vchData.GridInfo(I).Desc17 = rsINS.Fields("Desc17").Value
1362:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc18").Value) = False Then vchData.GridInfo(I).Desc18 = rsINS.Fields("Desc18").Value
1363:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc19").Value) = False Then vchData.GridInfo(I).Desc19 = rsINS.Fields("Desc19").Value
1364:       '------------------------------------------------------
            If IsDBNull(rsINS.Fields("Desc20").Value) = False Then vchData.GridInfo(I).Desc20 = rsINS.Fields("Desc20").Value
1365:       '------------------------------------------------------
            vchData.GridInfo(I).ItemName = rsINS.Fields("ItemName").Value
            vchData.GridInfo(I).MatCentCode = rsINS.Fields("MCCode").Value
            ' Unit names are filled via C_MS.MasterCode2Name from the same code columns stored in
            ' MainUnit, AltUnit and SubUnit.
            vchData.GridInfo(I).MainUnitName = C_MS.MasterCode2Name(rsINS.Fields("MainUnit").Value)
            vchData.GridInfo(I).AltUnitName = C_MS.MasterCode2Name(rsINS.Fields("AltUnit").Value)
            vchData.GridInfo(I).SubUnitName = C_MS.MasterCode2Name(rsINS.Fields("SubUnit").Value)
            If IsDBNull(rsINS.Fields("SerialNo").Value) = False Then vchData.GridInfo(I).ItemSerialNo = rsINS.Fields("SerialNo").Value

            ' The rate, per-unit selection, free-unit and grid-tag units are all set to the main
            ' unit, so the row is priced and shown in the main unit.
            vchData.GridInfo(I).PerUnitSelectionName = C_MS.MasterCode2Name(rsINS.Fields("MainUnit").Value)    'UnitForRate
            vchData.GridInfo(I).GrdTag_UnitName = C_MS.MasterCode2Name(rsINS.Fields("MainUnit").Value)
            vchData.GridInfo(I).RatePerUnit = rsINS.Fields("MainUnit").Value
            vchData.GridInfo(I).PerUnitSelection = rsINS.Fields("MainUnit").Value
            vchData.GridInfo(I).FreeUnit = rsINS.Fields("MainUnit").Value
            vchData.GridInfo(I).GrdTag_Unit = rsINS.Fields("MainUnit").Value 'AfterSet Unit
            ' MRP, quantities, conversion factors and conversion types are copied directly without
            ' null checks.
            vchData.GridInfo(I).ItemMRP = rsINS.Fields("MRP").Value
1266:       '------------------------------------------------------
            vchData.GridInfo(I).MainQty = rsINS.Fields("MainQty").Value
1267:       '------------------------------------------------------
1273:       '------------------------------------------------------
            vchData.GridInfo(I).ConFAU = rsINS.Fields("ConFAU").Value
1274:       '------------------------------------------------------
1275:       '------------------------------------------------------
1276:       '------------------------------------------------------
            vchData.GridInfo(I).ConFTypeAU = rsINS.Fields("ConFTypeAU").Value
1286:       '------------------------------------------------------
            vchData.GridInfo(I).AltQty = rsINS.Fields("AltQty").Value
1292:       '------------------------------------------------------
            vchData.GridInfo(I).ConFSU = rsINS.Fields("ConFSU").Value
            vchData.GridInfo(I).ConFTypeSU = rsINS.Fields("ConFTypeSU").Value '1OY 1GOA
1302:       '------------------------------------------------------
1303:       '------------------------------------------------------
            vchData.GridInfo(I).SubQty = rsINS.Fields("SubQty").Value
1310:       '------------------------------------------------------
1311:       '------------------------------------------------------
            ' Para1 to Para5 hold the values returned by C_MS.MasterParameterCode2Name rather than
            ' the raw codes, and these are what the grid cells below display.
            vchData.GridInfo(I).BCN = rsINS.Fields("ParaBCN").Value
1312:       '------------------------------------------------------
            vchData.GridInfo(I).Para1 = C_MS.MasterParameterCode2Name(rsINS.Fields("Para1").Value)
1313:       '------------------------------------------------------
            vchData.GridInfo(I).Para2 = C_MS.MasterParameterCode2Name(rsINS.Fields("Para2").Value)
1314:       '------------------------------------------------------
            vchData.GridInfo(I).Para3 = C_MS.MasterParameterCode2Name(rsINS.Fields("Para3").Value)
1315:       '------------------------------------------------------
            vchData.GridInfo(I).Para4 = C_MS.MasterParameterCode2Name(rsINS.Fields("Para4").Value)
1316:       '------------------------------------------------------
            vchData.GridInfo(I).Para5 = C_MS.MasterParameterCode2Name(rsINS.Fields("Para5").Value)
1317:       '------------------------------------------------------
1318:       '------------------------------------------------------

            KpGridW1.Grid.Rows(I).Cells(GrdTag_UBC).Value = vchData.GridInfo(I).BCN
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para1).Value = vchData.GridInfo(I).Para1
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para2).Value = vchData.GridInfo(I).Para2
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para3).Value = vchData.GridInfo(I).Para3
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para4).Value = vchData.GridInfo(I).Para4
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Para5).Value = vchData.GridInfo(I).Para5

            'PG Insert Template----Insert
9528:       '------------------------------------------------------
            ' The plus-free and bill quantities all equal the stored quantities, so no extra free
            ' quantity is added on top of the counted stock.
            vchData.GridInfo(I).MainQtyPlusFreeQty = rsINS.Fields("MainQty").Value
9529:       '------------------------------------------------------
            vchData.GridInfo(I).AltQtyPlusFreeQty = rsINS.Fields("AltQty").Value
9530:       '------------------------------------------------------
            vchData.GridInfo(I).SubQtyPlusFreeQty = rsINS.Fields("SubQty").Value

            vchData.GridInfo(I).BillMainQty = rsINS.Fields("MainQty").Value 'Added
            vchData.GridInfo(I).BillAltQty = rsINS.Fields("AltQty").Value 'Added
            vchData.GridInfo(I).BillSubQty = rsINS.Fields("SubQty").Value 'Added

            vchData.GridInfo(I).BillMainPlusFree = rsINS.Fields("MainQty").Value
            vchData.GridInfo(I).BillAltPlusFree = rsINS.Fields("AltQty").Value
            vchData.GridInfo(I).BillSubPlusFree = rsINS.Fields("SubQty").Value

            ' The array and grid index advances only once per stored row.
            I = I + 1
            rsINS.MoveNext()
        Loop
        ''-- Record Loop end
        rsINS.Close()
        If rsItmUBC.State = 1 Then rsItmUBC.Close()
        If cntAltRec.State = 1 Then cntAltRec.Close()
        Exit Sub
ERR1:
        ' The error is reported in a message box and the method ends without rethrowing.
        MsgBox(Err.Description,, Err.Erl)
    End Sub

    ''' <summary>
    ''' Clears the grid and rebuilds it with 999 empty rows, numbered 1 to 999 in the row headers.
    ''' </summary>
    Private Sub BlankGrid()
        ' Setting the count to 0 first discards every existing row and its cell values, so the 999
        ' rows that follow start empty.
        KpGridW1.Grid.RowCount = 0
        'Set Dimension
        KpGridW1.Grid.RowCount = 999
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            ' Headers are 1-based to match GridInfo SrNo: row index 0 shows "1".
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub

End Class
