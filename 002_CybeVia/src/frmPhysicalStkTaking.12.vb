' Handles parameter and description entry on the grid KpGridW1 and the quantity totals of a
' physical stock taking form. Three overlay editors (txtParaOpen, txtParaPredifine and
' txtDescription) come to the front when they get focus. On Enter, each copies its text into the
' grid's current cell and then moves to the next visible column to the right. The two parameter
' editors also call InsertParameterSaleGrid for that row. GetMismatchWarning and
' UpdateFormTotalLabel read rows keyed by FormID: the first warns when a grid row has no parameter
' details, and the second shows summed quantities. Shared state includes FormID, the
' EnterKey_NotValid and EnterKey_GridList flags, and Master_F3, which is read after the
' predefined-parameter dialog closes and is then cleared.
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when no parameter detail rows exist for this item and row, after showing a
    ''' modal warning. Returns False when at least one row is found.
    ''' </summary>
    Function GetMismatchWarning(ByVal ItemMasterCode As Long, ByVal srno As Long) As Boolean
        Dim rsTmp As ADODB.Recordset
        rsTmp = New ADODB.Recordset
        Dim msg As String
        Dim Retval As Boolean = False
        ' srno is the zero-based grid row, and the stored itemsrno is one higher, so row 0 is
        ' looked up as itemsrno 1. Single quotes in FormID are doubled so the value stays inside
        ' the SQL string literal.
        msg = "Select * from VchItemParameterDetails as ip where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and itemsrno=" & srno + 1 & " "
        rsTmp = C_EQ.RunTmpSqlQueryReturn(msg, 1)
        If rsTmp.RecordCount <= 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            ' The message repeats the srno + 1 conversion, so the user sees the same one-based
            ' serial that was queried.
            frmMsgOk.lblMsg.Text = "Parameter's Qty. Missing. in " & vbNewLine & "Item Name : " & C_MS.MasterCode2Name(ItemMasterCode) & " and SrNo : " & srno + 1
            frmMsgOk.ShowDialog(Me)
            Retval = True
            frmMsgOk.Dispose()
        End If
        rsTmp.Close()
        GetMismatchWarning = Retval
    End Function

    ''' <summary>
    ''' Sums MainQty, AltQty and SubQty over all PhysicalStkTrack rows of this form and shows them
    ''' in lblQty and lblAllQty.
    ''' </summary>
    Private Sub UpdateFormTotalLabel()
        Dim rsSerial As ADODB.Recordset
        rsSerial = New ADODB.Recordset
        rsSerial.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsSerial = C_EQ.RunTmpSqlQueryReturn("SELECT sum(MainQty) as lblMain,   sum(AltQty) as lblAlt ,  sum(SubQty) as lblSub   from PhysicalStkTrack where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        ' SQL SUM over no rows gives NULL, so when the form has no tracked rows the labels are
        ' left exactly as they were.
        If Not IsDBNull(rsSerial.Fields("lblMain").Value) Then

            lblQty.Visible = True
            If InventryVchtype = InventryVchtype Then
                lblQty.Text = KPQuantityFormat(rsSerial.Fields("lblMain").Value, ConfInventoryVij.QtyDecimal)
                If ConfInventoryVij.EnableFreeQtyinVch = True Then
                    lblQty.Text = KPQuantityFormat(rsSerial.Fields("lblMain").Value, ConfInventoryVij.QtyDecimal)
                End If
                ' lblAllQty is hidden unless the alternate unit is enabled. It shows only the
                ' alternate total when the sub unit is off, and both totals when the sub unit is
                ' on.
                lblAllQty.Visible = False
                If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsSerial.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
                If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                    ' The sub-unit total is formatted with QtyDecimal, the main quantity
                    ' precision, not with AltQtyDecimal.
                    lblAllQty.Text = "(AU: " & KPQuantityFormat(rsSerial.Fields("lblAlt").Value, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(rsSerial.Fields("lblSub").Value, ConfInventoryVij.QtyDecimal) & ")"
                    lblAllQty.Visible = True
                End If
            Else
                lblQty.Text = KPQuantityFormat(0, ConfInventoryVij.QtyDecimal)
            End If
        End If
        rsSerial.Close()
    End Sub

    Private Sub ListMasters_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMasters.Leave
        ' Hides the master lookup list as soon as focus leaves it.
        ListMasters.Visible = False
    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub
    Private Sub txtParaPredifine_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_GotFocus
        txtParaPredifine.BringToFront()
    End Sub

    ''' <summary>
    ''' Commits the free-text parameter editor. Escape does nothing here, and Enter is swallowed so
    ''' the grid does not also act on it.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            ' Sets the shared EnterKey_NotValid flag before the grid regains focus.
            EnterKey_NotValid = True
            Dim bb As Integer
            bb = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim VisibleColIndex As Integer
            Dim MaxColumn As Integer
            VisibleColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            MaxColumn = KpGridW1.Grid.ColumnCount - 1

            ' Searches the current row for the first visible column to the right. For example,
            ' from column 3 with column 4 hidden and column 5 visible, bb becomes 5. If no column
            ' is visible, bb stays on the current column.
            For i As Integer = VisibleColIndex To MaxColumn
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    bb = i
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            ' The value is written before InsertParameterSaleGrid runs, so the insert sees the new
            ' text, and the move to the next column happens only afterwards.
            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(bb)
            KpGridW1.Focus()
        End If
    End Sub

    Private Sub txtParaOpen_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_GotFocus
        txtParaOpen.BringToFront()
    End Sub

    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        ' And binds tighter than Or, so this matches F3 alone or Alt+C.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            Dim TmpString() As String
            ' tmpParaSetting holds one entry per parameter column, and the fields in each entry
            ' are separated by "@@@@@". The first field is parsed as the dialog's maximum width in
            ' characters.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para1 Then TmpString = Split(tmpParaSetting(0), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para2 Then TmpString = Split(tmpParaSetting(1), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para3 Then TmpString = Split(tmpParaSetting(2), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para4 Then TmpString = Split(tmpParaSetting(3), "@@@@@")
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Para5 Then TmpString = Split(tmpParaSetting(4), "@@@@@")

            frmParameterPreDefine.ParaMaxWidthChr = CInt(TmpString(0))

            Dim ParaCode As Long

            ParaCode = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)


            frmParameterPreDefine.ParaMasterGrpCode = ParaCode
            ' ListLoadType Parameter1 to Parameter5 maps to ParameterSrno 1 to 5. This number
            ' tells the dialog which of the item group's parameters is being picked.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.FormID = FormID
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' An empty Master_F3 after the dialog is treated as no choice, and the editor is left
            ' untouched.
            If Master_F3 = "" Then Exit Sub

            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            ' Master_F3 is cleared after use so that a later dialog that returns nothing is not
            ' mistaken for a repeat of this choice.
            Master_F3 = ""
        End If
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            ' The Enter path sets both shared Enter flags, whereas the free-text editor sets only
            ' EnterKey_NotValid.
            EnterKey_GridList = True
            Dim bb As Integer
            bb = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim VisibleColIndex As Integer
            Dim MaxColumn As Integer
            VisibleColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
            MaxColumn = KpGridW1.Grid.ColumnCount - 1

            For i As Integer = VisibleColIndex To MaxColumn
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    bb = i
                    Exit For
                End If
            Next


            Dim ParamCode2 As Long
            ParamCode2 = C_MS.MasterCode2ParGrpCode(vchData.GridInfo(KpGridW1.Grid.CurrentCell.RowIndex).ItemCode)
            Dim mItemGrp As udtMasterItemGrp
            mItemGrp = LoadItemGrpMaster(ParamCode2)
            ' When the item group's ParameterConfigType is 0, -1 is passed instead of the group
            ' code to the name lookups below.
            If mItemGrp.ParameterConfigType = 0 Then
                ParamCode2 = -1
            End If

            ' Converting the list text to a code and back to a name stores the master's spelling
            ' of the parameter in the cell, not the typed text.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ParamCode2))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ParamCode2))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ParamCode2))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ParamCode2))
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ParamCode2))
            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            ' DoEvents lets queued focus and paint messages run after the editor is hidden, before
            ' the row is inserted and the current cell moves.
            Application.DoEvents()
            InsertParameterSaleGrid(KpGridW1.Grid.CurrentCell.RowIndex)
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(bb)
            KpGridW1.Focus()
            ' The row setting is refreshed last, after the parameter insert and the cell move.
            UpdateRowSetting(KpGridW1.Grid.CurrentCell.RowIndex, 0, 0)
        End If
    End Sub
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        ' Hides the free-text editor whenever it loses focus, so a value that was not confirmed
        ' with Enter is never written to the grid.
        txtParaOpen.Visible = False
    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtDescription_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Text_GotFocus
        txtDescription.BringToFront()
    End Sub

    Private Sub txtDescription_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown
        ' The next visible column is computed on every key press, but it is used only when the key
        ' is Enter.
        Dim bb As Integer
        bb = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim VisibleColIndex As Integer
        Dim MaxColumn As Integer
        VisibleColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1
        MaxColumn = KpGridW1.Grid.ColumnCount - 1

        Dim i As Integer
        For i = VisibleColIndex To MaxColumn
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                bb = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.Visible = False
            KpGridW1.Focus()
            ' The editor is cleared after its text is committed, so the next opening starts empty.
            txtDescription.TextBox1.Text = ""
            Application.DoEvents()
            ' And binds tighter than Or. The first branch runs when the current column is neither
            ' bb nor 85, or when bb is past 85. It moves to column i, which the loop left on the
            ' visible column it found.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> bb And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or bb > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = bb And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
            Else
                ' When the current column is 85 and no earlier branch matched, the cursor wraps to
                ' the first column of the next row.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub txtDescription_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Load
    End Sub
End Class
