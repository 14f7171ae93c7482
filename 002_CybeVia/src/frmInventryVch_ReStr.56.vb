' Computes the running totals of an inventory voucher form from the temporary tables tran2 and
' BSunInfo, both filtered by the form's FormID, and shows them in the total labels. The item
' quantity and amount sums are formatted first. The formatted amount is then stored back as a
' BSunInfo row with SrNo -1, and the net total is summed over all BSunInfo rows for the form, so
' it depends on that row being written first. After that, header change handlers run once
' oneTimeActivate is set, and the consumed totals are refreshed.
Imports GALRAZO.InventryFormFunction
Imports System.Windows.Forms.DataVisualization.Charting
Imports GALRAZO.CommonFunction
Imports GALRAZO.SharedClass
Imports GALRAZO.Constants
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.InventryVoucherFunctions
Imports System.Math
Imports System.Net.Mail

Imports Microsoft.VisualBasic.PowerPacks
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


#Region "Form Function"
    ''' <summary>
    ''' Allows you to update the total quantity and value of the form if Paramenter Is true then delete Grid will be calculated
    ''' </summary>
    ''' <param name="DeleteRowCalculate">Optional, Delafult value = True</param>

    Private Sub UpdateFormTotalLabel(Optional ByRef DeleteRowCalculate As Boolean = True)
        ' When DeleteRowCalculate is False, the existing SrNo -1 row in BSunInfo is kept as is,
        ' and the net total below sums whatever amount it already holds.
        Dim rs, rs1 As ADODB.Recordset
        Dim qry As String

        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Only item rows with srno below 1000 are summed. When no rows match, every SUM comes back
        ' as NULL, which sends control to the zeroing branch further down.
        rs = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain, sum(FreeMU) as lblFreeQty,   sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   , sum(NotionalAmt) as lblNotionalAmt  from tran2 where  FormID = '" & FormID & "' and  srno < 1000", 1)
        If Not IsDBNull(rs.Fields("lblMain").Value) Then
            If InventryVchtype = InventryVchtype Then
                lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value, ConfInventoryVij.QtyDecimal)
                If ConfInventoryVij.EnableFreeQtyinVch Then
                    ' With free quantity enabled, the free units are added into the shown
                    ' quantity; for example, MainQty totalling 10 and FreeMU totalling 2 displays
                    ' 12.
                    lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value + rs.Fields("lblFreeQty").Value, ConfInventoryVij.QtyDecimal)
                End If
                ' The label is hidden first so that it stays hidden unless an alternate-unit
                ' setting applies; when sub units are also on, the second block shows both the AU
                ' and SU totals.
                lblAllQty.Visible = False
                If ConfInventoryVij.AltUnit And Not ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If ConfInventoryVij.AltUnit And ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rs.Fields("lblSub").Value, ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            ElseIf InventryVchtype = Voucher_Type.Sales_Return Or InventryVchtype = Voucher_Type.Purc_Return Or InventryVchtype = Voucher_Type.Debit_Note Or InventryVchtype = Voucher_Type.Stock_Reversal Or InventryVchtype = Voucher_Type.Job_Reversal Or InventryVchtype = Voucher_Type.Branch_Sales Or InventryVchtype = Voucher_Type.Branch_Sales_Return Or InventryVchtype = Voucher_Type.Opening Or InventryVchtype = Voucher_Type.Barcode Then
                ' Each sum is multiplied by -1 before formatting, so a MainQty total of -5 is
                ' displayed as 5.
                lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value * -1, ConfInventoryVij.QtyDecimal)
                If ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat((rs.Fields("lblMain").Value + rs.Fields("lblFreeQty").Value) * -1, ConfInventoryVij.QtyDecimal)
                End If
                lblAllQty.Visible = False
                If ConfInventoryVij.AltUnit And Not ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value * -1, ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If ConfInventoryVij.AltUnit And ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value * -1, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rs.Fields("lblSub").Value * -1, ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            ElseIf InventryVchtype = Voucher_Type.Sales Or InventryVchtype = Voucher_Type.Credit_Note Or InventryVchtype = Voucher_Type.Purc Or InventryVchtype = Voucher_Type.Job_Receipt Or InventryVchtype = Voucher_Type.Stock_Reversal Or InventryVchtype = Voucher_Type.Job_Reversal Or InventryVchtype = Voucher_Type.Branch_Sales Or InventryVchtype = Voucher_Type.Branch_Sales_Return Or InventryVchtype = Voucher_Type.Stock_Transfer Or InventryVchtype = Voucher_Type.GRN Or InventryVchtype = Voucher_Type.DeliveryChallan Or InventryVchtype = Voucher_Type.Purchase_Order Or InventryVchtype = Voucher_Type.Sales_Order Then
                lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value, ConfInventoryVij.QtyDecimal)
                If ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat(rs.Fields("lblMain").Value + rs.Fields("lblFreeQty").Value, ConfInventoryVij.QtyDecimal)
                End If
                lblAllQty.Visible = False
                If ConfInventoryVij.AltUnit And Not ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If ConfInventoryVij.AltUnit And ConfInventoryVij.SubUnit Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rs.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rs.Fields("lblSub").Value, ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            End If
            ' The net amount uses the configured currency decimals, while the notional amount is
            ' assigned to the label without formatting.
            If Not IsDBNull(rs.Fields("lblNetAmt").Value) Then lblAmt.Text = KPCurrencyFormat(rs.Fields("lblNetAmt").Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
            If Not IsDBNull(rs.Fields("lblNotionalAmt").Value) Then lblNotionalAmt.Text = rs.Fields("lblNotionalAmt").Value
        Else
            ' No matching item rows means the labels are reset to zero, and the alternate and sub
            ' unit labels follow the same visibility rules as above.
            lblQty.Text = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            lblAmt.Text = KPCurrencyFormat(0.0, 2)
            lblNotionalAmt.Text = 0
            lblAllQty.Visible = False
            If ConfInventoryVij.AltUnit And Not ConfInventoryVij.SubUnit Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit And ConfInventoryVij.SubUnit Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(0, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(0, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
        End If
        rs.Close()
        rs1 = New ADODB.Recordset
        If DeleteRowCalculate Then
            ' Removing the previous SrNo -1 row first keeps repeated calls from adding a second
            ' copy of the item total to BSunInfo.
            rs1 = C_EQ.RunTmpSqlQueryReturn("Delete  from BSunInfo where  FormID = '" & FormID & "' and srno = -1", 1)
            qry = "Insert into  BSunInfo (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
            ' CDbl parses the already formatted label text, so the stored amount carries the
            ' label's rounding; the same value fills Amount, BSNetAmount, TaxAmount and ZeroTax.
            ' The voucher date is written as a #-delimited date literal.
            qry = qry & " ('" & FormID & "',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , -1, " & vchData.SeriesCode & ", " & InventryVchtype & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & "  )"
            rs1 = C_EQ.RunTmpSqlQueryExecute(qry, 1)

        End If
        ' The sum covers every BSunInfo row of this form, including the SrNo -1 row just written,
        ' so the net total is the item amount plus any other rows. The aggregate returns a single
        ' row, and if it is NULL, lblNetTotal keeps its previous text.
        rs = C_EQ.RunTmpSqlQueryReturn("SELECT sum(BSNetAmount) as lblBSAmt from BSunInfo where  FormID = '" & FormID & "' ", 1)
        Do Until rs.EOF
            If Not IsDBNull(rs.Fields("lblBSAmt").Value) Then lblNetTotal.Text = KPCurrencyFormat(rs.Fields("lblBSAmt").Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
            rs.MoveNext()
        Loop
        rs.Close()
        ' The change handlers run only after oneTimeActivate is set, first for the header amount
        ' index and then for the header net amount index.
        If oneTimeActivate = True Then
            loadChanges(HeaderVchAmount_ChangeIndex)
        End If
        If oneTimeActivate = True Then
            loadChanges(HeaderVchNetAmount_ChangeIndex)
        End If

        ' The consumed totals are refreshed last, after the voucher totals and change handlers
        ' have been updated.
        UpdateFormTotalLabel_Consumed()
    End Sub

#End Region

End Class
