' Keeps an inventory voucher form's grids in step with temporary SQL tables keyed by FormID, and
' handles the Enter key on the previous-bill list and the narration boxes. Bill-sundry row deletes
' remove the matching BSunInfo row and close the gap in SrNo. tmpGridSorting and tmpGridCalculate
' copy the item grid into a rebuilt Grid1 table, let SQL reorder or recompute it, then write the
' rows back into the grid. EnterKey_Narration opens the job-card, optional-field and transport
' dialogs in that order, as the voucher series settings allow, and copies the transport values
' into vchData.
Imports GALRAZO.MasterStuctures
Imports GALRAZO.VouchersConstant
Imports ADODB

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    'Maintain for tranposrt varible

    Private Sub KpGridW2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW2.Load


    End Sub

    ''' <summary>
    ''' BSunInfo SrNo matches the deleted row's grid index, so later rows shift down to keep the
    ''' numbering gap-free. For example, deleting index 2 of indexes 0–4 removes SrNo 2, and SrNo 3
    ''' and 4 become 2 and 3. The delete must run before the shift, or the shifted row would take
    ''' the deleted number and be removed instead.
    ''' </summary>
    Private Sub KpGridW2_Row_DeleteRow(ByVal sender As Object) Handles KpGridW2.Row_DeleteRow
        Dim rss As Recordset
        rss = New ADODB.Recordset
        rss = C_EQ.RunTmpSqlQueryExecute("delete from  BSunInfo  where  FormID = '" & FormID & "' and SrNo = " & KpGridW2.Grid.CurrentRow.Index, 1)
        rss = C_EQ.RunTmpSqlQueryReturn("UPDATE BSunInfo SET  SrNo = SrNo -1 where SrNo > " & KpGridW2.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'", 1)
        recbillsun(KpGridW2.Grid.CurrentRow.Index, 0)
    End Sub

    Private Sub txtBunNumeric_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBunNumeric.Load

    End Sub

    Private Sub txtITC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtITC.Load

    End Sub

    Private Sub ListMasters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Load

    End Sub

    ''' <summary>
    ''' Enter opens a second modal instance of this form in modify mode for the voucher whose code
    ''' is stored in the selected item's Tag. That instance copies this form's voucher type, and the
    ''' series is looked up from the voucher code.
    ''' </summary>
    Private Sub ListPrvBill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListPrvBill.KeyDown
        If e.KeyCode.Equals(Keys.Enter) Then
            Dim frmInvent As New frmInventryVch
            If ListPrvBill.SelectedItems.Count > 0 Then
                ' Val gives 0 for an empty or non-numeric Tag, so any such item goes to the "No
                ' Voucher Found" message instead of opening a voucher.
                If Val(ListPrvBill.SelectedItems(0).Tag) > 0 Then
                    frmInvent.InventryVchtype = InventryVchtype
                    frmInvent.tmpSeriescode = C_MS.GetVchCode2SeriesCode(Val(ListPrvBill.SelectedItems(0).Tag))
                    frmInvent.ModVchCode = Val(ListPrvBill.SelectedItems(0).Tag)
                    frmInvent.ShowDialog(Me)
                    frmInvent.Dispose()
                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Voucher No !"
                    frmMsgOk.lblMsg.Text = "No Voucher Found"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' The form is re-enabled after the message box closes.
                    Me.Enabled = True
                End If
            End If
        End If
    End Sub
    Private Sub txtNarration1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration1.Text_KeyDown
        If e.KeyCode.Equals(Keys.Enter) Then
            EnterKey_Narration()
        End If
    End Sub
    ''' <summary>
    ''' Shared by both narration boxes, so pressing Enter in either one runs the same sequence of
    ''' dialogs. Each dialog is modal, so the steps run strictly one after another.
    ''' </summary>
    Private Sub EnterKey_Narration()
        ' For voucher type 8 the job-card prompt depends only on the two EnableJobCardNo flags.
        ' For other types it is also skipped when the mode box reads "Fixed Mode".
        If InventryVchtype = 8 Then
            If ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
                frmJobCardTrack.tmpVchno = Trim(txtVchNo.TextBox1.Text)
                ' tmpR1 is stored 0-based, while the job-card form is given a 1-based item serial
                ' number.
                frmJobCardTrack.ItemSrno = tmpR1 + 1
                frmJobCardTrack.VchType = Me.InventryVchtype
                frmJobCardTrack.Vchcode = ModVchCode
                frmJobCardTrack.FormID = FormID
                frmJobCardTrack.ShowDialog(Me)
                ' The job card number is read from the dialog's text box before Dispose. It is
                ' shown on the back screen's date-time label, moved to the left edge.
                JobCardNoTrack = frmJobCardTrack.txtJobCardNo.Text
                KpBackScreen1.lblDateTime.Text = "Job Card No : " & frmJobCardTrack.txtJobCardNo.Text
                KpBackScreen1.lblDateTime.Visible = True
                KpBackScreen1.lblDateTime.Left = 2
                KpBackScreen1.lblDateTime.Refresh()
                frmJobCardTrack.Dispose()
            End If
        ElseIf txtMode.TextBox1.Text <> "Fixed Mode" And ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo = True Then
            frmJobCardTrack.tmpVchno = Trim(txtVchNo.TextBox1.Text)
            frmJobCardTrack.ItemSrno = tmpR1 + 1
            frmJobCardTrack.VchType = Me.InventryVchtype
            frmJobCardTrack.Vchcode = ModVchCode
            frmJobCardTrack.FormID = FormID
            frmJobCardTrack.ShowDialog(Me)
            JobCardNoTrack = frmJobCardTrack.txtJobCardNo.Text
            KpBackScreen1.lblDateTime.Text = "Job Card No : " & frmJobCardTrack.txtJobCardNo.Text
            KpBackScreen1.lblDateTime.Visible = True
            KpBackScreen1.lblDateTime.Left = 2
            KpBackScreen1.lblDateTime.Refresh()
            frmJobCardTrack.Dispose()
        End If
        ' The optional-field dialog opens only when the series defines optional fields.
        ' EnterKey_NotValid is False while the dialog is open and True again after it closes.
        If VchSer.OptFld > 0 Then
            EnterKey_NotValid = False
            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            frmVchOptFld.tmpSeriescode = tmpSeriescode
            frmVchOptFld.ShowDialog(Me)
            EnterKey_NotValid = True
            ' DoEvents runs between closing the dialog and clearing WaitAsyncEnterResponse, so
            ' queued messages are handled before focus returns to the item grid.
            Application.DoEvents()
            frmVchOptFld.Dispose()
            WaitAsyncEnterResponse = False
            Application.DoEvents()
            KpGridW1.Focus()
        End If
        ' When transport is off, udtTransport.EnableTransport is cleared, so a value left from an
        ' earlier voucher does not carry over.
        If VchSer.EnableTransport = True Then
            EnterKey_NotValid = True
            udtTransport.EnableTransport = True
            ' The e-way bill and e-invoice switches, the FormID and the net total are passed in so
            ' the transport dialog can work with this voucher.
            frmTransport.STypes_TypeTrans = STypes.TypeTrans
            frmTransport.tmpVchDate = Me.txtDateNepali.TextBox1.Text
            frmTransport.VchDate = txtDateNepali.TextDateBefore
            'For EWay and EInvoice
            frmTransport.EnableEWayBill = Me.VchSer.EnableEWayBill
            frmTransport.EnableEInvoice = Me.VchSer.EnableEInvoice
            'End of EWay and EInvoice
            frmTransport.STypes_TypeTrans = STypes.TypeTrans
            frmTransport.FormID = FormID
            frmTransport.VchNetAmt = lblNetTotal.Text
            frmTransport.ShowDialog(Me)
            frmTransport.Dispose()
            ' Once the dialog closes, the values held in udtTransport, including the e-way bill
            ' fields, are copied field by field into the voucher data.
            vchData.udtTranport.EnableTransport = True
            vchData.udtTranport.TransportName = udtTransport.TransportName
            vchData.udtTranport.GrNo = udtTransport.GrNo
            vchData.udtTranport.Dated = udtTransport.Dated
            vchData.udtTranport.Vechile = udtTransport.Vechile
            vchData.udtTranport.Transportstation = udtTransport.Transportstation
            vchData.udtTranport.PinNo = udtTransport.PinNo
            'For EWayBill
            vchData.udtTranport.EwayRequire = udtTransport.EwayRequire
            vchData.udtTranport.ModeTransport = udtTransport.ModeTransport
            vchData.udtTranport.DisInKM = udtTransport.DisInKM
            vchData.udtTranport.EWayBillNo = udtTransport.EWayBillNo
            'End of EWayBill

            WaitAsyncEnterResponse = False
            EnterKey_NotValid = True
            Application.DoEvents()
            KpGridW1.Focus()
        Else
            udtTransport.EnableTransport = False
        End If
        ' WaitAsyncEnterResponse is cleared on every path, including when no dialog was shown.
        WaitAsyncEnterResponse = False
    End Sub
    Private Sub txtNarration2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration2.Text_GotFocus
    End Sub

    Private Sub txtNarration2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration2.Text_KeyDown
        If e.KeyCode.Equals(Keys.Enter) Then
            EnterKey_Narration()
        End If
    End Sub

    Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Reorders the item grid by the series' sort setting. Grid1 is rebuilt with one varchar column
    ''' per grid column, named by the column Tag, after a leading Code column. The numbers in Grid1,
    ''' VchBinItem and tran2 are then rewritten to follow the new order.
    ''' </summary>
    Private Sub tmpGridSorting()
        Dim x As Integer
        Dim y As Integer
        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        Dim stsql As String
        Dim i As Integer

        rs = New ADODB.Recordset
        rs1 = C_EQ.RunTmpSqlQueryExecute("Drop table  Grid1  ", 1)
        stsql = "Create table Grid1 ([Code] float"
        For x = 0 To KpGridW1.Grid.ColumnCount - 1
            stsql = stsql & ", [" & KpGridW1.Grid.Columns.Item(x).Tag & "] varchar(50)"
        Next
        stsql = stsql & ")"
        rs1 = C_EQ.RunTmpSqlQueryExecute(stsql, 1)

        ' Copying stops at the first row with an empty item name, so only the filled rows at the
        ' top are sorted. Each insert gives FormID, the 1-based row number and each cell's text,
        ' with single quotes doubled.
        For y = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(y).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
            stsql = "Insert into  Grid1 VALUES ('" & FormID & "'," & y + 1 & ""
            For x = 0 To KpGridW1.Grid.ColumnCount - 1
                stsql = stsql & ",'" & Replace(KpGridW1.Grid.Rows(y).Cells(x).Value & "", "'", "''") & "'"
            Next
            stsql = stsql & ")"
            rs1 = C_EQ.RunTmpSqlQueryExecute(stsql, 1)
        Next
        ' Codes and GridSrNo are first raised by 1000 so the renumbering below cannot match a row
        ' that has already been renumbered. For example, rows 1,2,3 become 1001,1002,1003 and then
        ' get 1,2,3 in sorted order. Without the offset, setting code 2 to 1 and later code 1 to 2
        ' would move two rows. The ranges stay apart only while existing numbers are below 1000.
        rss_vchData = C_EQ.RunTmpSqlQueryReturn("update Grid1 set Code = Code + 1000  where FormID = '" & FormID & "'", 1)
        rss_vchData = C_EQ.RunTmpSqlQueryReturn("update VchBinItem set GridSrNo = GridSrNo + 1000 where   FormID = '" & FormID & "'", 1)
        rs = New Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        ' Each sort key is followed by Code, so rows with equal keys keep their earlier relative
        ' order.
        If VchSer.ListItemSorting = VchSeriesItemSorting_Alphabatically Then
            rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1 where  FormID = '" & FormID & "'   order by GrdTag_ItmName,Code", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemOptField1wise Then
            GoTo templbl
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemMCWise Then
            rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1  where  FormID = '" & FormID & "'  order by MCName,Code", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemHSNCODEWise Then
            rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1  where  FormID = '" & FormID & "'  order by HSNCode,Code", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemAliasWise Then
            rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1 where  FormID = '" & FormID & "'   order by ItemAlias,Code", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemGroupWise Then
            rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1 where  FormID = '" & FormID & "'  order by GrdTag_ItemGRP,Code", 1)
        End If
templbl:
        i = 1
        y = 0
        ' For each sorted row, Grid1's code and the matching VchBinItem GridSrNo get the new
        ' 1-based position. The grid row at that position is overwritten from fields x+1, which
        ' skips Code.
        While rs1.EOF = False
            rss_vchData = C_EQ.RunTmpSqlQueryReturn("update Grid1 set code = " & y + 1 & " where code = " & rs1.Fields("code").Value & "  and FormID = '" & FormID & "'", 1)
            rss_vchData = C_EQ.RunTmpSqlQueryReturn("update VchBinItem set GridSrNo = " & y + 1 & " where GridSrNo = " & rs1.Fields("code").Value & "  and FormID = '" & FormID & "'", 1)
            For x = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(y).Cells(x).Value = rs1.Fields(x + 1).Value
            Next
            y = y + 1
            rs1.MoveNext()
        End While

        ' tran2 gets the same offset and re-sort, but its srno is renumbered from 0 rather than
        ' from 1.
        rss_vchData = C_EQ.RunTmpSqlQueryReturn("update tran2 set srno = srno + 1000  where FormID = '" & FormID & "'", 1)
        If VchSer.ListItemSorting = VchSeriesItemSorting_Alphabatically Then
            rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by ItemName,SrNo", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemOptField1wise Then
            GoTo templbl1
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemMCWise Then
            rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by MCName,SrNo", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemHSNCODEWise Then
            rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by HSNCode,SrNo", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemAliasWise Then
            rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by ItemAlias,SrNo", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemGroupWise Then
            rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'  order by ItemGrpName,SrNo", 1)
        End If
templbl1:
        i = 1
        y = 0
        While rs1.EOF = False
            rss_vchData = C_EQ.RunTmpSqlQueryReturn("update tran2 set srno = " & y & " where srno = " & rs1.Fields("srno").Value & "  and FormID = '" & FormID & "'", 1)
            y = y + 1
            rs1.MoveNext()
        End While

    End Sub
    ''' <summary>
    ''' Recomputes tax and net amounts for every filled grid row. The grid is copied into a rebuilt
    ''' Grid1, updated in one SQL statement, and read back in Code order so rows return to their
    ''' original positions.
    ''' </summary>
    Private Sub tmpGridCalculate()
        Dim x As Integer
        Dim i As Integer
        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        Dim stsql As String

        rs = New ADODB.Recordset
        rs1 = C_EQ.RunTmpSqlQueryExecute("Drop table  Grid1  ", 1)
        stsql = "Create table Grid1 ([Code] float"
        For x = 0 To KpGridW1.Grid.ColumnCount - 1
            stsql = stsql & ", [" & KpGridW1.Grid.Columns.Item(x).Tag & "] varchar(50)"
        Next
        stsql = stsql & ")"
        rs1 = C_EQ.RunTmpSqlQueryExecute(stsql, 1)
        ' Copying stops at the first row whose item name is empty.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
            stsql = "Insert into  Grid1 VALUES ('" & FormID & "'," & i + 1 & ""
            For x = 0 To KpGridW1.Grid.ColumnCount - 1
                stsql = stsql & ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(x).Value & "", "'", "''") & "'"
            Next
            stsql = stsql & ")"
            rs1 = C_EQ.RunTmpSqlQueryExecute(stsql, 1)
        Next
        stsql = "UPDATE Grid1 set "

        ' Net = price × qty plus IGST on that amount, and tax = the IGST part. For example, price
        ' 100, qty 2 and IGST 18 give tax 200×18/100 = 36 and net 236. The IGST, tax and net
        ' columns, and their multi-currency copies, all get these values.
        stsql = stsql & " GrdTag_NetAmt = (GrdTag_ListPriceMU * GrdTag_MainQty ) +  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ) , GrdTag_IGSTAmt =  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ) , GrdTag_TaxAmt = (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ) ,"
        stsql = stsql & " GrdTag_TaxAmt_MultiCurr=  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ), GrdTag_NetAmt_MultiCurr =  (GrdTag_ListPriceMU * GrdTag_MainQty ) +  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 )  where FormID = '" & FormID & "'"
        rs1 = C_EQ.RunTmpSqlQueryExecute(stsql, 1)

        rs = New ADODB.Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient
        rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1  where  FormID = '" & FormID & "'  order by Code", 1)

        i = 1
        x = 0
        ' Each row read back is written into the grid at its position, from field i+1, which skips
        ' Code. discountDecimalsetting is then called with that row index.
        While rs1.EOF = False
            For i = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(x).Cells(i).Value = rs1.Fields(i + 1).Value
            Next

            discountDecimalsetting(x)
            x = x + 1
            rs1.MoveNext()
        End While
    End Sub


End Class
