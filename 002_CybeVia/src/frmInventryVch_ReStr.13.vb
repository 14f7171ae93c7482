' Loads the MRP-wise breakdown of one grid item of the voucher from the VchItemMRPWiseDetails
' table into that item's udtItmMRPWiseRef array, but only when MRP-wise details are enabled in the
' inventory settings. Rows are matched by the form's FormID, the item's 1-based row number, the
' current voucher type and the bin code. Each row also takes the form's voucher code, voucher type
' and voucher number. One group of voucher types reads quantities and amounts with their sign
' flipped, and a second group reads them as stored.
Imports System.Data.OleDb
Imports System.Math
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.VchSeriesMasterUDT
Imports GALRAZO.GlobalConstant
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.VchView

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub GetMRPWiseDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim i As Integer
        Dim rs1 As ADODB.Recordset
        Dim strQuery As String

        ' With the setting off, no query runs and OpnItmInfo is left exactly as passed in.
        If GlobalConstant.ConfInventoryVij.MRPWiseDetails = False Then Exit Sub

        rs1 = New ADODB.Recordset
        ' ItemSrno is 1-based, so grid row 0 matches ItemSrno 1. Apostrophes in FormID are doubled
        ' so the value stays inside its quoted literal.
        strQuery = "SELECT *  FROM VchItemMRPWiseDetails " & _
                    " where  FormID = '" & Replace(FormID, "'", "''") & "'" & _
                " and  ItemSrno = " & GridRowIndex + 1 & _
                " and  vchtype = " & InventryVchtype & _
                " and BinCode = " & BinCode & _
                " order by Srno "
        i = 0
        rs1 = C_EQ.RunTmpSqlQueryExecute(strQuery, 1)
        ' For these voucher types, MainQty, AltQty, SubQty and the three amounts are multiplied by
        ' -1 on load, so a stored MainQty of -5 becomes 5. If the type is in neither group, the
        ' recordset is opened and closed with nothing loaded.
        If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
            InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or _
            InventryVchtype = 26 Or InventryVchtype = 10 Then
            Do While Not rs1.EOF

                ' The array is grown while keeping earlier entries, with an upper bound one past
                ' the row being filled. After n rows it therefore holds n+1 elements, and the last
                ' one is left at default values. With no matching rows the array is not touched.
                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(i + 1)
                OpnItmInfo.udtItmMRPWiseRef(i).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(i).Vchtype = InventryVchtype
                OpnItmInfo.udtItmMRPWiseRef(i).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(i).ItemSrno = GridRowIndex + 1
                OpnItmInfo.udtItmMRPWiseRef(i).Dated = rs1.Fields("Dated").Value
                OpnItmInfo.udtItmMRPWiseRef(i).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(i).BinCode = rs1.Fields("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(i).MasterCode1 = rs1.Fields("MasterCode1").Value

                ' Srno is renumbered 1, 2, 3 in the query's Srno order rather than copied from the
                ' table.
                OpnItmInfo.udtItmMRPWiseRef(i).Srno = i + 1
                OpnItmInfo.udtItmMRPWiseRef(i).MainQty = rs1.Fields("MainQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(i).AltQty = rs1.Fields("AltQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(i).SubQty = rs1.Fields("SubQty").Value * -1
                OpnItmInfo.udtItmMRPWiseRef(i).MRP = rs1.Fields("MRP").Value
                OpnItmInfo.udtItmMRPWiseRef(i).SalePrice1 = KPCurrencyFormat(rs1.Fields("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(i).SalePrice2 = KPCurrencyFormat(rs1.Fields("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(i).SalePrice3 = KPCurrencyFormat(rs1.Fields("SalePrice3").Value, 2)
                ' Each of the three amounts goes through KPCurrencyFormat with 2 before its sign
                ' is flipped.
                OpnItmInfo.udtItmMRPWiseRef(i).Amount = KPCurrencyFormat(rs1.Fields("v1").Value, 2) * -1   'Amount before item disounct
                OpnItmInfo.udtItmMRPWiseRef(i).AmountDis = KPCurrencyFormat(rs1.Fields("v2").Value, 2) * -1 ' Discount amount % or Rs
                OpnItmInfo.udtItmMRPWiseRef(i).AmountFinal = KPCurrencyFormat(rs1.Fields("v3").Value, 2) * -1  'Amount after discounting

                i = i + 1
                rs1.MoveNext()
            Loop

        ElseIf (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or _
            InventryVchtype = 27) Or InventryVchtype = 3 Then

            ' For this second group of voucher types, the fields are copied exactly as in the loop
            ' above, but quantities and amounts keep their stored sign.
            Do While Not rs1.EOF

                ReDim Preserve OpnItmInfo.udtItmMRPWiseRef(i + 1)
                OpnItmInfo.udtItmMRPWiseRef(i).Vchcode = ModVchCode
                OpnItmInfo.udtItmMRPWiseRef(i).Vchtype = InventryVchtype
                OpnItmInfo.udtItmMRPWiseRef(i).VchNo = txtVchNo.TextBox1.Text
                OpnItmInfo.udtItmMRPWiseRef(i).ItemSrno = GridRowIndex + 1
                OpnItmInfo.udtItmMRPWiseRef(i).Dated = rs1.Fields("Dated").Value
                OpnItmInfo.udtItmMRPWiseRef(i).ItemCode = OpnItmInfo.MasterCode
                OpnItmInfo.udtItmMRPWiseRef(i).BinCode = rs1.Fields("BINCode").Value
                OpnItmInfo.udtItmMRPWiseRef(i).MasterCode1 = rs1.Fields("MasterCode1").Value

                OpnItmInfo.udtItmMRPWiseRef(i).Srno = i + 1
                OpnItmInfo.udtItmMRPWiseRef(i).MainQty = rs1.Fields("MainQty").Value
                OpnItmInfo.udtItmMRPWiseRef(i).AltQty = rs1.Fields("AltQty").Value
                OpnItmInfo.udtItmMRPWiseRef(i).SubQty = rs1.Fields("SubQty").Value
                OpnItmInfo.udtItmMRPWiseRef(i).MRP = rs1.Fields("MRP").Value
                OpnItmInfo.udtItmMRPWiseRef(i).SalePrice1 = KPCurrencyFormat(rs1.Fields("SalePrice1").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(i).SalePrice2 = KPCurrencyFormat(rs1.Fields("SalePrice2").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(i).SalePrice3 = KPCurrencyFormat(rs1.Fields("SalePrice3").Value, 2)
                OpnItmInfo.udtItmMRPWiseRef(i).Amount = KPCurrencyFormat(rs1.Fields("v1").Value, 2)      'Amount before item disounct
                OpnItmInfo.udtItmMRPWiseRef(i).AmountDis = KPCurrencyFormat(rs1.Fields("v2").Value, 2)   ' Discount amount % or Rs
                OpnItmInfo.udtItmMRPWiseRef(i).AmountFinal = KPCurrencyFormat(rs1.Fields("v3").Value, 2)  'Amount after discounting

                i = i + 1
                rs1.MoveNext()
            Loop

        End If
        ' The recordset is closed on every path past the settings check, whether or not any rows
        ' were loaded.
        rs1.Close()

    End Sub

End Class
