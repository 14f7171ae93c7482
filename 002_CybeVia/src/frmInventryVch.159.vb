' Handles the pick lists and pop-up text boxes over the main grid KpGridW1 and the consumed grid
' KpGridConsumed of the inventory voucher form. A parameter pick fills the current row and checks
' it with SetParameterInfo. On success it recalculates the row and replaces that row's VchBinItem
' record, keyed by FormID and a one-based grid serial. Serial-number entry replaces one
' VchItemSerialNumer record per row and moves focus on. Inserting a row in either grid shifts the
' row-keyed serials in the temporary tables, below 1000 for main rows and from 1000 up for
' consumed rows, then reloads bill sundries and grid data.
Option Explicit On
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The ParaTag arrays are indexed by the list's SelectedIndex, so they must be filled in the
    ''' same order as the list items.
    ''' </summary>
    Private Sub RefListParaAdjust_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefListParaAdjust.DoubleClick
        txtParaAdjust.Text = ParaTag_Search(RefListParaAdjust.SelectedIndex)
        RefListParaAdjust.Visible = False
        txtParaAdjust.Text = Trim(ParaTag_Search(RefListParaAdjust.SelectedIndex))
        ' The visible barcode column selects the source. When it is shown, barcode, five
        ' parameters and MRP come from the ParaTag arrays. Otherwise only the five parameters are
        ' cut from the list text as fixed 10-character fields: characters 1–10 give Para1, 11–20
        ' Para2, and so on up to 41–50 for Para5. In that case the barcode and MRP cells keep
        ' their old values.
        If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Value = Trim(ParaTag_BCN(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value = Trim(ParaTag_Par1(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value = Trim(ParaTag_Par2(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value = Trim(ParaTag_Par3(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value = Trim(ParaTag_Par4(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value = Trim(ParaTag_Par5(RefListParaAdjust.SelectedIndex))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemMRP).Value = Trim(ParaTag_MRP(RefListParaAdjust.SelectedIndex))
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value = Trim(Mid(Me.RefListParaAdjust.Text, 1, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value = Trim(Mid(Me.RefListParaAdjust.Text, 11, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value = Trim(Mid(Me.RefListParaAdjust.Text, 21, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value = Trim(Mid(Me.RefListParaAdjust.Text, 31, 10))
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value = Trim(Mid(Me.RefListParaAdjust.Text, 41, 10))
        End If
        ' SetParameterInfo gets the row index, the five parameter cells, the parameter group code
        ' looked up from the row's ItemCode, and the barcode cell. A False result rejects the
        ' combination.
        If SetParameterInfo(KpGridW1.Grid.CurrentCell.RowIndex,
                                           KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value,
                                           KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value,
                                           KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value, C_MS.MasterCode2ParGrpCode(Me.vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode), KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Value) = False Then
            ' On rejection the parameter cells and the search text are cleared, and the list is
            ' shown again with focus in the search box, so the user picks again on the same row.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para1).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para2).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para3).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para4).Value = ""
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Para5).Value = ""
            txtParaAdjust.Text = ""
            RefListParaAdjust.Visible = True
            txtParaAdjust.Focus()
        Else
            ' On acceptance the row is recalculated as if its main quantity had been edited, and
            ' the parameter row is recorded. The cursor then moves one column to the right of the
            ' current cell.
            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False)
            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, GrdTag_Qty, 0)
            txtParaAdjust.Text = ""
            txtParaAdjust.Visible = False
            KpGridW1.Grid.Focus()
            ' Deleting before inserting keeps one VchBinItem record per grid row. GridSrNo is the
            ' zero-based row index plus one, so row index 2 is stored as 3.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' The two inserts differ only in the second bin code. With txtMatCent2 hidden, both
            ' bin columns take the default bin of the row's MatCentCode. With it visible, the
            ' second bin column takes the default bin looked up from vchData.Party.
            If txtMatCent2.Visible = False Then
                ' Each quantity column is the row quantity plus its free quantity: MainQty 10 and
                ' FreeMU 2 store 12. NetAmt fills three amount columns, followed by two zeros.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," &
                        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                        C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) +
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) +
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) +
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," &
                        vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                        C_MS.MasterMC2BinDefCode(vchData.Party) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) +
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) +
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) +
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                        CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If
        End If
    End Sub

    Private Sub RefListParaAdjust_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefListParaAdjust.SelectedIndexChanged

    End Sub

    Private Sub txtProcessBom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessBom.Load

    End Sub

    ''' <summary>
    ''' Copies the entered process BOM text into both the text box and the list of txtJobProcess, so
    ''' the job process field follows the BOM choice.
    ''' </summary>
    Private Sub txtProcessBom_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessBom.Text_Validate
        txtJobProcess.TextBox1.Text = txtProcessBom.TextBox1.Text
        txtJobProcess.ListBox1.Text = txtProcessBom.TextBox1.Text
        Return
    End Sub

    Private Sub txtItemSerialNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemSerialNo.Load

    End Sub

    ''' <summary>
    ''' Only Enter commits the serial. The trimmed text goes into the current cell and into
    ''' VchItemSerialNumer under FormID and the one-based row serial.
    ''' </summary>
    Private Sub txtItemSerialNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemSerialNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            KpGridW1.Grid.CurrentCell.Value = Trim(txtItemSerialNo.TextBox1.Text)
            ' This clears the serial-number row of the current grid row only, before the new one
            ' is inserted, so the serials of other rows are kept.
            C_EQ.RunTmpSqlQueryExecute("delete from  VchItemSerialNumer where FormID =  '" & FormID & "' and VchItemSN = " & KpGridW1.Grid.CurrentCell.RowIndex + 1 & " ", 1)
            ' The record holds ModVchCode, InventryVchtype, and the voucher date as a
            ' #dd-MMM-yyyy# literal. Item and bin come from the first udtVchItemMCBinRef entry of
            ' the row, so that entry must exist. It also holds the form's MatCent and quantity 1.
            ' The serial has its single quotes doubled so it stays one SQL string literal. Then
            ' come the voucher month, the row's AltQty, SubQty and ItemMRP, and ListPriceMU three
            ' times, followed by blank and zero filler columns.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemSerialNumer VALUES ( '" & FormID & "'," & Me.ModVchCode & "," & Me.InventryVchtype & ",''," & KpGridW1.Grid.CurrentCell.RowIndex + 1 & " ,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " _
                    & vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).ItemCode & "," & vchData.MatCent & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).udtVchItemMCBinRef(0).Bin _
                    & " , " & 1 & ", '" & Replace(Trim(txtItemSerialNo.TextBox1.Text), "'", "''") & "', 0, " & Month(vchData.VchDate) & "," & 1 & ", 1,0," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) _
                    & ",0 ," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) & ",0, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMRP).Value) _
                    & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) & " ," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) & ", '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '',0,0,0, 0, 0 ,0)", 1)
            txtItemSerialNo.Visible = False
            ' Scans the columns after the current one for the first that is visible in this row
            ' and marked 1 in grdTypes. If none matches, NextFocusCol stays equal to the current
            ' column.
            Dim NextFocusCol As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For ColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex).Visible And grdTypes(ColIndex) = 1 Then
                    NextFocusCol = ColIndex
                    Exit For
                End If
            Next
            ' Runs while CurrentCell is still the serial column, before focus moves.
            UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
            ' And binds tighter than Or. The test is therefore (a later column was found and the
            ' current column is not 76) or the found column is beyond 76. Current 20 with next 25
            ' moves to column 25. Current 76 with next 80 also moves, via the Or. Current 76 with
            ' no later column goes to column 0 of the next row, which therefore must exist.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> NextFocusCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or NextFocusCol > 76 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextFocusCol)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box without Enter only hides it; no serial is written.
    ''' </summary>
    Private Sub txtItemSerialNo_Text_Validate(ByVal sender As Object) Handles txtItemSerialNo.Text_Validate
        txtItemSerialNo.Visible = False
    End Sub

    ''' <summary>
    ''' Resets two flags shared with other handlers of this form once the master list has been
    ''' validated.
    ''' </summary>
    Private Sub ListMasters_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Validated
        ListItemForInvVch = False
        EnterKey_GridList = False
    End Sub

    Private Sub ListMasters_TextLostFocus_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.TextLostFocus_Validate
    End Sub

    ''' <summary>
    ''' Clears the same item-list flag when the balance-sheet master list validates.
    ''' </summary>
    Private Sub ListBSMaster_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBSMaster.Text_Validate
        ListItemForInvVch = False
    End Sub

    ''' <summary>
    ''' The main-grid twin of KpGridConsumed_Row_InsertRow. Main rows are numbered below 1000:
    ''' one-based item serials above the current index and zero-based row numbers from it move up
    ''' by one, then the bill sundries and lines are reloaded.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        ' Any error jumps to ErrPart and skips the remaining updates, the reloads, the focus
        ' change and the reset of WaitAsyncEnterResponse.
        On Error GoTo ErrPart
        Dim Idx As Integer = KpGridW1.Grid.CurrentRow.Index
        ' Each entry is "table column"; Split on the space yields the table name at index 0 and
        ' the serial column at index 1.
        For Each Tbl As String In New String() {"VchBinItem GridSrNo", "VchItemSerialNumer VchItemSN", "LabourCharges ItemSrno", "VchBatchDetails ItemSrno", "VchItemParameterDetails ItemSrno", "VchJobDetails ItemSrno", "VchItemRef ItemSrno", "AddFldInfo GridRowIndex", "tran2 SrNo", "GSTSummary SrNo"}
            Dim Col As String = Split(Tbl)(1)
            ' Example with Idx 2: one-based columns are compared with > 2, so GridSrNo 3 and 4
            ' become 4 and 5. GridRowIndex and SrNo are compared with > 1, so SrNo 2 and 3 become
            ' 3 and 4. The < 1000 bound leaves consumed-grid rows untouched.
            C_EQ.RunTmpSqlQueryExecute("UPDATE " & Split(Tbl)(0) & " SET " & Col & " = " & Col & " + 1 where " & Col & " > " & IIf(Col = "GridRowIndex" Or Col = "SrNo", Idx - 1, Idx) & " and " & Col & " < 1000 and FormID = '" & FormID & "'", 1)
        Next
        ' The reloads run only after every table has been shifted, so they read the renumbered
        ' serials.
        recbillsun(0, 0)
        CvsetLoadDataFromInsertGrid(1000)
        LoadDataFromInsertGrid(1000)
        KpGridW1.Focus()
        ' The flag is cleared only on the success path.
        WaitAsyncEnterResponse = False
