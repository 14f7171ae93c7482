' Reloads work-order rows from temporary tables into the in-memory array
' vchData.GridInfoWorkOrder, either every row or a single row. Each WorkorderVch row is copied
' together with its material-centre/bin lines from VchBinItem. Fields the table leaves null fall
' back to voucher-header values, and several flags are read straight from the matching KpGridW1
' grid row. Those grid reads assume the grid row index equals the stored Srno. Any error is shown
' in a message box instead of being thrown, and the recordsets are closed in Finally.
Imports System.Data.SqlClient
Imports BarcodeLib
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Snippets.Drawing
Imports System.Drawing.Printing

Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rowIndex below 1000 reloads only that row and leaves the rest of the array alone; the
    ''' default 1000 rebuilds the whole array. Because rowIndex is ByRef, the caller's variable ends
    ''' up holding the Srno of the last row read.
    ''' </summary>
    Private Sub LoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        Dim Rs3 As ADODB.Recordset
        Dim Rs1 As ADODB.Recordset
        Dim Rs2 As ADODB.Recordset
        Dim RsTrancode As ADODB.Recordset
        Dim cntVchItemMcBin As Integer
        Dim DataLoop As Integer
        Dim Qrystr As String
        Dim cntIndex As Integer
        Dim cntLevel As Integer
        Dim cntTrack As Integer
        Try
            Rs3 = New ADODB.Recordset
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RsTrancode = New ADODB.Recordset
            RsTrancode.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' In single-row mode cntIndex is set to rowIndex, so the array slot and the Srno are
            ' the same number. A rowIndex of 3 fills GridInfoWorkOrder(3) from the row with Srno
            ' 3.
            If rowIndex < 1000 Then
                Rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  WorkorderVch  where FormID='" & Replace(FormID, "'", "''") & "' and Srno = " & rowIndex)
                Rs2 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  AddFldInfo  where GridRowIndex = " & rowIndex)
                cntIndex = rowIndex
            Else
                ' Erase drops every existing entry, so ReDim Preserve then allocates 1000 empty
                ' slots (0 to 999). This matches the SrNo < 1000 filter below. Leftover bin lines
                ' or flags from an earlier load cannot survive a full reload.
                Erase vchData.GridInfoWorkOrder
                ReDim Preserve vchData.GridInfoWorkOrder(0 To 999)
                cntIndex = 0
                ' In full mode cntIndex starts at 0 and rises by one per row, independent of SrNo.
                ' Slot and SrNo stay equal only while the stored SrNo values run 0, 1, 2… without
                ' gaps.
                Rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  WorkorderVch  where FormID='" & Replace(FormID, "'", "''") & "' and SrNo < 1000 order by SrNo")

            End If
            DataLoop = 1

            Do While Not Rs1.EOF
                ' From here on, rowIndex is the grid row used for every KpGridW1 cell read in this
                ' iteration.
                rowIndex = Rs1.Fields("Srno").Value
                cntLevel = 0
                If Rs2.State = 1 Then Rs2.Close()
                ' An open recordset is closed before it is reassigned. Otherwise each iteration
                ' would leave one AddFldInfo result open.
                Rs2 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  AddFldInfo  where GridRowIndex = " & rowIndex)
                While Not Rs2.EOF
                    cntLevel = cntLevel + 1
                    Rs2.MoveNext()
                End While

                If Rs3.State = 1 Then Rs3.Close()
                ' Bin lines are keyed by the 1-based grid serial, so array slot cntIndex looks up
                ' GridSrNo cntIndex + 1. Slot 0 reads the bin lines stored with GridSrNo 1.
                Rs3 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where   FormID='" & Replace(FormID, "'", "''") & "' and GridSrNo = " & cntIndex + 1)
                cntLevel = 0
                Do While Not Rs3.EOF
                    ' The bin array grows by one element per VchBinItem row, and Preserve keeps
                    ' the lines already filled. A row with no bin lines leaves udtVchItemMCBinRef
                    ' as it was, which after a full reload means empty.
                    ReDim Preserve vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(0 To cntLevel)
                    ' For a voucher type that matches neither this list nor 30, the element is
                    ' still allocated but left with default values.
                    If InventryVchtype = 9 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).SrNo = Rs3.Fields("SrNo").Value
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).GridSrNo = Rs3.Fields("GridSrNo").Value
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).MCCode = Rs3.Fields("MasterCode1").Value
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Bin = Rs3.Fields("MasterCode2").Value
                        ' A null TargetBin means the stock stays in the same bin, so Bin is copied
                        ' as the target.
                        If Not IsDBNull(Rs3.Fields("TargetBin").Value) Then
                            vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).TargetBin = Rs3.Fields("TargetBin").Value
                        Else
                            vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).TargetBin = vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Bin
                        End If
                        ' In this branch the amounts v4–v6 are always rounded to 2 decimals, while
                        ' the quantities use the configured decimal counts.
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).MainQty = KPCurrencyFormat(Rs3.Fields("v1").Value * 1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).AltQty = KPCurrencyFormat(Rs3.Fields("v2").Value * 1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).SubQty = KPCurrencyFormat(Rs3.Fields("v3").Value * 1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Amount = KPCurrencyFormat(Rs3.Fields("v4").Value * 1, 2)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Discount = KPCurrencyFormat(Rs3.Fields("v5").Value * 1, 2)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).NetAmt = KPCurrencyFormat(Rs3.Fields("v6").Value * 1, 2)
                        ' GetParameterDetails receives the slot index, the bin entry just filled
                        ' and its Bin code. It is called only after every field above is set.
                        GetParameterDetails(cntIndex, vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel), vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Bin)

                        If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                        End If
                        If GlobalConstant.ConfInventoryVij.EnableBundle And Not GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                        End If
                    ElseIf InventryVchtype = 30 Then
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).SrNo = Rs3.Fields("SrNo").Value
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).GridSrNo = Rs3.Fields("GridSrNo").Value
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).MCCode = Rs3.Fields("MasterCode1").Value
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Bin = Rs3.Fields("MasterCode2").Value
                        If Not IsDBNull(Rs3.Fields("TargetBin").Value) Then
                            vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).TargetBin = Rs3.Fields("TargetBin").Value
                        Else
                            vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).TargetBin = vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Bin
                        End If
                        ' Unlike the branch above, the values are passed without the * 1 step.
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).MainQty = KPCurrencyFormat(Rs3.Fields("v1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).AltQty = KPCurrencyFormat(Rs3.Fields("v2").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).SubQty = KPCurrencyFormat(Rs3.Fields("v3").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        ' For type 30, Amount, Discount and NetAmt are rounded with the quantity
                        ' decimal setting rather than 2.
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Amount = KPCurrencyFormat(Rs3.Fields("v4").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Discount = KPCurrencyFormat(Rs3.Fields("v5").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).NetAmt = KPCurrencyFormat(Rs3.Fields("v6").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        GetParameterDetails(cntIndex, vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel), vchData.GridInfoWorkOrder(cntIndex).udtVchItemMCBinRef(cntLevel).Bin)

                        If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                        End If
                        If GlobalConstant.ConfInventoryVij.EnableBundle And Not GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                        End If
                    End If
                    cntLevel = cntLevel + 1
                    Rs3.MoveNext()
                Loop
                ' The array stores SrNo one higher than the table: Srno 0 becomes SrNo 1, the same
                ' 1-based value used for GridSrNo above.
                vchData.GridInfoWorkOrder(cntIndex).SrNo = Rs1.Fields("SrNo").Value + 1

                If Not IsDBNull(Rs1.Fields("TranType").Value) Then vchData.GridInfoWorkOrder(cntIndex).TranType = Rs1.Fields("TranType").Value
                If Not IsDBNull(Rs1.Fields("SeriesCode").Value) Then vchData.GridInfoWorkOrder(cntIndex).SeriesCode = Rs1.Fields("SeriesCode").Value
                If Not IsDBNull(Rs1.Fields("ItemCode").Value) Then vchData.GridInfoWorkOrder(cntIndex).ItemCode = Rs1.Fields("ItemCode").Value

1214:           vchData.GridInfoWorkOrder(cntIndex).VchType = vchData.VchType

                ' A row without its own date takes the voucher header date.
                If Not IsDBNull(Rs1.Fields("VchDate").Value) Then
1215:               vchData.GridInfoWorkOrder(cntIndex).VchDate = Rs1.Fields("VchDate").Value
                Else
                    vchData.GridInfoWorkOrder(cntIndex).VchDate = vchData.VchDate
                End If
                ' A missing dual date also falls back to the header VchDate, not to a header dual
                ' date.
                If Not IsDBNull(Rs1.Fields("VchDualDate").Value) Then
                    vchData.GridInfoWorkOrder(cntIndex).VchDualDate = Rs1.Fields("VchDualDate").Value
                Else
                    vchData.GridInfoWorkOrder(cntIndex).VchDualDate = vchData.VchDate
                End If

1216:           vchData.GridInfoWorkOrder(cntIndex).VchCode = vchData.VchCode
                ' Without a stored voucher number, the number currently typed in txtVchNo is used.
                If Not IsDBNull(Rs1.Fields("Vchno").Value) Then
1217:               vchData.GridInfoWorkOrder(cntIndex).Vchno = Rs1.Fields("Vchno").Value
                Else
                    vchData.GridInfoWorkOrder(cntIndex).Vchno = txtVchNo.TextBox1.Text
                End If
                vchData.GridInfoWorkOrder(cntIndex).TagUnit = Rs1.Fields("TagUnit").Value
                vchData.GridInfoWorkOrder(cntIndex).MainUnit = Rs1.Fields("MainUnit").Value
                vchData.GridInfoWorkOrder(cntIndex).AltUnit = Rs1.Fields("AltUnit").Value
                vchData.GridInfoWorkOrder(cntIndex).SubUnit = Rs1.Fields("SubUnit").Value
                vchData.GridInfoWorkOrder(cntIndex).WastageType = Rs1.Fields("WastageType").Value
                ' An empty PrintWO cell counts the same as "Y": both give V5 = 0. Any other value
                ' gives 1.
                If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PrintWO).Value = Nothing Or KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PrintWO).Value = "Y" Then
                    vchData.GridInfoWorkOrder(cntIndex).V5 = 0
                Else
                    vchData.GridInfoWorkOrder(cntIndex).V5 = 1
                End If
                vchData.GridInfoWorkOrder(cntIndex).ItemName = Rs1.Fields("ItemName").Value
                vchData.GridInfoWorkOrder(cntIndex).MatCentName = Rs1.Fields("MCName").Value
                ' MCCode is looked up from the stored centre name instead of being read from the
                ' table, and MatCentCode is then given the same code.
                vchData.GridInfoWorkOrder(cntIndex).MCCode = C_MS.MasterName2Code(Rs1.Fields("MCName").Value, 11, 0)
                vchData.GridInfoWorkOrder(cntIndex).MatCentCode = vchData.GridInfoWorkOrder(cntIndex).MCCode
                vchData.GridInfoWorkOrder(cntIndex).StkMCCode = Rs1.Fields("StkMCode").Value
                vchData.GridInfoWorkOrder(cntIndex).BINCode = Rs1.Fields("Bincode").Value

                ' Unit names are resolved from the unit codes read above. These lookups run for
                ' every row, one master lookup per unit.
                vchData.GridInfoWorkOrder(cntIndex).MainUnitName = C_MS.MasterCode2Name(Rs1.Fields("MainUnit").Value)
                vchData.GridInfoWorkOrder(cntIndex).AltUnitName = C_MS.MasterCode2Name(Rs1.Fields("AltUnit").Value)
                vchData.GridInfoWorkOrder(cntIndex).SubUnitName = C_MS.MasterCode2Name(Rs1.Fields("SubUnit").Value)

                vchData.GridInfoWorkOrder(cntIndex).ProcessCode = Rs1.Fields("ProcessCode").Value
                If Not IsDBNull(Rs1.Fields("WorkingArea").Value) Then vchData.GridInfoWorkOrder(cntIndex).WorkingArea = Rs1.Fields("WorkingArea").Value
                If Not IsDBNull(Rs1.Fields("ModeType").Value) Then vchData.GridInfoWorkOrder(cntIndex).ModeType = Rs1.Fields("ModeType").Value
                ' Item-type text maps to V1 as Raw Material 0, Semi FG (Previous Process) 1, Stock
                ' 2, Next Process 3. Any other text leaves V1 unchanged. After a full reload that
                ' is the freshly allocated default; in single-row mode it is the slot's previous
                ' value.
                If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItemType).Value = "Raw Material" Then
                    vchData.GridInfoWorkOrder(cntIndex).V1 = 0
                ElseIf KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItemType).Value = "Semi FG (Previous Process)" Then
                    vchData.GridInfoWorkOrder(cntIndex).V1 = 1
                ElseIf KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItemType).Value = "Stock" Then
                    vchData.GridInfoWorkOrder(cntIndex).V1 = 2
                ElseIf KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItemType).Value = "Next Process" Then
                    vchData.GridInfoWorkOrder(cntIndex).V1 = 3
                End If
                ' Base-item "Y" is stored as -1 and anything else as 0.
                If KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_BaseItem).Value = "Y" Then
                    vchData.GridInfoWorkOrder(cntIndex).V2 = -1
                Else
                    vchData.GridInfoWorkOrder(cntIndex).V2 = 0
                End If
                vchData.GridInfoWorkOrder(cntIndex).WastageMainQty = Rs1.Fields("WastageMainQty").Value
                vchData.GridInfoWorkOrder(cntIndex).WastageAltQty = Rs1.Fields("WastageAltQty").Value
                vchData.GridInfoWorkOrder(cntIndex).WastageSubQty = Rs1.Fields("WastageSubQty").Value
                vchData.GridInfoWorkOrder(cntIndex).TagQty = Rs1.Fields("TagQty").Value
                vchData.GridInfoWorkOrder(cntIndex).MainQty = Rs1.Fields("MainQty").Value
                vchData.GridInfoWorkOrder(cntIndex).AltQty = Rs1.Fields("AltQty").Value
                vchData.GridInfoWorkOrder(cntIndex).SubQty = Rs1.Fields("SubQty").Value
                vchData.GridInfoWorkOrder(cntIndex).WastageMainUnit = Rs1.Fields("WastageMainUnit").Value
                vchData.GridInfoWorkOrder(cntIndex).WastageAltUnit = Rs1.Fields("WastageAltUnit").Value
                vchData.GridInfoWorkOrder(cntIndex).WastageSubUnit = Rs1.Fields("WastageSubUnit").Value
                vchData.GridInfoWorkOrder(cntIndex).Worker = Rs1.Fields("Worker").Value
                vchData.GridInfoWorkOrder(cntIndex).Machine = Rs1.Fields("Machine").Value
                vchData.GridInfoWorkOrder(cntIndex).LabourCharges = GetFieldVal(Rs1.Fields("LabourCharges").Value)
                vchData.GridInfoWorkOrder(cntIndex).ConFAU = Rs1.Fields("ConFAU").Value
                vchData.GridInfoWorkOrder(cntIndex).ConFSU = Rs1.Fields("ConFSU").Value
                vchData.GridInfoWorkOrder(cntIndex).ConFTypeAU = Rs1.Fields("ConFTypeAU").Value
                vchData.GridInfoWorkOrder(cntIndex).ConFTypeSU = Rs1.Fields("ConFTypeSU").Value
                ' The tracking ID and both remarks come from the grid cells, not from
                ' WorkorderVch, so unsaved edits in the grid are picked up.
                vchData.GridInfoWorkOrder(cntIndex).AddFld1 = KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_TrackingID).Value
                ' Both remarks are cut to their first 40 characters.
                vchData.GridInfoWorkOrder(cntIndex).AddFld2 = Strings.Left(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_remarks1).Value, 40)
                vchData.GridInfoWorkOrder(cntIndex).AddFld3 = Strings.Left(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_remarks2).Value, 40)

                ' cntIndex moves to the next slot only after the row is fully copied, so the next
                ' VchBinItem lookup uses the next GridSrNo.
                cntIndex = cntIndex + 1
                Rs1.MoveNext()
            Loop
            ' Closing here sets the state to closed, so the Finally check does not close Rs1 a
            ' second time.
            Rs1.Close()

        Catch ex As Exception
            ' The exception is not rethrown: the caller continues with whatever slots were filled
            ' before the failure.
            MsgBox(Err.Description, , Err.Erl)
        Finally
            ' Each recordset is closed only when it exists and is open (State 1). This runs
            ' whether the load finished or failed partway.
            If Rs3 IsNot Nothing AndAlso Rs3.State = 1 Then Rs3.Close()
            If Rs2 IsNot Nothing AndAlso Rs2.State = 1 Then Rs2.Close()
            If Rs1 IsNot Nothing AndAlso Rs1.State = 1 Then Rs1.Close()
        End Try
    End Sub

End Class
