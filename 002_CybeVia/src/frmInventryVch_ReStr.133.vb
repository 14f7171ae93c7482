' Handles keyboard input on the editors that float over the consumed-items grid (KpGridConsumed)
' of an inventory voucher form, and checks a scanned serial number for a consumed row. Each Enter
' handler follows one path: find the next visible column to the right of the current cell, write
' the editor's text into the current cell, run the consumed-grid recalculation routines, then move
' the cursor to that column and refocus the grid. The predefined-parameter editor also opens
' frmParameterPreDefine on F3 or Alt+C and reads the pick back through the shared Master_F3 value,
' clearing it afterwards. State shared with the rest of the form includes
' vchData.GridInfoConsumed, the EnterKey_NotValid and EnterKey_GridList flags and
' tmptestEnter_ProcessComplete.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    '' CLAS CHK 

    Private Sub txtParaPredifineConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtParaPredifineConsumed.Text_KeyDown
        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt = True) Then


            Dim tmpSP() As String

            ' The current parameter column picks its settings string: GrdTag_Para1 to GrdTag_Para5
            ' map to tmpParaSetting indexes 0 to 4, and each string is split on "@@@@@".
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then
                tmpSP = Split(tmpParaSetting(0), "@@@@@")
            End If
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then
                tmpSP = Split(tmpParaSetting(1), "@@@@@")
            End If
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then
                tmpSP = Split(tmpParaSetting(2), "@@@@@")
            End If
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then
                tmpSP = Split(tmpParaSetting(3), "@@@@@")
            End If
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then
                tmpSP = Split(tmpParaSetting(4), "@@@@@")
            End If


            ' The first field of the split settings goes to the dialog as ParaMaxWidthChr.
            frmParameterPreDefine.ParaMaxWidthChr = tmpSP(0)


            Dim tmpItemParaCode As Long


            ' The row's item code is turned into its parameter group code, which the dialog
            ' receives.
            tmpItemParaCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode)


            frmParameterPreDefine.ParaMasterGrpCode = tmpItemParaCode


            ' The editor's ListLoadType tells the dialog which parameter slot, 1 to 5, it serves.
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If

            frmParameterPreDefine.FormID = FormID

            ' ShowDialog blocks until the dialog closes; the chosen value comes back in Master_F3,
            ' not as a return value.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()


            ' An empty Master_F3 means nothing was picked, so the editor's list and text are left
            ' as they were.
            If Master_F3 = "" Then Exit Sub

            ' The list is replaced by the single picked value and selected, so a later Enter reads
            ' that value from ListBox1.Text.
            txtParaPredifineConsumed.ListBox1.Items.Clear()

            txtParaPredifineConsumed.ListBox1.Items.Add(Master_F3)

            txtParaPredifineConsumed.ListBox1.SelectedIndex = 0
            txtParaPredifineConsumed.TextBox1.Text = Master_F3
            ' Cleared so the next dialog call can't see this choice.
            Master_F3 = ""
        End If

        ' Escape leaves without writing anything to the grid.
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then '''''''ENTER MOVEMENT
            ' Suppressing the key keeps Enter from also reaching the editor and grid; the two
            ' flags are set for the form's other handlers to read.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim tmpHoldOnCurrect As Integer
            tmpHoldOnCurrect = KpGridConsumed.Grid.CurrentCell.ColumnIndex

            Dim i As Integer
            ' Scans right for the first visible cell; e.g. from column 4 with 5 hidden and 6
            ' visible the target is 6. With no visible column to the right, the target stays the
            ' current column.
            For i = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpHoldOnCurrect = i
                    Exit For
                End If
            Next


            Dim tmpItemParaCode As Long
            Dim tmpItemP As udtMasterItemGrp
            tmpItemParaCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentCell.RowIndex).ItemCode)

            tmpItemP = LoadItemGrpMaster(tmpItemParaCode)

            ' When the item group's ParameterConfigType is 0, the lookup below gets -1 instead of
            ' the group code.
            If tmpItemP.ParameterConfigType = 0 Then
                tmpItemParaCode = -1
            Else


            End If



            ' The list text goes to a code for parameter slot n in the group and back to a name,
            ' so the cell gets the name as the master returns it.
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter1 Then
                txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifineConsumed.ListBox1.Text, 1, , tmpItemParaCode))
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifineConsumed.ListBox1.Text, 2, , tmpItemParaCode))
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifineConsumed.ListBox1.Text, 3, , tmpItemParaCode))
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifineConsumed.ListBox1.Text, 4, , tmpItemParaCode))
            End If
            If txtParaPredifineConsumed.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifineConsumed.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifineConsumed.ListBox1.Text, 5, , tmpItemParaCode))
            End If


            KpGridConsumed.Grid.CurrentCell.Value = txtParaPredifineConsumed.TextBox1.Text

            ' DoEvents lets pending window messages run after hiding and refocusing, before the
            ' row is recalculated.
            txtParaPredifineConsumed.Visible = False
            KpGridConsumed.Focus()
            System.Windows.Forms.Application.DoEvents()
            ' Order: main quantity calculation, then parameter rows for this row, then its row
            ' settings.
            GridCellEditCalculate_Consumed(GrdTag_MainQty)
            InsertParameterSaleGrid_Consumed(KpGridConsumed.Grid.CurrentCell.RowIndex)
            UpdateRowSetting_Consumed(KpGridConsumed.Grid.CurrentCell.RowIndex, 0, 0)

            ' Moves the cursor to the column found before the edit.
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpHoldOnCurrect)
            KpGridConsumed.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Leaving the free-text editor hides it without writing its text to the grid.
    ''' </summary>
    Private Sub txtParaOpenConsumed_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpenConsumed.Text_LostFocus
        txtParaOpenConsumed.Visible = False
    End Sub


    Private Sub txtParaOpenConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpenConsumed.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If


        ' Same Enter flow as the predefined editor, but the typed text is stored as is, with no
        ' name lookup, no row-settings update, no EnterKey_GridList and no hiding here.
        If e.KeyCode = Keys.Enter Then '''''''ENTER MOVEMENT
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim tmpHoldOnCurrect As Integer
            tmpHoldOnCurrect = KpGridConsumed.Grid.CurrentCell.ColumnIndex

            Dim i As Integer
            For i = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpHoldOnCurrect = i
                    Exit For
                End If
            Next

            KpGridConsumed.Grid.CurrentCell.Value = txtParaOpenConsumed.TextBox1.Text


            GridCellEditCalculate_Consumed(GrdTag_MainQty)
            InsertParameterSaleGrid_Consumed(KpGridConsumed.Grid.CurrentCell.RowIndex)


            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpHoldOnCurrect)
            KpGridConsumed.Focus()

        End If

    End Sub


    Private Sub txtPriceCateConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPriceCateConsumed.Text_KeyDown


        ' Only Enter is handled, and the key is not suppressed here.
        If e.KeyCode = Keys.Enter Then '''''''ENTER MOVEMENT
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim tmpHoldOnCurrect As Integer
            tmpHoldOnCurrect = KpGridConsumed.Grid.CurrentCell.ColumnIndex

            Dim i As Integer
            For i = KpGridConsumed.Grid.CurrentCell.ColumnIndex + 1 To KpGridConsumed.Grid.ColumnCount - 1
                ' The target column must also be visible and have grdTypes(i) = 1.
                If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = 1 Then
                    tmpHoldOnCurrect = i
                    Exit For
                End If
            Next

            ' The chosen category goes into the current cell and is mirrored into
            ' txtFindIDPostionConsumed, whose SelectedIndex is then stored in the
            ' GrdTag_ItemMultiPriceLst column.
            txtPriceCateConsumed.TextBox1.Text = txtPriceCateConsumed.ListBox1.Text
            txtFindIDPostionConsumed.TextBox1.Text = txtPriceCateConsumed.ListBox1.Text
            txtFindIDPostionConsumed.ListBox1.Text = txtPriceCateConsumed.ListBox1.Text

            KpGridConsumed.Grid.CurrentCell.Value = txtPriceCateConsumed.TextBox1.Text
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = txtFindIDPostionConsumed.ListBox1.SelectedIndex

            ' Kept before the category change and cursor moves, which can change the current row,
            ' so the reload gets the row that was edited.
            Dim tmpEditedRow As Integer = KpGridConsumed.Grid.CurrentRow.Index
            changeItemPriceCategory_Consumed()

            ' And binds tighter than Or, so this reads (current <> target And current <> 75) Or
            ' target > 75. E.g. current 10, target 12 goes to column 12; current 12 with no later
            ' type-1 column keeps target 12 and goes to column 0 of the next row.
            If KpGridConsumed.Grid.CurrentCell.ColumnIndex <> tmpHoldOnCurrect And KpGridConsumed.Grid.CurrentCell.ColumnIndex <> 75 Or tmpHoldOnCurrect > 75 Then
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(tmpHoldOnCurrect)
                tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            Else
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index + 1).Cells(0)
                tmptestEnter_ProcessComplete = True
                KpGridConsumed.Focus()
            End If

            ' Hidden only after the cursor has moved.
            txtPriceCateConsumed.Visible = False

            tmptestEnter_ProcessComplete = True
            KpGridConsumed.Focus()

            ' The category change runs before focus moves, and the reload is given the edited row.
            loadGridChanges_Consumed(tmpEditedRow, tmpHoldOnCurrect)
            Application.DoEvents()

        End If

    End Sub

    ''' <summary>
    ''' Returns True when the serial in txtItemBarcodeConsumed is rejected for ItemCode; rejection
    ''' shows a message, blanks every cell of row GridRowIndex and returns focus to the barcode
    ''' editor. False means the serial may be entered.
    ''' </summary>
    Private Function BarcodeSrno_Error_Consumed(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0) As Boolean
        BarcodeSrno_Error_Consumed = False

        ''''''''''''''''''''''''ADD SERIAL NUMER CHK WITH NOT SAVED ANYTIME
        Dim rsTmp As New ADODB.Recordset, sqltext As String
        Dim kp As Integer, kp0 As Integer


        ' Builds a quoted, comma-separated list of two fixed entries plus every SerialNo recorded
        ' under this FormID, with quotes doubled; serials A1 and B'2 give
        ' '-99999','-22222','A1','B''2'.
        Dim exceptSerialNumbers As String = "'-99999','-22222'"
        sqltext = "SELECT *  FROM VchItemSerialNumer where  FormID = '" & Replace(FormID & "", "'", "''") & "' "

        rsTmp = C_EQ.RunTmpSqlQueryExecute(sqltext, 1)

        While rsTmp.EOF <> True
            exceptSerialNumbers = exceptSerialNumbers & ",'" & Replace(rsTmp.Fields("SerialNo").Value & "", "'", "''") & "'"

            rsTmp.MoveNext()
        End While
        rsTmp.Close()

        ' First check: the serial must exist for the item at all.
        If C_MS.SerialNumberIsExist(ItemCode, txtItemBarcodeConsumed.TextBox1.Text) = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number not found."
            frmMsgOk.ShowDialog(Me)

            frmMsgOk.Dispose()


            ' Every column of the row is blanked, removing the item from that line.
            For kp = 0 To KpGridConsumed.Grid.ColumnCount - 1
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(kp).Value = ""
            Next

            txtItemBarcodeConsumed.Visible = True
            txtItemBarcodeConsumed.TextBox1.Text = ""
            txtItemBarcodeConsumed.Focus()

            BarcodeSrno_Error_Consumed = True
        ElseIf C_MS.GetBarcodeSerialNumberIfExist(ItemCode, txtItemBarcodeConsumed.TextBox1.Text, vchData.VchDate, exceptSerialNumbers) = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number : " & txtItemBarcodeConsumed.TextBox1.Text & "  is going negative."
            frmMsgOk.ShowDialog(Me)

            frmMsgOk.Dispose()


            ' Blanks the row like the first branch, but keeps the typed serial in the editor for
            ' correction.
            For kp0 = 0 To KpGridConsumed.Grid.ColumnCount - 1
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(kp0).Value = ""
            Next
            txtItemBarcodeConsumed.Visible = True

            txtItemBarcodeConsumed.Focus()

            BarcodeSrno_Error_Consumed = True
        Else
            '' seris ok for entry
        End If

    End Function


End Class
