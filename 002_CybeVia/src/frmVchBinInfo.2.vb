Partial Public Class frmVchBinInfo
    ' The bins of a material centre (Master1 bins under it, its same-named default bin included),
    ' less the codes in ExcludeCodes (the other rows' bins), each with the item's stock in it on
    ' the voucher date; a row's Tag is the bin code.
    Private Sub LoadBinPendingList(ByVal List As ListView, ByVal ItemCode As Long, ByVal MatCent As Long, ByVal VchCode As Long, ByVal VchDate As Date,
                                   ByVal ExcludeCodes As String, ByVal ItemGridSrNo As Integer, ByVal FormID As String, ByVal VchType As Long)
        List.Items.Clear()
        List.Columns.Clear()
        List.View = View.Details
        List.FullRowSelect = True
        List.GridLines = True
        List.Columns.Add("Bin No.", 300, HorizontalAlignment.Left)
        List.Columns.Add("Stock", 200, HorizontalAlignment.Right)
        Dim Skip As New List(Of Long)
        For Each Code As String In Split(ExcludeCodes & "", ",")
            If IsNumeric(Code) Then Skip.Add(CLng(Code))
        Next
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Code, Name From Master1 where MasterType = ? and (ParentGrp = ? or Name = (Select M.Name From Master1 as M where M.Code = ?)) order by Name", 1, ConstMasterBin, MatCent, MatCent)
        Do While Not Rs.EOF
            Dim Code As Long = CLng(Rs.Fields("Code").Value)
            If Not Skip.Contains(Code) Then
                Dim Row As New ListViewItem(New String() {Rs.Fields("Name").Value & "", C_MS.GetBinStk_Balance(ItemCode, MatCent, Code, VchDate, VchCode).StkBalanceString & ""})
                Row.Tag = Code
                List.Items.Add(Row)
            End If
            Rs.MoveNext()
        Loop
    End Sub

    ' Enter takes the chosen bin into the row's bin cell and moves on to the next column.
    Private Sub BinList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then TakeBin(BinList, txtBin, GrdTag_Bin)
    End Sub

    Private Sub TargetBinList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then TakeBin(TargetBinList, txtTargetBin, GrdTag_TargetStkBin)
    End Sub

    Private Sub TakeBin(ByVal List As ListView, ByVal Box As TextBox, ByVal Col As Integer)
        If List.SelectedItems.Count = 0 Then Exit Sub
        Dim Row As Integer = KpGridW1.Grid.CurrentRow.Index
        KpGridW1.Grid.Rows(Row).Cells(Col).Value = List.SelectedItems(0).Text
        List.Visible = False
        Box.Visible = False
        For Next_ As Integer = Col + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(Row).Cells(Next_).Visible Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Row).Cells(Next_)
                Exit For
            End If
        Next
        EnterKey_NotValid = True
        KpGridW1.Focus()
    End Sub

    ' A typed key opens the column's entry over the cell with that key as its first character: the
    ' bin search box (with its list) on the bin columns, the quantity box on the quantity columns.
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        Dim Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        If Col = GrdTag_Bin Or Col = GrdTag_TargetStkBin Then
            KpGridW1.Grid.CurrentCell.Value = Nothing
            KpGridW1_RowColEnter(sender, New KeyEventArgs(Keys.Enter))
            Dim Box As TextBox = If(Col = GrdTag_Bin, txtBin, txtTargetBin)
            Box.Focus()
            Box.Text = ""
            Box.SelectionStart = 0
            SendKeys.Send(If("+^%~(){}[]".Contains(e.KeyChar), "{" & e.KeyChar & "}", e.KeyChar.ToString())) ' through the box's own incremental search
        ElseIf Col = GrdTag_MainQty Or Col = GrdTag_AltQty Or Col = GrdTag_SubQty Then
            Dim Cell As Rectangle = KpGridW1.Grid.GetCellDisplayRectangle(Col, KpGridW1.Grid.CurrentCell.RowIndex, False)
            txtqty.Left = Cell.Left + KpGridW1.Left
            txtqty.Top = Cell.Top + KpGridW1.Top
            txtqty.Width = Cell.Width
            txtqty.Visible = True
            txtqty.Focus()
            txtqty.TextBox1.Text = e.KeyChar
            txtqty.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If
    End Sub
End Class