ErrPart:
    End Sub

    ''' <summary>
    ''' Consumed rows are stored from 1000 up: with the current row index 3 the threshold is 1003,
    ''' so serials 1004 and above shift by one. The extra &gt; 999 test keeps main-grid rows out of
    ''' every update.
    ''' </summary>
    Private Sub KpGridConsumed_Row_InsertRow(ByVal sender As Object) Handles KpGridConsumed.Row_InsertRow
        Dim RsTemp As New ADODB.Recordset
        Dim TabIndex As Integer
        On Error GoTo ErrPart
        KpGridConsumed.Focus()
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBinItem SET  GridSrNo = GridSrNo + 1 where GridSrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and GridSrNo > 999  and FormID = '" & FormID & "'", 1)
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET  VchItemSN = VchItemSN + 1 where VchItemSN > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and VchItemSN > 999  and FormID = '" & FormID & "'", 1)
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE AddFldInfo SET  GridRowIndex = GridRowIndex + 1 where GridRowIndex > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and GridRowIndex > 999  and FormID = '" & FormID & "'", 1)
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET  ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999  and FormID = '" & FormID & "'", 1)
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET  ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999  and FormID = '" & FormID & "'", 1)
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchJobDetails SET  ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999  and FormID = '" & FormID & "'", 1)
        RsTemp = C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET  ItemSrno = ItemSrno +1 where ItemSrno > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and ItemSrno > 999  and FormID = '" & FormID & "'", 1)
        RsTemp = C_EQ.RunTmpSqlQueryReturn(" select  *  from AddFldInfo   where  FormID = '" & FormID & "' and GridRowIndex = " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "   order by SrNo ", 1)
        TabIndex = 0
        ' tran2 uses 999 as its offset, so with row index 3 its SrNo 1003 and above shift, one
        ' position lower than in the other tables.
        C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 SET  SrNo = SrNo +1 where SrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 999 & "  and SrNo > 999  and FormID = '" & FormID & "'", 1)
        C_EQ.RunTmpSqlQueryExecute("UPDATE GSTSummary SET  SrNo = SrNo +1 where SrNo > " & KpGridConsumed.Grid.CurrentRow.Index + 1000 & "  and SrNo > 999  and FormID = '" & FormID & "'", 1)
        recbillsun(0, 0)
        CvsetLoadDataFromInsertGrid_Consumed(1000)
        ' The consumed grid is reloaded after all shifts and the bill sundry pass, as in the
        ' main-grid handler.
        LoadDataFromInsertGrid_Consumed(2000)
        KpGridConsumed.Focus()
        WaitAsyncEnterResponse = False
        ' Both flags are cleared only when every step succeeds. Exit Sub keeps the success path
        ' from falling into ErrPart.
        EnterkeyForDllProcess = False
        Exit Sub
ErrPart:
    End Sub

End Class
