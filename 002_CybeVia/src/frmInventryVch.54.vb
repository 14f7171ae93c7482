' Recomputes the voucher's footer totals from the temporary line table and keeps a bill-sundry row
' in step with them. It sums quantities and amounts from tran2 for the current FormID and writes
' them to the quantity, alternate/sub unit, amount and notional labels. Optionally it rebuilds the
' srno -1 row in BSunInfo from the amount label, then sums BSNetAmount over every BSunInfo row of
' the form into the net total label. lblAmt must be set before that insert, because the insert
' reads its text back. Header change handlers and UpdateFormTotalLabel_Consumed run last, after
' all labels are current.
Imports ADODB
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.GlobalUDT
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DeleteRowCalculate True replaces the srno -1 BSunInfo row before re-summing. False leaves
    ''' BSunInfo as it is and only refreshes the net total.
    ''' </summary>
    Private Sub UpdateFormTotalLabel(Optional ByRef DeleteRowCalculate As Boolean = True)
        Dim rsf As Recordset
        Dim strSQL1 As String

        rsf = New Recordset : rsf.CursorLocation = CursorLocationEnum.adUseClient
        ' Only line rows with srno below 1000 are counted. The aggregate returns a single row, and
        ' its sums are NULL when the form has no matching rows.
        rsf = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain, sum(FreeMU) as lblFreeQty,   " & _
        "sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub , sum(NetAmt) as lblNetAmt   , sum(NotionalAmt) as lblNotionalAmt  " & _
               "from tran2 where  FormID = '" & FormID & "' and  srno < 1000")
        If Not IsDBNull(rsf.Fields("lblMain").Value) Then
            If InventryVchtype = InventryVchtype Then
                ' With free quantity enabled, the label is overwritten with main plus free, so
                ' sums of 10 and 2 show 12.
                lblQty.Text = KPQuantityFormat(rsf.Fields("lblMain").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat(rsf.Fields("lblMain").Value + rsf.Fields("lblFreeQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' lblAllQty is hidden first, so it stays hidden unless AltUnit is on. It then
                ' shows AU alone, or AU and SU when SubUnit is also on.
                lblAllQty.Visible = False
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsf.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsf.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rsf.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If

            ElseIf InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 _
            Or InventryVchtype = 40 Or InventryVchtype = 41 _
            Or InventryVchtype = 5 Or InventryVchtype = 31 _
            Or InventryVchtype = 26 Or InventryVchtype = 10 Then


                ' The sums are negated for display in this branch, so a stored total of -12 shows
                ' as 12. The alternate and sub unit figures below are negated the same way.
                lblQty.Text = KPQuantityFormat(rsf.Fields("lblMain").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat((rsf.Fields("lblMain").Value + rsf.Fields("lblFreeQty").Value) * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                lblAllQty.Visible = False
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsf.Fields("lblAlt").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsf.Fields("lblAlt").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rsf.Fields("lblSub").Value * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 _
            Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 _
            Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 _
            Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 _
             Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                lblQty.Text = KPQuantityFormat(rsf.Fields("lblMain").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                    lblQty.Text = KPQuantityFormat(rsf.Fields("lblMain").Value + rsf.Fields("lblFreeQty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                lblAllQty.Visible = False
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsf.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then

                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsf.Fields("lblAlt").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rsf.Fields("lblSub").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                    lblAllQty.Visible = True
                End If

            End If
            ' When the NetAmt sum is NULL, lblAmt keeps its earlier text, and that text is what
            ' the BSunInfo insert below reads.
            If Not IsDBNull(rsf.Fields("lblNetAmt").Value) Then
                lblAmt.Text = KPCurrencyFormat(rsf.Fields("lblNetAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
            If Not IsDBNull(rsf.Fields("lblNotionalAmt").Value) Then
                ' The notional sum is assigned raw, without currency formatting.
                lblNotionalAmt.Text = rsf.Fields("lblNotionalAmt").Value
            End If
        Else
            ' With no line rows, every total shows zero and the unit label is rebuilt with zero
            ' values in the same AU or AU/SU layout.
            lblQty.Text = KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.QtyDecimal)
            lblAmt.Text = KPCurrencyFormat(CDbl(0), 2)
            lblNotionalAmt.Text = CStr(0)

            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(CStr(0), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

        End If
        rsf.Close()

        Dim rsBS As Recordset
        rsBS = New Recordset : rsBS.CursorLocation = CursorLocationEnum.adUseClient


        ' The delete before the insert keeps repeated calls from piling up srno -1 rows for the
        ' same form.
        If DeleteRowCalculate = True Then
            rsBS = C_EQ.RunTmpSqlQueryReturn("Delete  from BSunInfo where  FormID = '" & FormID & "' and  srno = -1")
            strSQL1 = "Insert into  BSunInfo (FormID,Dated,SrNo,SeriesCode,VchType,Amount,BSNetAmount,TaxAmount,ZeroTax) VALUES "
            ' Amount, BSNetAmount, TaxAmount and ZeroTax all get CDbl(lblAmt.Text), so the
            ' formatted label text must parse back as a number. The voucher date goes in as a
            ' #dd-MMM-yyyy# date literal.
            strSQL1 = strSQL1 & " ('" & FormID & "',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , -1, " & vchData.SeriesCode & ", " & InventryVchtype & ", " & CDbl(lblAmt.Text) & ", " _
            & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & ", " & CDbl(lblAmt.Text) & "  )"
            rsBS = C_EQ.RunTmpSqlQueryExecute(strSQL1)

        End If

        ' The sum includes the srno -1 row just written, so a line amount of 500 plus another
        ' BSunInfo row with 90 gives a net total of 590.
        rsf = C_EQ.RunTmpSqlQueryReturn("SELECT sum(BSNetAmount) as lblBSAmt from BSunInfo where  FormID = '" & FormID & "' ")
        ' The aggregate yields one row, so the loop body runs once. A NULL sum leaves lblNetTotal
        ' unchanged.
        While rsf.EOF = False
            If Not IsDBNull(rsf.Fields("lblBSAmt").Value) Then
                lblNetTotal.Text = KPCurrencyFormat(rsf.Fields("lblBSAmt").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            End If
            rsf.MoveNext()
        End While
        rsf.Close()

        ' Header change handlers fire only once oneTimeActivate is True, amount first and then net
        ' amount, both after the labels above are set.
        If oneTimeActivate = True Then
            loadChanges(HeaderVchAmount_ChangeIndex)
        End If

        If oneTimeActivate = True Then
            loadChanges(HeaderVchNetAmount_ChangeIndex)
        End If

        ' Runs after every label and the BSunInfo row have been updated.
        UpdateFormTotalLabel_Consumed()

    End Sub

End Class
