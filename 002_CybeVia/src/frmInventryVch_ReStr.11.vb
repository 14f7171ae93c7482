' Recomputes GST on the voucher's item and bill-sundry grids, loads the voucher's transport and
' e-way details, and works out a row's notional amount. GSTBS_2_ItemGridSetting first clears item
' GST amounts and copies each item's adjusted amount into its tax-adjusted column in tran2. It
' then rebuilds CGST and SGST per item from matching bill sundries and finally hands off to
' vchGST_check. vchTransport fills vchData.udtTranport from VchTransport rows keyed by FormID.
' CalculateNotional works on the item grid's current row, using that row's settings in
' vchData.GridInfo.
Imports ADODB
Imports GALRAZO
Imports GALRAZO.GlobalConstant
Imports GALRAZO.MasterConfig
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    'Grid Related Tag Defination 
    '######################################

    Private Sub GSTBS_2_ItemGridSetting()
        'This Procedure Is Used for Item GST as Per ItemGST Amt and Bill Sundry GST Amt is Stored "ItemAfterBSundryAdjustmnt"
        Dim Rs As New ADODB.Recordset
        Dim Rs1 As New ADODB.Recordset
        Dim tQry As String
        Dim i As Integer
        Dim K As Integer
        Dim Bs As MasterConfig.udtMasterBillSundry

        ' Nothing runs until oneTimeActivate is set, so calls made before then leave both grids
        ' and tran2 untouched.
        If oneTimeActivate = False Then
            Exit Sub
        End If

        With KpGridW1

            ' Not binds tighter than And, so this reads (not tax-inclusive) and (type 1).
            ' Tax-exclusive vouchers of type 0 or 1 keep their item GST amounts. The reset below
            ' runs for tax-inclusive vouchers of any type but 2, and for exclusive vouchers whose
            ' type is outside 0 to 2.
            If Not STypes.TaxInclu And STypes.TaxType = 1 Then
            Else
                If Not STypes.TaxInclu And STypes.TaxType = 0 Then
                    tQry = ""
                Else
                    If Not STypes.TaxType = 2 Then
                        Dim itrec As Integer = 0
                        For itrec = 0 To .Grid.RowCount - 1 Step 1
                            ' Rows are scanned in order and the first blank item name ends the
                            ' scan, so items after a gap are never reached.
                            If Len(.Grid.Rows(itrec).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                            .Grid.Rows(itrec).Cells(GrdTag_IGSTAmt).Value = 0
                            .Grid.Rows(itrec).Cells(GrdTag_CGSTAmt).Value = 0
                            .Grid.Rows(itrec).Cells(GrdTag_SGSTAmt).Value = 0
                            ' The grid row index is used as SrNo, so tran2 rows must be numbered
                            ' from zero in grid order. Doubling quotes in FormID keeps an
                            ' apostrophe from ending the SQL string early.
                            tmpQry_vchdata = "UPDATE tran2 SET ItemAfterBSundryTaxAmtAdjustment = ItemAfterBSundryAdjustment where SrNo = " & itrec & " and  FormID = '" & Replace(FormID, "'", "''") & "'"
                            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                            UpdateRowSetting(itrec, GrdTag_IGSTAmt, 0)
                        Next
                    End If
                End If
            End If

        End With
        ' Bill sundry rows are read down to the first one without a name.
        For Each R As DataGridViewRow In KpGridW2.Grid.Rows
            If KpGridW2.Grid.Rows(R.Index).Cells(GrdTag_BSName).Value = vbNullString Then Exit For


            ' The sundry is found by name: the name is turned into a master code, and the master
            ' record then supplies its fed-as, applied-on and nature settings.
            Bs = LoadBSundryMaster(C_MS.MasterName2Code(KpGridW2.Grid.Rows(R.Index).Cells(GrdTag_BSName).Value, MasterNo.BillSundrys, 0))
            ' Only sundries with BSFedAs 3, and within those only tax type 1 with
            ' BSPercentAppliedOn 3, change item amounts. The IGST branch and the tax type 0
            ' branches do nothing.
            If Bs.BSFedAs = 3 Then
                If STypes.TaxType = 1 And Bs.BSPercentAppliedOn = 3 Then
                    If (STypes.Region = 1 And Bs.Nature = BSNature_IGST) Then
                    End If

                    If (STypes.Region = 0 And Bs.Nature = BSNature_CGST) Then
                        Dim itrec As Integer = 0
                        For itrec = 0 To KpGridW1.Grid.RowCount - 1 Step 1
                            If Len(KpGridW1.Grid.Rows(itrec).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                            ' An item takes this sundry's CGST only when its CGST percent equals
                            ' the sundry's rate. Items at other rates keep whatever CGST amount
                            ' they already had.
                            If KpGridW1.Grid.Rows(itrec).Cells(GrdTag_CGSTPer).Value = KpGridW2.Grid.Rows(R.Index).Cells(GrdTag_BSAtRate).Value Then
                                ' Example: a rate of 9 on an adjusted amount of 1000 gives 9 *
                                ' 1000 / 100 = 90, stored to two decimals.
                                KpGridW1.Grid.Rows(itrec).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat((KpGridW2.Grid.Rows(R.Index).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(itrec).Cells(GrdTag_ItemAfterBSundryAdjustment).Value) / 100, 2)
                                UpdateRowSetting(itrec, GrdTag_CGSTAmt, 0)
                            End If
                        Next
                    End If
                    If (STypes.Region = 0 And Bs.Nature = BSNature_SGST) Then
                        Dim itrec As Integer = 0
                        For itrec = 0 To KpGridW1.Grid.RowCount - 1 Step 1
                            If Len(KpGridW1.Grid.Rows(itrec).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                            ' Same rate matching as CGST, here against the item's SGST percent, so
                            ' each sundry only fills items taxed at its own rate.
                            If KpGridW1.Grid.Rows(itrec).Cells(GrdTag_SGSTPer).Value = KpGridW2.Grid.Rows(R.Index).Cells(GrdTag_BSAtRate).Value Then
                                KpGridW1.Grid.Rows(itrec).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat((KpGridW2.Grid.Rows(R.Index).Cells(GrdTag_BSAtRate).Value * KpGridW1.Grid.Rows(itrec).Cells(GrdTag_ItemAfterBSundryAdjustment).Value) / 100, 2)
                                UpdateRowSetting(itrec, GrdTag_SGSTAmt, 0)
                            End If
                        Next
                    End If

                Else
                    If STypes.TaxType = 0 And Bs.BSPercentAppliedOn = 3 Then
                        If (STypes.Region = 1 And Bs.Nature = BSNature_IGST) Then

                        End If

                        If (STypes.Region = 0 And Bs.Nature = BSNature_CGST) Then

                        End If
                        If (STypes.Region = 0 And Bs.Nature = BSNature_SGST) Then

                        End If
                    End If

                End If
            End If

        Next

        ' Runs after every per-item amount has been set, so the check sees the rebuilt figures
        ' rather than the cleared ones.
        vchGST_check(False)

    End Sub

    Private Function vchTransport() As Object
        ' A fresh structure is made first, so when no VchTransport row exists EnableTransport
        ' stays at its default and no values from an earlier voucher linger.
        vchData.udtTranport = New InventryVoucherUDT.udtTransportDetails

        Dim Rs As New Recordset

        Rs = C_EQ.RunTmpSqlQueryReturn("select * from VchTransport  where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        ' With more than one row for the FormID, each row overwrites the previous one and the last
        ' row's values remain.
        Do While (Not Rs.EOF)
            vchData.udtTranport.EnableTransport = True
            vchData.udtTranport.TransportName = Rs.Fields("Transport").Value
            vchData.udtTranport.TransportCode = Rs.Fields("TransportCode").Value
            vchData.udtTranport.TransportID = Rs.Fields("TransportID").Value
            vchData.udtTranport.GrNo = Rs.Fields("GRNo").Value
            vchData.udtTranport.Transportstation = Rs.Fields("Station").Value
            vchData.udtTranport.Dated = Rs.Fields("Dated").Value
            vchData.udtTranport.Vechile = Rs.Fields("Vechile").Value
            vchData.udtTranport.PinNo = Rs.Fields("PinNo").Value
            vchData.udtTranport.EwayRequire = Rs.Fields("EwayRequire").Value
            vchData.udtTranport.EwayInvRequire = Rs.Fields("EwayInvRequire").Value
            vchData.udtTranport.GenEWayEInv = Rs.Fields("GenEWayEInv").Value
            vchData.udtTranport.ModeTransport = Rs.Fields("ModeTransport").Value
            vchData.udtTranport.DisInKM = Rs.Fields("DisInKm").Value
            vchData.udtTranport.SubWayType = Rs.Fields("SubWayType").Value
            vchData.udtTranport.TransactionType = Rs.Fields("TransactionType").Value
            vchData.udtTranport.DispatchReq = Rs.Fields("DispatchReq").Value
            vchData.udtTranport.T1 = Rs.Fields("T1").Value
            vchData.udtTranport.T2 = Rs.Fields("T2").Value
            vchData.udtTranport.T3 = Rs.Fields("T3").Value
            vchData.udtTranport.T4 = Rs.Fields("T4").Value
            vchData.udtTranport.T5 = Rs.Fields("T5").Value
            vchData.udtTranport.T6 = Rs.Fields("T6").Value
            vchData.udtTranport.T7 = Rs.Fields("T7").Value
            vchData.udtTranport.T8 = Rs.Fields("T8").Value
            vchData.udtTranport.DispatchState = Rs.Fields("DispatchState").Value
            vchData.udtTranport.EWayBillNo = Rs.Fields("EWayBillNo").Value
            ' A null e-way bill date falls back to the transport's Dated value, so the field is
            ' never left as DBNull.
            If Not IsDBNull(Rs.Fields("EWayBillDate").Value) Then
                vchData.udtTranport.EWayBillDate = Rs.Fields("EWayBillDate").Value
            Else
                vchData.udtTranport.EWayBillDate = Rs.Fields("Dated").Value
            End If

            vchData.udtTranport.EInvAckNo = Rs.Fields("EInvAckNo").Value
            ' The e-invoice acknowledgement date uses the same fallback to Dated when it is null.
            If Not IsDBNull(Rs.Fields("EInvAckDate").Value) Then
                vchData.udtTranport.EInvAckDate = Rs.Fields("EInvAckDate").Value
            Else
                vchData.udtTranport.EInvAckDate = Rs.Fields("Dated").Value
            End If

            vchData.udtTranport.EInvIRN = Rs.Fields("EInvIRN").Value
            Rs.MoveNext()
        Loop
        Rs.Close()
    End Function

    Private Sub CalculateNotional()
        Dim BasicValue As Double = 0
        With KpGridW1
            ' Every check reads the current row's NotionalCalculateOn, so a current row must
            ' exist. If no option matches, BasicValue stays 0 and any positive percent yields a
            ' zero amount.
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemPrice Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemMRP Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemListPrice Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemDiscount Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_AfterDiscount).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_PerMainQty Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_PerAltQty Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_PerSubQty Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            End If
            ' Lump sum and item amount both take the net amount as their base, so they give the
            ' same result here.
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_Lumsum Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemAmount Then
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value
            End If
            If vchData.GridInfo(.Grid.CurrentRow.Index).NotionalCalculateOn = NotionalCalOn_ItemTaxableAmount Then
                ' The taxable amount option reads the TaxAmt cell as its base.
                BasicValue = .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_TaxAmt).Value
            End If

            ' Val turns a blank or non-numeric percent into 0. A zero or negative percent leaves
            ' NotionalAmt as it was. Example: 5 percent on a base of 2000 gives 5 * (2000 / 100) =
            ' 100.
            If Val(.Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value) > 0 Then
                .Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(.Grid.Rows(.Grid.CurrentRow.Index).Cells(GrdTag_NotionalPer).Value * (BasicValue / 100), 2)
            Else

            End If

        End With

    End Sub

End Class
