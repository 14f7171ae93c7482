' Part of an inventory voucher form that checks a scanned barcode serial number, narrows a
' reference list as the user types, and handles the Enter key in some item-grid columns.
' BarcodeSrno_Error collects the serials already recorded for the current FormID and passes them
' with the typed serial to two C_MS checks. On either failure it shows frmMsgOk, clears the grid
' row and sends focus back to txtItemBarcode. That box hides itself on Leave, and
' BarcodeSrno_Error makes it visible again. The Enter handlers end by calling UpdateRowSetting for
' the current cell.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Function BarcodeSrno_Error(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Int64 = 0) As Boolean

        ' Stays False unless one of the two checks below fails.
        BarcodeSrno_Error = False

        ' The list starts with two fixed entries, so it is never empty and each added serial only
        ' needs a leading comma.
        Dim TmpSrno As String = "'-99999','-22222'"
        Dim RsTmp As ADODB.Recordset '-- returns all serialno being used t o testing serial no being scanned again
        Dim SqlStr As String
        Dim k As Integer
        Dim l As Integer
        RsTmp = New ADODB.Recordset
        ' Apostrophes in FormID are doubled so the value stays inside the SQL quotes.
        SqlStr = "SELECT *  FROM VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' "
        RsTmp = C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

        ' Each SerialNo is appended as a quoted item. Appending "" turns a Null field into an
        ' empty string. For example, serials A1 and B'2 give "'-99999','-22222','A1','B''2'".
        Do While Not RsTmp.EOF
            TmpSrno = TmpSrno & ",'" & Replace(RsTmp.Fields("SerialNo").Value & "", "'", "''") & "'"
            RsTmp.MoveNext()
        Loop
        RsTmp.Close()

        ' ItemCode is 0 when the caller leaves it out.
        If C_MS.SerialNumberIsExist(ItemCode, Me.txtItemBarcode.TextBox1.Text) = False Then
            YesNoClick = False
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number not found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Every cell of the given row is blanked, so a rejected scan leaves nothing in the
            ' grid.
            For l = 0 To Me.KpGridW1.Grid.ColumnCount - 1
                Me.KpGridW1.Grid.Rows(GridRowIndex).Cells(l).Value = ""
            Next
            Me.txtItemBarcode.Visible = True
            ' Only this branch clears the typed serial; the second branch keeps it in the box.
            Me.txtItemBarcode.TextBox1.Text = ""
            Me.txtItemBarcode.Focus()
            BarcodeSrno_Error = True
        ElseIf C_MS.GetBarcodeSerialNumberIfExist(ItemCode, Me.txtItemBarcode.TextBox1.Text, Me.vchData.VchDate, TmpSrno) = False Then

            YesNoClick = False
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number : " & Me.txtItemBarcode.TextBox1.Text & "  is going negative."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            For l = 0 To Me.KpGridW1.Grid.ColumnCount - 1
                Me.KpGridW1.Grid.Rows(GridRowIndex).Cells(l).Value = ""
            Next
            Me.txtItemBarcode.Visible = True
            Me.txtItemBarcode.Focus()
            BarcodeSrno_Error = True
        End If

    End Function

    Private Sub txtItemBarcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Leave
        ' Hidden when focus leaves; BarcodeSrno_Error shows it again after a failed check.
        Me.txtItemBarcode.Visible = False
    End Sub

    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        ' Enter (code 13) is passed through without searching the list.
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If

        ' With the caret at the start, the existing text is cleared, so typing starts a new
        ' search.
        If txtRefList.SelectionStart = 0 Then
            txtRefList.Text = ""
        End If

        If e.KeyChar <> vbBack Then
            ' Searches with the text plus the new key. If nothing matches, the key is dropped, so
            ' the box only keeps text that finds an item. For example, if "Ca" finds "Cash",
            ' typing "x" finds nothing and the x is discarded.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            If RefList.SelectedIndex = -1 Then
                e.KeyChar = Nothing
            End If
        Else
            ' Backspace searches with the text as it is before the character is removed.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub

    Private Sub txtRefList_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyUp
        ' Runs after the key has changed the text, such as after a backspace, and syncs the
        ' selection with the final text.
        RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
    End Sub

    Private Sub EnterKeyGrdTag_MC(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' Does nothing while txtMatCent is open.
        If Me.txtMatCent.Visible = True Then Exit Sub

        Dim ro As Rectangle

        ' The ListMC popup opens only when the current cell is in the GrdTag_MC column and that
        ' cell is empty.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            Me.ListMC.TextBox1.Text = ""
            Me.ListMC.TextBox1.SelectionStart = 1

            ro = Me.KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            ' The cell rectangle is relative to the grid, so the grid's Left and Top are added to
            ' place the popup over the cell.
            Me.ListMC.Left = ro.Left + KpGridW1.Left
            ro = Me.KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            Me.ListMC.Top = ro.Top + KpGridW1.Top
            ro = Me.KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            Me.ListMC.Width = ro.Width
            Me.ListMC.Visible = True
            Me.ListMC.Focus()
            Me.ListMC.TextBox1.Text = ""
            Me.ListMC.TextBox1.SelectionStart = 1
            If Me.ListMC.ListBox1.Items.Count > 0 Then
                ' Sends a space and then a backspace to the focused ListMC. Its text ends up
                ' empty, but the two keystrokes still reach it.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If

        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            Me.ListMC.TextBox1.Text = ""
            Me.ListMC.TextBox1.SelectionStart = 1

            ro = Me.KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            Me.ListMC.Left = ro.Left + KpGridW1.Left
            ro = Me.KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            Me.ListMC.Top = ro.Top + KpGridW1.Top
            ro = Me.KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False)
            Me.ListMC.Width = ro.Width
            Me.ListMC.Visible = True
            Me.ListMC.Focus()
            Me.ListMC.TextBox1.Text = ""
            Me.ListMC.TextBox1.SelectionStart = 1
            If Me.ListMC.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If


        ' Called with the current cell whether or not the popup opened.
        Me.UpdateRowSetting(Me.KpGridW1.Grid.CurrentRow.Index, Me.KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
    End Sub

    Private Sub EnterKeyGrdTag_SubQty(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        ' Uses the grid's current row and column, not the row and column passed in.
        Me.UpdateRowSetting(Me.KpGridW1.Grid.CurrentRow.Index, Me.KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
    End Sub

    Private Sub EnterKeyGrdTag_NetPriceAllUnit(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

    End Sub


    Private Sub EnterKeyGrdTag_AltQty(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)

        Me.UpdateRowSetting(Me.KpGridW1.Grid.CurrentRow.Index, Me.KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
    End Sub

End Class
