' Loads the stored bundle parameter rows for one item row of an inventory voucher into that item's
' bundle array. The single method runs only when bundle handling is enabled. It queries the rows
' that match the form, the grid row, the voucher type and the bin, and copies each row into the
' next slot of OpnItmInfo.udtBundleParameterRef. The voucher code, type and number come from the
' form's current state rather than from the stored rows, so the form must hold these values before
' the call.
Imports System.Runtime.InteropServices



Imports ApplicationMain.clsMain
Imports GALRAZO.clsMain_Temp


Imports ExcelLikeTextbox

Imports System.Data.SqlClient


Imports BarcodeLib.Barcode
Imports System


Imports GALRAZO
Imports GALRAZO.GlobalConstant
Imports GALRAZO.GlobalConstant.Finanicial
Imports GALRAZO.InventryVoucherUDT

Imports GALRAZO.NewGlobalConstant
Imports GALRAZO.DataTable_UDT
Imports Microsoft.Win32

Imports GALRAZO.clsStockJournal.StockJournal_UDT
Imports GALRAZO.clsStockJournal.StockJournal_UDT.StockJournal_UDT_ItmDetails
Imports GALRAZO.clsStockJournal.StockJournal_UDT.StockJournal_UDT_MrkDetails


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Temp Set"

#Region "Bundle Information"
    ''' <summary>
    ''' Fills OpnItmInfo in place. BinCode is passed by reference but is only read here, as part of
    ''' the filter. When no rows match, the array is left exactly as the caller passed it.
    ''' </summary>
    Private Sub GetBundleParameterDetails(ByVal GridRowIndex As Integer,
                                              ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtItmBundle,
                                              ByRef BinCode As Long)

        ' When bundles are disabled, no query runs and OpnItmInfo keeps whatever it already held.
        If ConfInventoryVij.EnableBundle = False Then Exit Sub

        Dim retRecordSet As ADODB.Recordset

        Dim strSql As String

        Dim gblnItmBundleVchPlace As Integer

        retRecordSet = New ADODB.Recordset

        ' Each apostrophe in FormID is doubled so the quoted literal stays intact, while
        ' GridRowIndex, InventryVchtype and BinCode are numbers and go in unquoted. Ordering by
        ' Srno makes the slot order follow the stored order.
        strSql = "SELECT *  FROM VchBundleParameterDetails " & " " _
            & " where " _
            & " FormID = '" & Replace(FormID, "'", "''") & "' and " _
            & "  ItemSrno = " & GridRowIndex & " and " _
            & " vchtype = " & InventryVchtype & " and BinCode = " & BinCode & _
            " order by Srno "

        ' Slots start at zero. For example, two stored rows fill slots 0 and 1.
        gblnItmBundleVchPlace = 0

        retRecordSet = GALRAZO.GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)
        ' The query runs before the Try, so the Finally that closes the recordset covers only the
        ' reading loop. An error while reading a field still propagates, but only after the
        ' recordset is closed.
        Try

        Do While retRecordSet.EOF = False

            ' Preserve keeps the filled slots, and the bound is one past the current slot. In the
            ' example, the bound ends at 2. Any slots above that bound are dropped, because the
            ' array is resized to exactly this size.
            ReDim Preserve OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace + 1)

            ' These three values come from the form, not from the row, so every slot filled in one
            ' call gets the same voucher code, type and number.
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Vchcode = ModVchCode
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Vchtype = InventryVchtype
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).VchNo = txtVchNo.TextBox1.Text


            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).ItemSrno = retRecordSet.Fields("ItemSrno").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Dated = retRecordSet.Fields("Dated").Value

            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).ItemCode = retRecordSet.Fields("itemcode").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).MasterCode1 = retRecordSet.Fields("MasterCode1").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).MasterCode2 = retRecordSet.Fields("MasterCode2").Value

            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).BinCode = retRecordSet.Fields("BINCode").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).AutoBCN = retRecordSet.Fields("AutoBCN").Value


            ' Srno is renumbered as slot index + 1 (1 and 2 in the example), not copied from the
            ' row's own Srno.
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Srno = gblnItmBundleVchPlace + 1
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).MainQty = retRecordSet.Fields("MainQty").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).AltQty = retRecordSet.Fields("AltQty").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).SubQty = retRecordSet.Fields("SubQty").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).MRP = retRecordSet.Fields("MRP").Value
            ' Sale prices, list price, discount and markup are passed through KPCurrencyFormat
            ' with 2, while the quantities and MRP are copied as stored.
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).SalePrice1 = GALRAZO.GlobalConstant.KPCurrencyFormat(retRecordSet.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).SalePrice2 = GALRAZO.GlobalConstant.KPCurrencyFormat(retRecordSet.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).SalePrice3 = GALRAZO.GlobalConstant.KPCurrencyFormat(retRecordSet.Fields("SalePrice3").Value, 2)


            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).ListPrice = GALRAZO.GlobalConstant.KPCurrencyFormat(retRecordSet.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Discount = GALRAZO.GlobalConstant.KPCurrencyFormat(retRecordSet.Fields("Discount").Value, 2)
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Markup = GALRAZO.GlobalConstant.KPCurrencyFormat(retRecordSet.Fields("Markup").Value, 2)

            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Para1 = retRecordSet.Fields("Para1").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Para2 = retRecordSet.Fields("Para2").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Para3 = retRecordSet.Fields("Para3").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Para4 = retRecordSet.Fields("Para4").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).Para5 = retRecordSet.Fields("Para5").Value

            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).LotNo = retRecordSet.Fields("LotNo").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).LotGridSrno = retRecordSet.Fields("LotGridSrno").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).ManuFacDate = retRecordSet.Fields("MfgDated").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).ExpiryDate = retRecordSet.Fields("ExpDated").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).BatchNo = retRecordSet.Fields("BatchNo").Value

            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).V1 = retRecordSet.Fields("v1").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).V2 = retRecordSet.Fields("v2").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).V3 = retRecordSet.Fields("v3").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).V4 = retRecordSet.Fields("v4").Value
            OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).V5 = retRecordSet.Fields("v5").Value

            ' BCN is written only when the column has text. Otherwise the slot keeps its previous
            ' BCN, which is the default for a newly added slot or the value left by an earlier
            ' call, because ReDim Preserve keeps the contents of existing slots.
            If Len(retRecordSet.Fields("BCN").Value) > 0 Then OpnItmInfo.udtBundleParameterRef(gblnItmBundleVchPlace).BCN = retRecordSet.Fields("BCN").Value

            ' The slot index advances only after the slot is filled, so it also counts the rows
            ' read. After two rows it is 2.
            gblnItmBundleVchPlace = gblnItmBundleVchPlace + 1

            retRecordSet.MoveNext()

        Loop

        Finally
        'release recordset
        retRecordSet.Close()
        End Try

    End Sub

#End Region
#End Region


End Class
