' Loads the stored parameter rows for one work-order item line from the VchItemParameterDetails
' table and copies them into that item's parameter array. The caller supplies the grid row, the
' item structure and the bin code. The form's FormID, InventryVchtype, ModVchCode and
' voucher-number text box supply the rest of the query key and the header values. Rows are read in
' Srno order and appended one by one, so the array keeps the stored order.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports MasterStuctures

Partial Public Class FrmWorkOrder
    Inherits Form

    ''' <summary>
    ''' The body is empty, so calling or awaiting it has no effect.
    ''' </summary>
    Private Async Sub privedexAsync1()


    End Sub
    ''' <summary>
    ''' Fills OpnItmInfo.udtItmParameterRef in place. OpnItmInfo.MasterCode must already hold the
    ''' item code, because every copied row takes its ItemCode from it.
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Integer,
                             ByRef OpnItmInfo As MasterStuctures.udtVchItemMCBin,
                             ByRef BinCode As Long)
        Dim SSQL As String
        Dim Rs As Recordset = New Recordset
        Dim cnt As Integer

        ' Grid rows count from zero while ItemSrno is stored from one, so grid row 0 queries
        ' ItemSrno 1. Single quotes in FormID are doubled so the text literal stays closed, and
        ' the numeric values are inserted as they are.
        SSQL = "SELECT *  FROM VchItemParameterDetails " & _
               " where    FormID='" & Replace(FormID, "'", "''") & "'" & _
                " and  ItemSrno = " & GridRowIndex + 1 & _
                " and  vchtype = " & InventryVchtype & _
                " and BinCode = " & BinCode & " order by Srno "


        cnt = 0
        Rs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SSQL, 1)
        Do While Not Rs.EOF
            ' Grows the array while keeping earlier entries. After n rows its upper bound is n, so
            ' one element exists past the last filled one. With no matching rows the array is left
            ' as it was on entry.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(0 To cnt + 1)
            OpnItmInfo.udtItmParameterRef(cnt).Vchcode = ModVchCode
            OpnItmInfo.udtItmParameterRef(cnt).Vchtype = InventryVchtype
            OpnItmInfo.udtItmParameterRef(cnt).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmParameterRef(cnt).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItmParameterRef(cnt).Dated = Rs.Fields("Dated").Value
            ' Every element gets the same item code from the structure, not from the table.
            OpnItmInfo.udtItmParameterRef(cnt).ItemCode = OpnItmInfo.MasterCode 'Index Sending from Cell
            OpnItmInfo.udtItmParameterRef(cnt).MasterCode1 = Rs.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(cnt).MasterCode2 = Rs.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(cnt).BinCode = Rs.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(cnt).AutoBCN = Rs.Fields("AutoBCN").Value
            ' Srno is renumbered from 1 in read order instead of being copied from the table's
            ' Srno column.
            OpnItmInfo.udtItmParameterRef(cnt).Srno = cnt + 1
            OpnItmInfo.udtItmParameterRef(cnt).MainQty = Rs.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(cnt).AltQty = Rs.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(cnt).SubQty = Rs.Fields("SubQty").Value
            OpnItmInfo.udtItmParameterRef(cnt).MRP = Rs.Fields("MRP").Value
            ' The price, discount and markup columns are passed through KPCurrencyFormat with 2 as
            ' its second argument, while the other columns are copied as read.
            OpnItmInfo.udtItmParameterRef(cnt).SalePrice1 = KPCurrencyFormat(Rs.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItmParameterRef(cnt).SalePrice2 = KPCurrencyFormat(Rs.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItmParameterRef(cnt).SalePrice3 = KPCurrencyFormat(Rs.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItmParameterRef(cnt).ListPrice = KPCurrencyFormat(Rs.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItmParameterRef(cnt).Discount = KPCurrencyFormat(Rs.Fields("Discount").Value, 2)
            OpnItmInfo.udtItmParameterRef(cnt).Markup = KPCurrencyFormat(Rs.Fields("Markup").Value, 2)
            OpnItmInfo.udtItmParameterRef(cnt).Para1 = Rs.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(cnt).Para2 = Rs.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(cnt).Para3 = Rs.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(cnt).Para4 = Rs.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(cnt).Para5 = Rs.Fields("Para5").Value
            OpnItmInfo.udtItmParameterRef(cnt).TrackingNo = Rs.Fields("TrackingID").Value
            OpnItmInfo.udtItmParameterRef(cnt).LotNo = Rs.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(cnt).ManuFacDate = Rs.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(cnt).ExpiryDate = Rs.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(cnt).BatchNo = Rs.Fields("BatchNo").Value
            OpnItmInfo.udtItmParameterRef(cnt).V1 = Rs.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(cnt).V2 = Rs.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(cnt).V3 = Rs.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(cnt).V4 = Rs.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(cnt).V5 = Rs.Fields("v5").Value
            OpnItmInfo.udtItmParameterRef(cnt).Narration = Rs.Fields("Narration").Value
            ' When BCN is empty, the element keeps whatever BCN value it already held.
            If Len(Rs.Fields("BCN").Value) > 0 Then
                OpnItmInfo.udtItmParameterRef(cnt).BCN = Rs.Fields("BCN").Value
            End If
            OpnItmInfo.udtItmParameterRef(cnt).SupplierName = Rs.Fields("Supplier").Value
            OpnItmInfo.udtItmParameterRef(cnt).ProcessCode = Rs.Fields("ProcessCode").Value
            OpnItmInfo.udtItmParameterRef(cnt).WorkingArea = Rs.Fields("WorkingArea").Value
            OpnItmInfo.udtItmParameterRef(cnt).ModeType = Rs.Fields("ModeType").Value

            cnt = cnt + 1
            Rs.MoveNext()
        Loop
        ' Closes the recordset once every matching row has been copied.
        Rs.Close()
    End Sub
End Class
