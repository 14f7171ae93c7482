' Loads the saved detail lines of one inventory voucher grid row from the database into that row's
' in-memory structures: bundle lines from MasterBundle and parameter lines from
' VchItemParameterDetails. Each method is switched on by its own configuration flag. Each builds a
' SELECT filtered by the form's FormID, the 1-based grid row number and the voucher type, then
' walks the recordset and grows a ByRef array by one element per record. Every element is stamped
' with the voucher code, type and number held by the form, and the recordset is closed in a
' Finally block. Each bundle entry is then handed to GetBundleParameterDetails to load its own
' parameter lines.
Imports GALRAZO.InventryVoucherUDT
Imports ADODB
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


#Region "Get Parameter Details"
    ''' <summary>
    ''' Fills OpnItmInfo.udtItmBundleDetailsInfo with one entry per MasterBundle record for this
    ''' grid row, the entry's SrNo and the given BinCode, in Srno order; BinCode is only read here.
    ''' </summary>
    Private Sub GetBundleDetailsfromLotID(ByVal GridRowIndex As Int32, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtItmBundleUID_Lot, _
                                         ByRef BinCode As Long)
        ' When bundles are disabled the array is left exactly as the caller passed it.
        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then
            Exit Sub
        End If
        Dim RsParameterDetails As ADODB.Recordset
        RsParameterDetails = New ADODB.Recordset
        Dim myQuery As String
        ' The grid index is zero-based but the stored serial is 1-based, so row index 0 matches
        ' VchItemSrno = 1; only FormID is quoted, with its apostrophes doubled, and the numbers
        ' are joined in directly.
        myQuery = "SELECT * " & _
            " FROM MasterBundle  " & _
            " where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSrno = " & GridRowIndex + 1 & _
            " and   GridSN = " & OpnItmInfo.SrNo & _
                         " and  vchtype = " & InventryVchtype & _
                            " and BinCode = " & BinCode & _
            " order by Srno "
        Dim I As Int32
        I = 0
        ' The recordset created above is replaced by the one returned here.
        RsParameterDetails = C_EQ.RunTmpSqlQueryExecute(myQuery, 1)
        Try
        Do While RsParameterDetails.EOF = False
            ' ReDim Preserve to I + 1 keeps earlier entries and leaves one unused slot past the
            ' last filled one: after three records the upper bound is 3, with indexes 0 to 2
            ' filled; with no records the array is not resized at all.
            ReDim Preserve OpnItmInfo.udtItmBundleDetailsInfo(I + 1)
            With OpnItmInfo.udtItmBundleDetailsInfo(I)
                ' Voucher identity comes from the form's current state rather than the stored
                ' record, so reloaded entries are tied to the voucher now open.
                .Vchcode = ModVchCode
                .Vchtype = InventryVchtype
                .VchNo = txtVchNo.TextBox1.Text
                .GridSN = OpnItmInfo.SrNo

                .VchItemSrno = RsParameterDetails.Fields("VchItemSrno").Value
                .Dated = RsParameterDetails.Fields("Dated").Value
                .ItemCode = RsParameterDetails.Fields("ItemCode").Value
                .MCCode = RsParameterDetails.Fields("MCCode").Value
                .BinCode = RsParameterDetails.Fields("BINCode").Value
                .MainUnit = RsParameterDetails.Fields("MainUnit").Value
                .AltUnit = RsParameterDetails.Fields("AltUnit").Value
                .SubUnit = RsParameterDetails.Fields("SubUnit").Value

                ' SrNo is renumbered from 1 in read order instead of being copied from the stored
                ' Srno column.
                .SrNo = I + 1
                .GridItemCode = RsParameterDetails.Fields("GridItemCode").Value

                .MRP = RsParameterDetails.Fields("GrdTag_MRP").Value
                .MainQty = RsParameterDetails.Fields("MainQty").Value
                .AltQty = RsParameterDetails.Fields("AltQty").Value
                .SubQty = RsParameterDetails.Fields("SubQty").Value
                .MainUnit = RsParameterDetails.Fields("MainUnit").Value
                .AltUnit = RsParameterDetails.Fields("AltUnit").Value
                .SubUnit = RsParameterDetails.Fields("SubUnit").Value

                ' Prices, conversion factors and v1 to v3 pass through KPCurrencyFormat with 2,
                ' while quantities, list prices and the other values are copied as stored.
                .MainPrice = KPCurrencyFormat(RsParameterDetails.Fields("MainPrice").Value, 2)
                .AltPrice = KPCurrencyFormat(RsParameterDetails.Fields("AltPrice").Value, 2)
                .SubPrice = KPCurrencyFormat(RsParameterDetails.Fields("SubPrice").Value, 2)

                .ConFAU = KPCurrencyFormat(RsParameterDetails.Fields("ConFAU").Value, 2)
                .ConFSU = KPCurrencyFormat(RsParameterDetails.Fields("ConFSU").Value, 2)
                .ConFTypeAU = RsParameterDetails.Fields("ConFTypeAU").Value
                .ConFTypeSU = RsParameterDetails.Fields("ConFTypeSU").Value

                .ListPriceMU = RsParameterDetails.Fields("ListPriceMU").Value
                .ListPriceAU = RsParameterDetails.Fields("ListPriceAU").Value
                .ListPriceSU = RsParameterDetails.Fields("ListPriceSU").Value

                .Discount = RsParameterDetails.Fields("Discount").Value
                .Markup = RsParameterDetails.Fields("Markup").Value

                .LotUID = RsParameterDetails.Fields("LotUID").Value
                .NotionalPer = RsParameterDetails.Fields("NotionalPer").Value
                .NotionalAmt = RsParameterDetails.Fields("NotionalAmt").Value
                .GrdTag_GrdPrice = RsParameterDetails.Fields("GrdTag_GrdPrice").Value
                .GrdTag_GrdAmount = RsParameterDetails.Fields("GrdTag_GrdAmount").Value

                .v1 = KPCurrencyFormat(RsParameterDetails.Fields("v1").Value, 2)
                .v2 = KPCurrencyFormat(RsParameterDetails.Fields("v2").Value, 2)
                .v3 = KPCurrencyFormat(RsParameterDetails.Fields("v3").Value, 2)

                .GrdTag_Narration = RsParameterDetails.Fields("GrdTag_Narration").Value

                ' Loads this entry's own parameter details, using the stored VchItemSrno and the
                ' BinCode just read; this nested load runs while the outer recordset is still
                ' open.
                GetBundleParameterDetails(RsParameterDetails.Fields("VchItemSrno").Value, OpnItmInfo.udtItmBundleDetailsInfo(I), OpnItmInfo.udtItmBundleDetailsInfo(I).BinCode)
            End With

            I = I + 1
            RsParameterDetails.MoveNext()
        Loop
        Finally
        ' Runs even when a field read throws part way through, leaving the array holding only the
        ' entries filled so far.
        RsParameterDetails.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Fills OpnItmInfo.udtItmParameterRef with the parameter lines (lot, batch, dates, prices, BCN
    ''' and free parameters) stored for this grid row; the query filters only by form, row and
    ''' voucher type, so lines for every bin of the row are returned.
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Int32, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, _
                                    ByRef BinCode As Long)
        ' When parameter details are disabled the array is left untouched.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = False Then
            Exit Sub
        End If
        Dim RsParameterDetails As ADODB.Recordset
        RsParameterDetails = New ADODB.Recordset
        Dim myQuery As String
        myQuery = "SELECT * " & _
            " FROM VchItemParameterDetails  " & _
            " where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & GridRowIndex + 1 & _
            " and  vchtype = " & InventryVchtype & _
            " order by Srno "
        'For this we are Extracting Parameter Values for the Items to ADD In Details file with Binwise Voucher
        'Will be later used in Update Functionality of the Form and also in PoseVoucherSave Function
        Dim I As Int32
        I = 0
        RsParameterDetails = C_EQ.RunTmpSqlQueryExecute(myQuery, 1)
        Try
        Do While RsParameterDetails.EOF = False
            ' Same growth pattern as the bundle loader: one spare slot stays after the last filled
            ' element.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(I + 1)
            With OpnItmInfo.udtItmParameterRef(I)
                .Vchcode = ModVchCode
                .Vchtype = InventryVchtype

                ' Record types come from the shared vchData, so they reflect the voucher as
                ' currently loaded on the form.
                .Rectype = vchData.Rectype
                .AdjRectype = vchData.RectypeAdjustID

                .VchNo = txtVchNo.TextBox1.Text
                .ItemSrno = GridRowIndex + 1


                .Dated = RsParameterDetails.Fields("Dated").Value
                ' The item code is taken from the grid item itself, not from the stored record.
                .ItemCode = OpnItmInfo.MasterCode
                .MasterCode1 = RsParameterDetails.Fields("MasterCode1").Value
                .MasterCode2 = RsParameterDetails.Fields("MasterCode2").Value
                .BinCode = RsParameterDetails.Fields("BINCode").Value
                .AutoBCN = RsParameterDetails.Fields("AutoBCN").Value


                .MainPrice = RsParameterDetails.Fields("MainPrice").Value
                .AltPrice = RsParameterDetails.Fields("AltPrice").Value
                .SubPrice = RsParameterDetails.Fields("SubPrice").Value
                ' A null target falls back to the source value: with TargetMC null and MasterCode1
                ' = 12, TargetMcCode becomes 12; the bin works the same way with BINCode.
                If IsDBNull(RsParameterDetails.Fields("TargetMC").Value) Then
                    .TargetMcCode = RsParameterDetails.Fields("MasterCode1").Value
                Else
                    .TargetMcCode = RsParameterDetails.Fields("TargetMC").Value
                End If
                If IsDBNull(RsParameterDetails.Fields("TargetBin").Value) Then
                    .TargetBinCode = RsParameterDetails.Fields("BINCode").Value
                Else
                    .TargetBinCode = RsParameterDetails.Fields("TargetBin").Value
                End If
                .Srno = I + 1
                .MainQty = RsParameterDetails.Fields("MainQty").Value
                .AltQty = RsParameterDetails.Fields("AltQty").Value
                .SubQty = RsParameterDetails.Fields("SubQty").Value
                .MRP = RsParameterDetails.Fields("MRP").Value
                .SalePrice1 = KPCurrencyFormat(RsParameterDetails.Fields("SalePrice1").Value, 2)
                .SalePrice2 = KPCurrencyFormat(RsParameterDetails.Fields("SalePrice2").Value, 2)
                .SalePrice3 = KPCurrencyFormat(RsParameterDetails.Fields("SalePrice3").Value, 2)
                .ListPrice = KPCurrencyFormat(RsParameterDetails.Fields("ListPrice").Value, 2)
                .Discount = KPCurrencyFormat(RsParameterDetails.Fields("Discount").Value, 2)
                .Markup = KPCurrencyFormat(RsParameterDetails.Fields("Markup").Value, 2)

                .Para1 = RsParameterDetails.Fields("Para1").Value
                .Para2 = RsParameterDetails.Fields("Para2").Value
                .Para3 = RsParameterDetails.Fields("Para3").Value
                .Para4 = RsParameterDetails.Fields("Para4").Value
                .Para5 = RsParameterDetails.Fields("Para5").Value
                ' TrackingID is assigned only when the column holds a value, so otherwise the
                ' element keeps whatever it already had; most other columns are copied without a
                ' null check.
                If IsDBNull(RsParameterDetails.Fields("TrackingID").Value) = False Then
                    .TrackingID = RsParameterDetails.Fields("TrackingID").Value
                End If
                .LotNo = RsParameterDetails.Fields("LotNo").Value
                .HSNCode = RsParameterDetails.Fields("HSNNo").Value
                .ManuFacDate = RsParameterDetails.Fields("MfgDated").Value
                .ExpiryDate = RsParameterDetails.Fields("ExpDated").Value
                .BatchNo = RsParameterDetails.Fields("BatchNo").Value

                .V1 = RsParameterDetails.Fields("v1").Value
                .V2 = RsParameterDetails.Fields("v2").Value
                .V3 = RsParameterDetails.Fields("v3").Value
                .V4 = RsParameterDetails.Fields("v4").Value
                .V5 = RsParameterDetails.Fields("v5").Value
                .Narration = RsParameterDetails.Fields("Narration").Value
                ' A zero-length BCN value leaves .BCN unchanged rather than overwriting it.
                If Len(RsParameterDetails.Fields("BCN").Value) > 0 Then
                    .BCN = RsParameterDetails.Fields("BCN").Value
                End If
                .SupplierName = RsParameterDetails.Fields("Supplier").Value

            End With

            I = I + 1
            RsParameterDetails.MoveNext()
        Loop
        Finally
        ' Runs even when a field read throws, so the recordset does not stay open after a failed
        ' load.
        RsParameterDetails.Close()
        End Try
    End Sub
#End Region

End Class
