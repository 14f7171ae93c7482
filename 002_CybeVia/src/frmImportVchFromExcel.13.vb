' Holds part of the Excel voucher import form: a button that moves the wizard to the next tab, and
' a reader that loads stored parameter rows for one grid item into that item's parameter array.
' The reader queries VchItemParameterDetails by form, one-based item serial and voucher type. It
' grows the array by one slot per row and stamps each entry with the current voucher's code, type,
' record types and the number typed in the voucher number box. A bin-row loader sits inside #If
' False, so it is not compiled and nothing here can call it.
Imports GALRAZO.MasterStuctures.STKMAST
Imports System.Runtime.InteropServices
Imports ADODB

Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calls saveFormat before changing tabs, then advances one tab. VisibleText_Setting runs last,
    ''' after the new tab is already selected.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        saveFormat()

        ' Nothing checks for the last tab. If the last tab is selected, SelectedIndex + 1 equals
        ' TabCount, and TabControl.SelectTab(Integer) throws ArgumentOutOfRangeException.
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        Call VisibleText_Setting()

    End Sub

#If False Then
    ''' <summary>
    ''' Rebuilds a grid row's bin list from VchBinItem. GridRowIndex is zero-based and the table is
    ''' one-based, so grid index 2 reads the rows with GridSrNo 3.
    ''' </summary>
    Private Sub loadBin_And_Parameter(ByRef GridRowIndex As Integer)
        Dim rssp As ADODB.Recordset
        Dim i As Integer
        rssp = New ADODB.Recordset
        rssp.CursorLocation = CursorLocationEnum.adUseClient

        rssp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where GridSrNo = " & GridRowIndex + 1, 1)

        i = 0
        Do While rssp.EOF = False

            ' ReDim Preserve keeps earlier entries and extends the array to i + 1 slots. Its
            ' length ends up equal to the rows read, and with no rows the existing array is left
            ' as it was.
            ReDim Preserve vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(0 To i)


            ' Voucher types in this first list get their six amounts negated. A voucher type in
            ' neither list still gets a slot from the ReDim above, but that slot keeps its default
            ' field values.
            If InventryVchtype = udtVchType.Sale _
           Or InventryVchtype = udtVchType.SaleRtn _
           Or InventryVchtype = udtVchType.OnAccount _
           Or InventryVchtype = udtVchType.PurchaseRtn _
           Or InventryVchtype = udtVchType.StkTrnOut _
           Or InventryVchtype = udtVchType.PurchaseBed _
           Or InventryVchtype = udtVchType.PurchaseReturnBed _
           Or InventryVchtype = udtVchType.SaleRtn _
           Or InventryVchtype = udtVchType.OnAccount _
           Or InventryVchtype = udtVchType.PurchaseRtn _
           Or InventryVchtype = udtVchType.StkTrnOut _
           Or InventryVchtype = udtVchType.MaterialIssue _
           Or InventryVchtype = udtVchType.SaleBed Then

                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).SrNo = rssp.Fields("SrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).GridSrNo = rssp.Fields("GridSrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).MCCode = rssp.Fields("MasterCode1").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Bin = rssp.Fields("MasterCode2").Value
                ' A null TargetBin falls back to the source bin, so TargetBin is always filled for
                ' every row read.
                If Not IsDBNull(rssp.Fields("TargetBin").Value) Then
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).TargetBin = rssp.Fields("TargetBin").Value
                Else
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).TargetBin = vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Bin
                End If
                ' Each value is multiplied by -1 before formatting to 2 places. A stored v1 of -5
                ' is loaded as a MainQty of 5.
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).MainQty = GlobalConstant.KPCurrencyFormat((rssp.Fields("v1").Value) * -1, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).AltQty = GlobalConstant.KPCurrencyFormat((rssp.Fields("v2").Value) * -1, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).SubQty = GlobalConstant.KPCurrencyFormat((rssp.Fields("v3").Value) * -1, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Amount = GlobalConstant.KPCurrencyFormat((rssp.Fields("v4").Value) * -1, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Discount = GlobalConstant.KPCurrencyFormat((rssp.Fields("v5").Value) * -1, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).NetAmt = GlobalConstant.KPCurrencyFormat((rssp.Fields("v6").Value) * -1, 2)
                ' Loads the parameter rows for this bin entry once its fields are set, passing its
                ' Bin as the bin code.
                Call GetParameterDetails(GridRowIndex, vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i), vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Bin)

            ElseIf InventryVchtype = udtVchType.Purchase _
           Or InventryVchtype = udtVchType.PurchaseOrder _
           Or InventryVchtype = udtVchType.Quotation _
           Or InventryVchtype = udtVchType.SaleOrder _
           Or InventryVchtype = udtVchType.Memo _
           Or InventryVchtype = udtVchType.StockAdjNm _
           Or InventryVchtype = udtVchType.StkTrnInp _
           Or InventryVchtype = udtVchType.StockAdjPh _
           Or InventryVchtype = udtVchType.BOMProducing Then

                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).SrNo = rssp.Fields("SrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).GridSrNo = rssp.Fields("GridSrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).MCCode = rssp.Fields("MasterCode1").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Bin = rssp.Fields("MasterCode2").Value
                If Not IsDBNull(rssp.Fields("TargetBin").Value) Then
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).TargetBin = rssp.Fields("TargetBin").Value
                Else
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).TargetBin = vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Bin
                End If
                ' The same six columns are copied for this second list of voucher types, with no
                ' sign change.
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).MainQty = GlobalConstant.KPCurrencyFormat((rssp.Fields("v1").Value), 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).AltQty = GlobalConstant.KPCurrencyFormat((rssp.Fields("v2").Value), 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).SubQty = GlobalConstant.KPCurrencyFormat((rssp.Fields("v3").Value), 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Amount = GlobalConstant.KPCurrencyFormat((rssp.Fields("v4").Value), 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Discount = GlobalConstant.KPCurrencyFormat((rssp.Fields("v5").Value), 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).NetAmt = GlobalConstant.KPCurrencyFormat((rssp.Fields("v6").Value), 2)
                Call GetParameterDetails(GridRowIndex, vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i), vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(i).Bin)
            End If

            i = i + 1
            rssp.MoveNext()
        Loop
        rssp.Close()

    End Sub
#End If

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmParameterRef, passed by reference, with one entry per stored
    ''' parameter row for the grid item. The BinCode argument does not filter the query.
    ''' </summary>
    Private Sub GetParameterDetails_JobCard(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As MasterStuctures.udtVchItemMCBin, ByRef BinCode As Long)
        Dim rssp As ADODB.Recordset
        Dim i As Integer
        Dim STR_SQL As String
        rssp = New ADODB.Recordset

        ' Single quotes inside FormID are doubled so they cannot close the SQL string literal.
        ' ItemSrno is the one-based row number, GridRowIndex + 1. Sorting by Srno fixes the order
        ' of the array.
        STR_SQL = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " order by Srno "
        i = 0
        rssp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(STR_SQL, 1)
        Do While rssp.EOF = False
            ' The array grows one slot per row and keeps earlier entries. When the query returns
            ' no rows, the array keeps whatever it held before the call.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(0 To i)
            OpnItmInfo.udtItmParameterRef(i).Vchcode = vchData.VchCode
            OpnItmInfo.udtItmParameterRef(i).Vchtype = InventryVchtype
            OpnItmInfo.udtItmParameterRef(i).Rectype = vchData.Rectype
            OpnItmInfo.udtItmParameterRef(i).AdjRectype = vchData.RectypeAdjustID
            ' VchNo comes from the form's voucher number box, not from the row, so every entry
            ' carries the number currently typed there.
            OpnItmInfo.udtItmParameterRef(i).VchNo = Me.txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmParameterRef(i).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItmParameterRef(i).Dated = (rssp.Fields("Dated").Value)
            OpnItmInfo.udtItmParameterRef(i).ItemCode = rssp.Fields("ItemCode").Value
            OpnItmInfo.udtItmParameterRef(i).MasterCode1 = rssp.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(i).MasterCode2 = rssp.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(i).BinCode = rssp.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(i).AutoBCN = rssp.Fields("AutoBCN").Value
            OpnItmInfo.udtItmParameterRef(i).MainPrice = rssp.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(i).AltPrice = rssp.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(i).SubPrice = rssp.Fields("SubPrice").Value
            ' A null TargetMC falls back to the row's MasterCode1, so the target master code is
            ' never left null.
            If IsDBNull(rssp.Fields("TargetMC").Value) Then
                OpnItmInfo.udtItmParameterRef(i).TargetMcCode = rssp.Fields("MasterCode1").Value
            Else
                OpnItmInfo.udtItmParameterRef(i).TargetMcCode = rssp.Fields("TargetMC").Value
            End If

            ' In the same way, a null TargetBin falls back to the row's BINCode.
            If IsDBNull(rssp.Fields("TargetBin").Value) Then
                OpnItmInfo.udtItmParameterRef(i).TargetBinCode = rssp.Fields("BINCode").Value
            Else
                OpnItmInfo.udtItmParameterRef(i).TargetBinCode = rssp.Fields("TargetBin").Value
            End If

            ' Srno is renumbered by position and not copied from the table. Stored Srno values 4
            ' and 7 become 1 and 2.
            OpnItmInfo.udtItmParameterRef(i).Srno = i + 1
            OpnItmInfo.udtItmParameterRef(i).MainQty = rssp.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(i).AltQty = rssp.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(i).SubQty = rssp.Fields("SubQty").Value
            OpnItmInfo.udtItmParameterRef(i).MRP = rssp.Fields("MRP").Value
            ' The sale prices, list price, discount and markup pass through
            ' GlobalConstant.KPCurrencyFormat with 2. MainPrice, MRP and the quantities above are
            ' copied unformatted.
            OpnItmInfo.udtItmParameterRef(i).SalePrice1 = GlobalConstant.KPCurrencyFormat(rssp.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).SalePrice2 = GlobalConstant.KPCurrencyFormat(rssp.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).SalePrice3 = GlobalConstant.KPCurrencyFormat(rssp.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).ListPrice = GlobalConstant.KPCurrencyFormat(rssp.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).Discount = GlobalConstant.KPCurrencyFormat(rssp.Fields("Discount").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).Markup = GlobalConstant.KPCurrencyFormat(rssp.Fields("Markup").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).Para1 = rssp.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(i).Para2 = rssp.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(i).Para3 = rssp.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(i).Para4 = rssp.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(i).Para5 = rssp.Fields("Para5").Value
            OpnItmInfo.udtItmParameterRef(i).TrackingID = rssp.Fields("TrackingID").Value
            OpnItmInfo.udtItmParameterRef(i).LotNo = rssp.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(i).ManuFacDate = rssp.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(i).ExpiryDate = rssp.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(i).BatchNo = rssp.Fields("BatchNo").Value
            OpnItmInfo.udtItmParameterRef(i).V1 = rssp.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(i).V2 = rssp.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(i).V3 = rssp.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(i).V4 = rssp.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(i).V5 = rssp.Fields("v5").Value
            OpnItmInfo.udtItmParameterRef(i).Narration = rssp.Fields("Narration").Value
            ' BCN is assigned only when the column has content. Otherwise the entry's BCN keeps
            ' its previous value.
            If Len(rssp.Fields("BCN").Value) > 0 Then
                OpnItmInfo.udtItmParameterRef(i).BCN = rssp.Fields("BCN").Value
            End If
            OpnItmInfo.udtItmParameterRef(i).SupplierName = rssp.Fields("Supplier").Value
            i = i + 1
            rssp.MoveNext()
        Loop
        ' Closes the recordset once every row has been copied.
        rssp.Close()
    End Sub
End Class
