' Supports an inventory voucher form by validating scanned serial numbers, keeping a reference
' text box in step with a list, and handling Enter in certain grid columns. BarcodeSrno_Error
' reads the serial from txtItemBarcode, checks it against stored data and the serials already
' tagged to this FormID, and on failure shows frmMsgOk and blanks the grid row. The txtRefList
' handlers only accept keystrokes that keep the text a prefix of a RefList entry. The grid Enter
' handlers work from the grid's current cell and end by calling UpdateRowSetting.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.GlobalFunction.InventryVoucherFunctions
Imports ADODB

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region " Declared By User"

    ''' <summary>
    ''' Returns True when the serial typed in txtItemBarcode.TextBox1 fails either check. The value
    ''' checked comes from that text box, not from the BarcodeSrno argument.
    ''' </summary>
    Private Function BarcodeSrno_Error(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0) As Boolean
        BarcodeSrno_Error = False
        ' The list starts with two entries, so it is non-empty even when no rows exist. Example:
        ' stored serials A1 and B'2 give '-99999','-22222','A1','B''2'.
        Dim sn As String = "'-99999','-22222'"
        Dim rsTagSrNo As New Recordset
        ' Single quotes in FormID are doubled so the SQL literal stays well-formed.
        rsTagSrNo = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        Do While Not rsTagSrNo.EOF
            ' Concatenating with "" turns a Null field into an empty string before its quotes are
            ' doubled.
            sn = sn & ",'" & Replace("" & rsTagSrNo.Fields("SerialNo").Value, "'", "''") & "'"
            rsTagSrNo.MoveNext()
        Loop
        rsTagSrNo.Close()
        ' The first check is whether the serial exists for ItemCode at all.
        If Not C_MS.SerialNumberIsExist(ItemCode, txtItemBarcode.TextBox1.Text) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number not found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Every cell of the row is blanked, so the rejected entry leaves no partial data
            ' behind.
            For DelCol As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(GridRowIndex).Cells(DelCol).Value = ""
            Next
            txtItemBarcode.Visible = True

            txtItemBarcode.TextBox1.Text = ""
            txtItemBarcode.Focus()
            BarcodeSrno_Error = True
        ElseIf Not C_MS.GetBarcodeSerialNumberIfExist(ItemCode, txtItemBarcode.TextBox1.Text, vchData.VchDate, sn) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
            frmMsgOk.lblMsg.Text = "Serial Number : " & txtItemBarcode.TextBox1.Text & "  is going negative."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            For DelCol As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(GridRowIndex).Cells(DelCol).Value = ""
            Next
            ' Unlike the first branch, the barcode text is kept, so the user can correct it.
            txtItemBarcode.Visible = True
            txtItemBarcode.Focus()
            BarcodeSrno_Error = True
        End If
    End Function
    Private Sub txtItemBarcode_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Leave
        ' The overlay barcode box hides whenever it loses focus.
        txtItemBarcode.Visible = False
    End Sub

    Private Async Sub txtItemBarcode_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemBarcode.Text_KeyDown
    End Sub
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        ' Enter passes through untouched.
        If Asc(e.KeyChar) = Keys.Return Then Exit Sub
        ' With the caret at the start, typing replaces the whole text.
        If txtRefList.SelectionStart = 0 Then txtRefList.Text = ""
        If Not e.KeyChar = vbBack Then
            ' This tests the text as it would read after the key. If no item starts with it,
            ' KeyChar becomes Chr(0) and the key is dropped. Example: with the item "Alpha" and
            ' the text "Al", typing x finds no match for "Alx" and is discarded.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text & e.KeyChar)
            If RefList.SelectedIndex = -1 Then
                e.KeyChar = ChrW(0)
            End If
        Else
            ' Backspace matches the text before the deletion applies; KeyUp resynchronises
            ' afterwards.
            RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
        End If
    End Sub
    Private Sub txtRefList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyUp
        ' Runs after the key has been applied, so the selection reflects the final text.
        RefList.SelectedIndex = RefList.FindString(txtRefList.Text)
    End Sub

    Private Sub EnterKeyGrdTag_MC(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' Nothing happens while the material centre box is already open.
        If txtMatCent.Visible Then Exit Sub
        ' The lookup list opens only on an empty cell in this column. Cell rectangles are relative
        ' to the grid, so the grid's own offset is added.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then 'Consignee
            ListMC.TextBox1.Text = ""
            ListMC.TextBox1.SelectionStart = 1
            ListMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMC.Visible = True
            ListMC.Focus()
            ListMC.TextBox1.Text = ""
            ListMC.TextBox1.SelectionStart = 1
            If ListMC.ListBox1.Items.Count > 0 Then
                ' A space and a backspace are sent to the focused list, so its key handling runs
                ' once and the text is left empty.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then 'Consignee
            ListMC.TextBox1.Text = ""
            ListMC.TextBox1.SelectionStart = 1
            ListMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMC.Visible = True

            ListMC.Focus()
            ListMC.TextBox1.Text = ""
            ListMC.TextBox1.SelectionStart = 1
            If ListMC.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If

        End If
        ' Always runs, whether or not the list opened, using the grid's current position rather
        ' than the parameters.
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)
    End Sub
    Private Sub EnterKeyGrdTag_SubQty(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        ' Uses the grid's current row and column, not GridRowIndex or GridColIndex.
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)

    End Sub

    Private Sub EnterKeyGrdTag_NetPriceAllUnit(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)


    End Sub
    Private Sub EnterKeyGrdTag_AltQty(ByRef GridRowIndex As Integer, ByRef GridColIndex As Integer)
        UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, 0)

    End Sub

    Private Async Function Update_TagNetPriceAllUnit() As Threading.Tasks.Task(Of Boolean)

    End Function
#End Region

End Class
