' Reads the saved parameter rows (locations, bins, quantities, prices, batch, lot and dates) for
' one item line of the current physical stock voucher back into that line's item record.
' GetParameterDetails queries VchItemParameterDetails by the form, the voucher type and the line's
' serial number. It copies each row into the udtItmParameterRef array of the record passed by
' reference. Voucher-level fields come from form state (ModVchCode, InventryVchtype, vchData,
' txtVchNo), so these must hold the current voucher before the call.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.StkTransferUDT
Imports GALRAZO.CommonUDT
Imports GALRAZO
Imports BarcodeLib
Imports ADODB
Imports GALRAZO.InventryStkUDTs
Imports System.Math
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' GridRowIndex is the zero-based grid row. OpnItmInfo must already carry the item's
    ''' MasterCode, which is stamped into every row read.
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim Srno As Integer
        Dim rs As Recordset
        Dim Sql As String

        rs = New Recordset

        ' ItemSrno is stored one-based, so grid row 0 matches ItemSrno 1. Ordering by Srno keeps
        ' the array in the saved order.
        Sql = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & FormID & "' and   ItemSrno = " _
        & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " order by Srno "

        ' Srno serves both as the zero-based array index and as the count of rows read so far.
        Srno = 0
        rs = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
        Do Until rs.EOF
            ' Preserve keeps entries already filled. Sizing to Srno + 1 leaves the upper bound one
            ' past the last filled index: after three rows, indices 0 to 2 hold data and index 3
            ' holds default values.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(Srno + 1)
            OpnItmInfo.udtItmParameterRef(Srno).Vchcode = ModVchCode
            OpnItmInfo.udtItmParameterRef(Srno).Vchtype = InventryVchtype
            OpnItmInfo.udtItmParameterRef(Srno).Rectype = vchData.Rectype
            OpnItmInfo.udtItmParameterRef(Srno).AdjRectype = vchData.RectypeAdjustID
            OpnItmInfo.udtItmParameterRef(Srno).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmParameterRef(Srno).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItmParameterRef(Srno).Dated = rs.Fields("Dated").Value
            ' The item code comes from the record passed in, not from the query row.
            OpnItmInfo.udtItmParameterRef(Srno).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItmParameterRef(Srno).MasterCode1 = rs.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(Srno).MasterCode2 = rs.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(Srno).BinCode = rs.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(Srno).AutoBCN = rs.Fields("AutoBCN").Value
            OpnItmInfo.udtItmParameterRef(Srno).MainPrice = rs.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(Srno).AltPrice = rs.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(Srno).SubPrice = rs.Fields("SubPrice").Value
            ' When no separate target location was saved, the target falls back to the row's own
            ' MasterCode1, so the target always has a value.
            If IsDBNull(rs.Fields("TargetMC").Value) Then
                OpnItmInfo.udtItmParameterRef(Srno).TargetMcCode = rs.Fields("MasterCode1").Value
            Else
                OpnItmInfo.udtItmParameterRef(Srno).TargetMcCode = rs.Fields("TargetMC").Value
            End If
            ' Same fallback for the bin: a null TargetBin takes the row's BINCode.
            If IsDBNull(rs.Fields("TargetBin").Value) Then
                OpnItmInfo.udtItmParameterRef(Srno).TargetBinCode = rs.Fields("BINCode").Value
            Else
                OpnItmInfo.udtItmParameterRef(Srno).TargetBinCode = rs.Fields("TargetBin").Value
            End If
            ' The stored serial is one-based, so array index 0 gets Srno 1.
            OpnItmInfo.udtItmParameterRef(Srno).Srno = Srno + 1
            OpnItmInfo.udtItmParameterRef(Srno).MainQty = rs.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(Srno).AltQty = rs.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(Srno).SubQty = rs.Fields("SubQty").Value
            OpnItmInfo.udtItmParameterRef(Srno).MRP = rs.Fields("MRP").Value
            OpnItmInfo.udtItmParameterRef(Srno).SalePrice1 = KPCurrencyFormat(rs.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItmParameterRef(Srno).SalePrice2 = KPCurrencyFormat(rs.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItmParameterRef(Srno).SalePrice3 = KPCurrencyFormat(rs.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItmParameterRef(Srno).ListPrice = KPCurrencyFormat(rs.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItmParameterRef(Srno).Discount = KPCurrencyFormat(rs.Fields("Discount").Value, 2)
            OpnItmInfo.udtItmParameterRef(Srno).Markup = KPCurrencyFormat(rs.Fields("Markup").Value, 2)
            OpnItmInfo.udtItmParameterRef(Srno).Para1 = rs.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(Srno).Para2 = rs.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(Srno).Para3 = rs.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(Srno).Para4 = rs.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(Srno).Para5 = rs.Fields("Para5").Value
            OpnItmInfo.udtItmParameterRef(Srno).LotNo = rs.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(Srno).ManuFacDate = rs.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(Srno).ExpiryDate = rs.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(Srno).BatchNo = rs.Fields("BatchNo").Value
            OpnItmInfo.udtItmParameterRef(Srno).V1 = rs.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(Srno).V2 = rs.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(Srno).V3 = rs.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(Srno).V4 = rs.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(Srno).V5 = rs.Fields("v5").Value
            OpnItmInfo.udtItmParameterRef(Srno).Narration = rs.Fields("Narration").Value
            ' An empty or null BCN is not copied, so the element keeps whatever BCN it already
            ' held.
            If Len(rs.Fields("BCN").Value) > 0 Then
                OpnItmInfo.udtItmParameterRef(Srno).BCN = rs.Fields("BCN").Value
            End If
            OpnItmInfo.udtItmParameterRef(Srno).SupplierName = rs.Fields("Supplier").Value

            ' If the query returns no rows, the loop never runs and OpnItmInfo.udtItmParameterRef
            ' is left exactly as it was passed in.
            Srno = Srno + 1
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub


End Class
