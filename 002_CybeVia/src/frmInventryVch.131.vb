' Handles keystrokes in the popup editors laid over the consumed-items grid: a predefined
' parameter picker, a free-text parameter box and a price-category list. It also holds a
' serial-number check for barcode entry. On Enter, each editor writes its text into the current
' grid cell and reruns the row's calculations through GridCellEditCalculate_Consumed,
' InsertParameterSaleGrid_Consumed or loadGridChanges_Consumed. It then moves the current cell to
' the next visible column. The handlers share form state with the rest of the class:
' vchData.GridInfoConsumed, tmpParaSetting, grdTypes, the EnterKey flags, and the global Master_F3
' that the predefine dialog fills. The serial check collects serials already stored for this
' FormID and asks C_MS whether the typed serial exists and is still available.
Imports GALRAZO.InventryVoucherUDT
Imports ADODB
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports PdfSharp.Drawing


Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

#Region "Item Grid Column Define"
#End Region

    ''' <summary>
    ''' F3 or Alt+C opens the predefine dialog for the current parameter column. Enter commits the
    ''' list text to the cell and advances to the next visible column.
    ''' </summary>
    Private Sub txtParaPredifineConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifineConsumed.Text_KeyDown
        Dim tmpStr() As String

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Entries 0 to 4 of tmpParaSetting belong to parameter columns 1 to 5. Each entry is
            ' split on "@@@@@", and its first piece is passed to the dialog as the maximum width.
            If Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then tmpStr = Split(tmpParaSetting(0), "@@@@@")
            If Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then tmpStr = Split(tmpParaSetting(1), "@@@@@")
            If Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then tmpStr = Split(tmpParaSetting(2), "@@@@@")
            If Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then tmpStr = Split(tmpParaSetting(3), "@@@@@")
            If Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then tmpStr = Split(tmpParaSetting(4), "@@@@@")

            frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)
            ' The dialog is scoped to the parameter group that C_MS derives from the item code on
            ' the current row.
            frmParameterPreDefine.ParaMasterGrpCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(Me.KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode)

            ' ParameterSrno follows the editor's ListLoadType, so Parameter3 gives 3.
            If Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            ElseIf Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            ElseIf Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            ElseIf Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            ElseIf Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If

            frmParameterPreDefine.FormID = FormID
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' Master_F3 carries the dialog's choice back. If it is empty, nothing was picked and
            ' the list is left as it was. It is reset to "" after use so a later F3 does not reuse
            ' an old pick.
            If Master_F3 = "" Then Exit Sub
            Me.txtParaPredifineConsumed.ListBox1.Items.Clear()
            Me.txtParaPredifineConsumed.ListBox1.Items.Add(Master_F3)
            Me.txtParaPredifineConsumed.ListBox1.SelectedIndex = 0
            Me.txtParaPredifineConsumed.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        ' Escape is deliberately a no-op in this handler.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            Dim tmpStockLoc As Long
            ' The key press is suppressed so the grid does not also act on this Enter. Two shared
            ' flags are set as well.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim tmpColumnIndex As Integer = Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex
            Dim tempColmnIndex As Integer
            ' Scans rightward for the first visible cell. If none is found, tmpColumnIndex stays
            ' on the current column. For example, from column 10 with 11 hidden and 12 visible,
            ' the result is 12.
            For tempColmnIndex = (Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1) To Me.KpGridConsumed.Grid.ColumnCount - 1
                If Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(tempColmnIndex).Visible = True Then
                    tmpColumnIndex = tempColmnIndex
                    Exit For
                End If
            Next

            tmpStockLoc = C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(Me.KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode)


            Dim tmpItemGrp As MasterStuctures.udtMasterItemGrp = MasterStuctures.LoadItemGrpMaster(tmpStockLoc)
            ' Groups whose ParameterConfigType is 0 pass -1 to the name lookups below instead of
            ' their group code.
            If tmpItemGrp.ParameterConfigType = 0 Then tmpStockLoc = -1

            ' Turning the name into a code and back again replaces the list text with the stored
            ' parameter name. The lookup uses parameter number 1 to 5 and the group or -1.
            If Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter1 Then Me.txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifineConsumed.ListBox1.Text, 1, 0, tmpStockLoc))
            If Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter2 Then Me.txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifineConsumed.ListBox1.Text, 2, 0, tmpStockLoc))
            If Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter3 Then Me.txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifineConsumed.ListBox1.Text, 3, 0, tmpStockLoc))
            If Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter4 Then Me.txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifineConsumed.ListBox1.Text, 4, 0, tmpStockLoc))
            If Me.txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter5 Then Me.txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifineConsumed.ListBox1.Text, 5, 0, tmpStockLoc))

            Me.KpGridConsumed.Grid.CurrentCell.Value = Me.txtParaPredifineConsumed.TextBox1.Text
            Me.txtParaPredifineConsumed.Visible = False
            Me.KpGridConsumed.Focus()
            ' DoEvents lets the hide and focus changes settle before the row is recalculated,
            ' parameters are inserted and row settings are updated.
            System.Windows.Forms.Application.DoEvents()
            GridCellEditCalculate_Consumed(GrdTag_MainQty, 0, False)
            InsertParameterSaleGrid_Consumed(Me.KpGridConsumed.Grid.CurrentCell.RowIndex)
            UpdateRowSetting_Consumed(Me.KpGridConsumed.Grid.CurrentCell.RowIndex, 0, 0)
            ' The move happens last, so the recalculations above run against the row that was just
            ' edited.
            Me.KpGridConsumed.Grid.CurrentCell = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpColumnIndex)
            Me.KpGridConsumed.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hiding on lost focus keeps the overlay from staying visible when the user clicks elsewhere.
    ''' </summary>
    Private Sub txtParaOpenConsumed_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpenConsumed.Text_LostFocus
        Me.txtParaOpenConsumed.Visible = False
    End Sub

    ''' <summary>
    ''' Free-text parameter entry skips any name lookup and does not call UpdateRowSetting_Consumed.
    ''' </summary>
    Private Sub txtParaOpenConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpenConsumed.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim tmpColumnIndex As Integer = Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex
            Dim tempColmnIndex As Integer
            For tempColmnIndex = (Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1) To Me.KpGridConsumed.Grid.ColumnCount - 1
                If Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(tempColmnIndex).Visible = True Then
                    tmpColumnIndex = tempColmnIndex
                    Exit For
                End If
            Next
            Me.KpGridConsumed.Grid.CurrentCell.Value = Me.txtParaOpenConsumed.TextBox1.Text
            GridCellEditCalculate_Consumed(GrdTag_MainQty, 0, False)
            InsertParameterSaleGrid_Consumed(Me.KpGridConsumed.Grid.CurrentCell.RowIndex)
            Me.KpGridConsumed.Grid.CurrentCell = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpColumnIndex)
            Me.KpGridConsumed.Focus()
        End If
    End Sub

    Private Sub txtPriceCateConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPriceCateConsumed.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim tmpColumnIndex As Integer = Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex
            Dim tempColmnIndex As Integer
            For tempColmnIndex = (Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1) To Me.KpGridConsumed.Grid.ColumnCount - 1
                ' Unlike the parameter editors, the next column here must also have grdTypes equal
                ' to 1.
                If Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(tempColmnIndex).Visible = True And grdTypes(tempColmnIndex) = 1 Then
                    tmpColumnIndex = tempColmnIndex
                    Exit For
                End If
            Next
            Me.txtPriceCateConsumed.TextBox1.Text = Me.txtPriceCateConsumed.ListBox1.Text
            ' Setting ListBox.Text selects the matching item in txtFindIDPostionConsumed's list.
            ' That list's SelectedIndex, or -1 if there is no match, is stored in the
            ' GrdTag_ItemMultiPriceLst cell.
            Me.txtFindIDPostionConsumed.TextBox1.Text = Me.txtPriceCateConsumed.ListBox1.Text
            Me.txtFindIDPostionConsumed.ListBox1.Text = Me.txtPriceCateConsumed.ListBox1.Text
            Me.KpGridConsumed.Grid.CurrentCell.Value = Me.txtPriceCateConsumed.TextBox1.Text
            Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = Me.txtFindIDPostionConsumed.ListBox1.SelectedIndex
            ' The price change and grid reload run before the cell move, so they receive the
            ' edited row.
            changeItemPriceCategory_Consumed()
            loadGridChanges_Consumed(Me.KpGridConsumed.Grid.CurrentRow.Index, Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex, False)

            ' And binds tighter than Or, so the test is (column changed and not 75) or target
            ' beyond 75. From column 20 with target 22, it moves to 22. If no later column
            ' qualified and the target is 75 or less, it goes to column 0 of the next row.
            If Not Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex = tmpColumnIndex And Not Me.KpGridConsumed.Grid.CurrentCell.ColumnIndex = 75 Or tmpColumnIndex > 75 Then
                Me.KpGridConsumed.Grid.CurrentCell = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpColumnIndex)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                Me.KpGridConsumed.Focus()
            Else
                Me.KpGridConsumed.Grid.CurrentCell = Me.KpGridConsumed.Grid.Rows(Me.KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                GlobalVariables.tmptestEnter_ProcessComplete = True
                Me.KpGridConsumed.Focus()
            End If

            ' The editor is hidden only after the cell has moved, then the grid is refocused.
            Me.txtPriceCateConsumed.Visible = False
            GlobalVariables.tmptestEnter_ProcessComplete = True
            Me.KpGridConsumed.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the serial in the barcode editor is rejected, after a message, clearing
    ''' that grid row and refocusing the editor. Returns False when both checks pass.
    ''' </summary>
    Private Function BarcodeSrno_Error_Consumed(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0) As Boolean
        Dim mReturn As Boolean = False
        ' The list starts with two fixed quoted entries so it is never empty. Each serial stored
        ' in VchItemSerialNumer for this FormID is appended with quotes doubled, so serials A1 and
        ' B'2 give '-99999','-22222','A1','B''2'.
        Dim tmpNotInArr As String = "'-99999','-22222'"
        Dim rds As New ADODB.Recordset
        ' Single quotes in FormID are doubled before it is placed in the SQL text.
        Dim tmpQry As String = "SELECT *  FROM VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' "
        rds = C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        While Not rds.EOF = True
            tmpNotInArr = tmpNotInArr & ",'" & Replace(rds.Fields("SerialNo").Value & "", "'", "''") & "'"
            rds.MoveNext()
        End While
        rds.Close()

        ' The first check asks whether the serial exists for the item at all. On failure every
        ' cell of the row is blanked and the editor text is cleared for a fresh scan.
        If C_MS.SerialNumberIsExist(ItemCode, Me.txtItemBarcodeConsumed.TextBox1.Text) = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number not found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Dim tmpColmnIndex As Integer
            For tmpColmnIndex = 0 To Me.KpGridConsumed.Grid.ColumnCount - 1
                Me.KpGridConsumed.Grid.Rows(GridRowIndex).Cells(tmpColmnIndex).Value = ""
            Next
            Me.txtItemBarcodeConsumed.Visible = True
            Me.txtItemBarcodeConsumed.TextBox1.Text = ""
            Me.txtItemBarcodeConsumed.Focus()
            Return True
        End If

        ' The second check passes the voucher date and the list of serials already stored for this
        ' form. On failure the editor text is kept so the user can see which serial would go
        ' negative.
        If C_MS.GetBarcodeSerialNumberIfExist(ItemCode, Me.txtItemBarcodeConsumed.TextBox1.Text, vchData.VchDate, tmpNotInArr) = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number : " & Me.txtItemBarcodeConsumed.TextBox1.Text & "  is going negative."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Dim tmpColmnIndex As Integer
            For tmpColmnIndex = 0 To Me.KpGridConsumed.Grid.ColumnCount - 1
                Me.KpGridConsumed.Grid.Rows(GridRowIndex).Cells(tmpColmnIndex).Value = ""
            Next
            Me.txtItemBarcodeConsumed.Visible = True
            Me.txtItemBarcodeConsumed.Focus()
            Return True
        End If
        ' mReturn is only ever False, so reaching this line means the serial passed both checks.
        Return mReturn
    End Function

End Class
