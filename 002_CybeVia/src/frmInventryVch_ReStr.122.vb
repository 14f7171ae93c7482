' Handles several item-grid and Enter-key actions of the inventory voucher form, all tied to the
' current FormID. Deleting a grid row removes its BSunInfo record and closes the gap in serial
' numbers. Enter on the previous-bill list opens that voucher in a new frmInventryVch. Enter in
' either narration box runs a chain of optional dialogs: job card, optional fields, then
' transport. Two routines copy the item grid into a scratch table Grid1: one reorders rows by the
' series' sorting setting and renumbers Grid1, VchBinItem and tran2 to match, and the other
' recomputes amount and IGST columns in SQL and writes them back to the grid.
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "List Sorting Grid"

#End Region

    Private Sub KpGridW2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW2.Load

    End Sub

    ''' <summary>
    ''' BSunInfo SrNo follows the zero-based grid row index. The delete has to run before the shift:
    ''' shifting first would turn the next row's SrNo into the deleted index, and the delete would
    ''' then remove it too. For example, with rows 0 to 4 and row 2 deleted, record 2 is removed and
    ''' records 3 and 4 become 2 and 3.
    ''' </summary>
    Private Sub KpGridW2_Row_DeleteRow(ByVal sender As Object) Handles KpGridW2.Row_DeleteRow
        Dim cn As ADODB.Recordset
        cn = New ADODB.Recordset
        cn = C_EQ.RunTmpSqlQueryExecute("delete from  BSunInfo  where  FormID = '" & FormID & "' and SrNo = " & KpGridW2.Grid.CurrentRow.Index, 1)
        cn = C_EQ.RunTmpSqlQueryReturn("UPDATE BSunInfo SET  SrNo = SrNo -1 where SrNo > " & KpGridW2.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'", 1)
        recbillsun(KpGridW2.Grid.CurrentRow.Index, 0)
    End Sub

    Private Sub txtBunNumeric_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBunNumeric.Load

    End Sub

    Private Sub txtITC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtITC.Load

    End Sub

    Private Sub ListMasters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Load

    End Sub

    ''' <summary>
    ''' The selected item's Tag holds a voucher code. A positive code opens a new modal voucher form
    ''' in modify mode for that voucher. A zero, or a Tag that Val cannot read as a number, shows
    ''' the "No Voucher Found" message. Enter with nothing selected does nothing.
    ''' </summary>
    Private Sub ListPrvBill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListPrvBill.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim SS As New frmInventryVch


            If ListPrvBill.SelectedItems.Count > 0 Then

                If Val(ListPrvBill.SelectedItems(0).Tag) > 0 Then
                    SS.InventryVchtype = InventryVchtype
                    ' The series code is looked up from the voucher code, so the opened form uses
                    ' the series the voucher was saved under rather than this form's.
                    SS.tmpSeriescode = C_MS.GetVchCode2SeriesCode(CLng(Val(ListPrvBill.SelectedItems(0).Tag)))

                    SS.ModVchCode = CLng(Val(ListPrvBill.SelectedItems(0).Tag))
                    SS.ShowDialog(Me)
                    SS.Dispose()
                Else
                    ' YesNoClick is reset before the message dialog, and the form is re-enabled
                    ' after it closes.
                    YesNoClick = 0
                    My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    My.Forms.frmMsgOk.lblTitle.Text = "Invalid Voucher No !"
                    My.Forms.frmMsgOk.lblMsg.Text = "No Voucher Found"
                    My.Forms.frmMsgOk.ShowDialog(Me)
                    My.Forms.frmMsgOk.Dispose()
                    Me.Enabled = True
                End If
            Else

            End If
        End If
    End Sub


    ''' <summary>
    ''' Both narration boxes share one handler, so Enter in either runs the same dialog chain.
    ''' </summary>
    Private Sub txtNarration1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration1.Text_KeyDown, txtNarration2.Text_KeyDown
        If e.KeyCode.Equals(Keys.Enter) Then EnterKey_Narration()
    End Sub

    ''' <summary>
    ''' For voucher type 8, the job card dialog needs only the global and series job card flags. For
    ''' every other type the mode must also not be "Fixed Mode". The job card number is read from
    ''' the dialog's text box before Dispose, then kept in JobCardNoTrack and shown on the
    ''' back-screen label.
    ''' </summary>
    Private Sub EnterKey_Narration()
        If InventryVchtype = 8 Then
            If GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo Then
                My.Forms.frmJobCardTrack.tmpVchno = Trim(txtVchNo.TextBox1.Text)
                ' tmpR1 is zero-based, so the dialog gets a one-based item serial.
                My.Forms.frmJobCardTrack.ItemSrno = tmpR1 + 1
                My.Forms.frmJobCardTrack.VchType = CInt(InventryVchtype)
                My.Forms.frmJobCardTrack.Vchcode = ModVchCode
                My.Forms.frmJobCardTrack.FormID = FormID
                My.Forms.frmJobCardTrack.ShowDialog(Me)
                JobCardNoTrack = My.Forms.frmJobCardTrack.txtJobCardNo.Text
                KpBackScreen1.lblDateTime.Text = "Job Card No : " & My.Forms.frmJobCardTrack.txtJobCardNo.Text
                KpBackScreen1.lblDateTime.Visible = True
                KpBackScreen1.lblDateTime.Left = 2
                KpBackScreen1.lblDateTime.Refresh()
                My.Forms.frmJobCardTrack.Dispose()
            End If

        Else
            If txtMode.TextBox1.Text <> "Fixed Mode" And GlobalConstant.ConfInventoryVij.EnableJobCardNo = True And VchSer.EnableJobCardNo Then
                My.Forms.frmJobCardTrack.tmpVchno = Trim(txtVchNo.TextBox1.Text)
                My.Forms.frmJobCardTrack.ItemSrno = tmpR1 + 1
                My.Forms.frmJobCardTrack.VchType = CInt(InventryVchtype)
                My.Forms.frmJobCardTrack.Vchcode = ModVchCode
                My.Forms.frmJobCardTrack.FormID = FormID
                My.Forms.frmJobCardTrack.ShowDialog(Me)
                JobCardNoTrack = My.Forms.frmJobCardTrack.txtJobCardNo.Text
                KpBackScreen1.lblDateTime.Text = "Job Card No : " & My.Forms.frmJobCardTrack.txtJobCardNo.Text
                KpBackScreen1.lblDateTime.Visible = True
                KpBackScreen1.lblDateTime.Left = 2
                KpBackScreen1.lblDateTime.Refresh()
                My.Forms.frmJobCardTrack.Dispose()
            End If
        End If

        ' EnterKey_NotValid is False only while the optional-fields dialog is open and is set back
        ' to True afterwards. Focus then returns to the item grid.
        If VchSer.OptFld > 0 Then
            EnterKey_NotValid = False
            My.Forms.frmVchOptFld.tmpVchtype = InventryVchtype
            My.Forms.frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            My.Forms.frmVchOptFld.tmpSeriescode = tmpSeriescode
            My.Forms.frmVchOptFld.ShowDialog(Me)
            EnterKey_NotValid = True
            Application.DoEvents()
            My.Forms.frmVchOptFld.Dispose()
            NewGlobalConstant.WaitAsyncEnterResponse = False
            Application.DoEvents()
            KpGridW1.Focus()
        End If
        'Transport Information In Sales Invoice
        If VchSer.EnableTransport Then

            ' The transport dialog is seeded with the voucher date, the series e-way bill and
            ' e-invoice switches, FormID and the net total. lblNetTotal must hold a number,
            ' because CDbl throws on other text.
            EnterKey_NotValid = True
            udtTransport.EnableTransport = True
            My.Forms.frmTransport.STypes_TypeTrans = CInt(STypes.TypeTrans)
            My.Forms.frmTransport.tmpVchDate = txtDateNepali.TextBox1.Text
            My.Forms.frmTransport.VchDate = txtDateNepali.TextDateBefore
            My.Forms.frmTransport.EnableEWayBill = VchSer.EnableEWayBill
            My.Forms.frmTransport.EnableEInvoice = VchSer.EnableEInvoice
            My.Forms.frmTransport.STypes_TypeTrans = CInt(STypes.TypeTrans)
            My.Forms.frmTransport.FormID = FormID
            My.Forms.frmTransport.VchNetAmt = CDbl(lblNetTotal.Text)
            My.Forms.frmTransport.ShowDialog(Me)
            My.Forms.frmTransport.Dispose()
            ' Each transport field is copied from udtTransport into vchData after the dialog
            ' closes, so the voucher data holds whatever udtTransport contains at that point.
            vchData.udtTranport.EnableTransport = True
            vchData.udtTranport.TransportName = udtTransport.TransportName
            vchData.udtTranport.GrNo = udtTransport.GrNo
            vchData.udtTranport.Dated = udtTransport.Dated
            vchData.udtTranport.Vechile = udtTransport.Vechile
            vchData.udtTranport.Transportstation = udtTransport.Transportstation
            vchData.udtTranport.PinNo = udtTransport.PinNo
            vchData.udtTranport.EwayRequire = udtTransport.EwayRequire
            vchData.udtTranport.ModeTransport = udtTransport.ModeTransport
            vchData.udtTranport.DisInKM = udtTransport.DisInKM
            vchData.udtTranport.EWayBillNo = udtTransport.EWayBillNo

            NewGlobalConstant.WaitAsyncEnterResponse = False
            EnterKey_NotValid = True
            Application.DoEvents()
            KpGridW1.Focus()
        Else
            ' When the series has transport disabled, udtTransport is marked disabled so no
            ' earlier transport entry stays switched on.
            udtTransport.EnableTransport = False
        End If
        ' WaitAsyncEnterResponse is cleared on every path, whichever dialogs ran.
        NewGlobalConstant.WaitAsyncEnterResponse = False


    End Sub
    Private Sub txtNarration2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration2.Text_GotFocus

    End Sub

    Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Rebuilds Grid1 with a float Code column, then one varchar(50) column per grid column named
    ''' by that column's Tag, then FormID. Grid rows are copied until the first row with an empty
    ''' item name, with Code set to the one-based row position. Every cell goes through
    ''' SqlTextLiteral.
    ''' </summary>
    Private Sub tmpGridSorting()
        Dim aa, i As Integer
        Dim rsfind As ADODB.Recordset
        Dim tmpSQL As String
        Dim kk As Integer
        rsfind = New ADODB.Recordset
        rsfind = C_EQ.RunTmpSqlQueryExecute("Drop table  Grid1  ", 1)
        tmpSQL = "Create table Grid1 ([Code] float"
        For aa = 0 To KpGridW1.Grid.ColumnCount - 1
            tmpSQL = tmpSQL & ", [" & KpGridW1.Grid.Columns(aa).Tag & "] varchar(50)"
        Next aa
        tmpSQL = tmpSQL & ", [FormID] varchar(50))"
        rsfind = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)

        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If

            tmpSQL = "Insert into  Grid1 VALUES (" & i + 1 & ""
            For aa = 0 To KpGridW1.Grid.ColumnCount - 1
                tmpSQL = tmpSQL & ",'" & SqlTextLiteral(KpGridW1.Grid.Rows(i).Cells(aa).Value) & "'"
            Next aa
            tmpSQL = tmpSQL & ",'" & FormID & "')"
            rsfind = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Next
        ' Adding 1000 to Code and GridSrNo moves the old numbers out of the 1..n range before the
        ' rows are renumbered, so a renumbered row is not matched again by a later update. This
        ' holds while there are fewer than 1000 rows. For example, codes 1, 2, 3 become 1001,
        ' 1002, 1003. If the sort yields 1003, 1001, 1002, then Code 1003 and its VchBinItem rows
        ' become 1, and 1001 becomes 2.
        rss_vchData = C_EQ.RunTmpSqlQueryReturn("update Grid1 set Code = Code + 1000  where FormID = '" & FormID & "'", 1)
        rss_vchData = C_EQ.RunTmpSqlQueryReturn("update VchBinItem set GridSrNo = GridSrNo + 1000 where   FormID = '" & FormID & "'", 1)

        rsfind = New ADODB.Recordset
        rsfind.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        If VchSer.ListItemSorting = VchSeriesItemSorting_Alphabatically Then

            ' The series setting picks the ORDER BY column. Code is the tie-breaker, so rows with
            ' equal keys keep their original relative order. The option-field-1 setting has no
            ' query here.
            rsfind = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1 where  FormID = '" & FormID & "'   order by GrdTag_ItmName,Code", 1)

        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemOptField1wise Then

        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemMCWise Then
            rsfind = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1  where  FormID = '" & FormID & "'  order by MCName,Code", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemHSNCODEWise Then
            rsfind = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1  where  FormID = '" & FormID & "'  order by HSNCode,Code", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemAliasWise Then
            rsfind = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1 where  FormID = '" & FormID & "'   order by ItemAlias,Code", 1)

        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemGroupWise Then
            rsfind = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1 where  FormID = '" & FormID & "'  order by GrdTag_ItemGRP,Code", 1)

        End If

        aa = 1
        kk = 0
        ' Each sorted row gets its new one-based number in both Grid1 and VchBinItem, which keeps
        ' the bin item rows attached to their grid line. The row is then written into grid row kk.
        ' Field i+1 is used because field 0 is Code.
        Do While (rsfind.EOF = False)
            tmpSQL = "update Grid1 set code = " & kk + 1 & " where code = " & rsfind.Fields.Item("code").Value & "  and FormID = '" & FormID & "'"

            rss_vchData = C_EQ.RunTmpSqlQueryReturn(tmpSQL, 1)
            tmpSQL = "update VchBinItem set GridSrNo = " & kk + 1 & " where GridSrNo = " & rsfind.Fields.Item("code").Value & "  and FormID = '" & FormID & "'"

            rss_vchData = C_EQ.RunTmpSqlQueryReturn(tmpSQL, 1)
            For i = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(kk).Cells(i).Value = rsfind.Fields.Item(i + 1).Value
            Next i
            kk = kk + 1
            rsfind.MoveNext()
        Loop
        ' tran2 uses the same 1000 offset, but its rows are renumbered from zero (kk starts at 0),
        ' unlike the one-based Grid1 and VchBinItem numbers.
        rss_vchData = C_EQ.RunTmpSqlQueryReturn("update tran2 set srno = srno + 1000  where FormID = '" & FormID & "'", 1)
        If VchSer.ListItemSorting = VchSeriesItemSorting_Alphabatically Then

            rsfind = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by ItemName,SrNo", 1)

        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemOptField1wise Then

        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemMCWise Then
            rsfind = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by MCName,SrNo", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemHSNCODEWise Then
            rsfind = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by HSNCode,SrNo", 1)
        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemAliasWise Then
            rsfind = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'   order by ItemAlias,SrNo", 1)

        ElseIf VchSer.ListItemSorting = VchSeriesItemSorting_ItemGroupWise Then
            rsfind = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM tran2 where  FormID = '" & FormID & "'  order by ItemGrpName,SrNo", 1)
        End If

        aa = 1
        kk = 0
        Do While (rsfind.EOF = False)
            rss_vchData = C_EQ.RunTmpSqlQueryReturn("update tran2 set srno = " & kk & " where srno = " & rsfind.Fields.Item("srno").Value & "  and FormID = '" & FormID & "'", 1)

            kk = kk + 1
            rsfind.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Copies the grid into Grid1 exactly as tmpGridSorting does, then recomputes the amount
    ''' columns in one UPDATE.
    ''' </summary>
    Private Sub tmpGridCalculate()
        Dim aa, i As Integer
        Dim rsfind As ADODB.Recordset
        Dim tmpSQL As String
        Dim kk As Integer
        rsfind = New ADODB.Recordset
        rsfind = C_EQ.RunTmpSqlQueryExecute("Drop table  Grid1  ", 1)
        tmpSQL = "Create table Grid1 ([Code] float"
        For aa = 0 To KpGridW1.Grid.ColumnCount - 1
            tmpSQL = tmpSQL & ", [" & KpGridW1.Grid.Columns(aa).Tag & "] varchar(50)"
        Next aa
        tmpSQL = tmpSQL & ", [FormID] varchar(50))"
        rsfind = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then
                Exit For
            End If
            tmpSQL = "Insert into  Grid1 VALUES (" & i + 1 & ""
            For aa = 0 To KpGridW1.Grid.ColumnCount - 1
                tmpSQL = tmpSQL & ",'" & SqlTextLiteral(KpGridW1.Grid.Rows(i).Cells(aa).Value) & "'"
            Next aa
            tmpSQL = tmpSQL & ",'" & FormID & "')"
            rsfind = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Next

        tmpSQL = "UPDATE Grid1 set "
        ' Tax is price times quantity times IGST percent over 100, and net is price times quantity
        ' plus tax. For example, ListPriceMU 100, MainQty 2 and IGST 18 give tax 36 and net 236.
        ' The multi-currency columns receive the same figures.
        tmpSQL = tmpSQL & " GrdTag_NetAmt = (GrdTag_ListPriceMU * GrdTag_MainQty ) +  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ) , " &
"GrdTag_IGSTAmt =  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ) , " &
"GrdTag_TaxAmt = (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ) ,"
        tmpSQL = tmpSQL & " GrdTag_TaxAmt_MultiCurr=  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 ), " &
"GrdTag_NetAmt_MultiCurr =  (GrdTag_ListPriceMU * GrdTag_MainQty ) +  (GrdTag_ListPriceMU * GrdTag_MainQty * GrdTag_OrginalTaxCategory_IGST/100 )  where FormID = '" & FormID & "'"
        C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)

        rsfind = New ADODB.Recordset
        rsfind.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Ordering by Code puts each row back at its original grid position.
        ' discountDecimalsetting is then run on every row that was rewritten.
        rsfind = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM Grid1  where  FormID = '" & FormID & "'  order by Code", 1)


        aa = 1
        kk = 0
        Do While (rsfind.EOF = False)
            For i = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(kk).Cells(i).Value = rsfind.Fields.Item(i + 1).Value
            Next i
            discountDecimalsetting(kk)
            kk = kk + 1
            rsfind.MoveNext()
        Loop

    End Sub

End Class
