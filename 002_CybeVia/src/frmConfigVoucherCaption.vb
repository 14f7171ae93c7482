' Lets the user rename the full and short captions of voucher types stored in VchMasterCaption
' rows with MasterType 21. loadData reads those rows into a six-column grid and skips types that
' the current edition or configuration does not enable; voucher type and serial number go into
' hidden columns as each row's key. Editing runs through two floating controls laid over the
' current cell: ListYesNo for the Change Caption Y/N column, and KpTextBox1 for the two name
' columns, which it opens only in rows marked Y. Choosing N puts built-in default captions back
' into the row. cmdSave_Click writes every Y or N row back by SrNo, then calls loadData2 and
' closes the form.
Imports ADODB
Public Class frmConfigVoucherCaption
    ''' <summary>
    ''' Column indexes into KpGridW1; GrdColumn is the column count, not an index. VchType and Srno
    ''' are hidden and act as each row's key, and no handler here opens an editor for column 0. The
    ''' handlers use these names, but the next-row moves hard-code Cells(1) as the Change Caption
    ''' column, so reordering columns means changing those too.
    ''' </summary>
    Dim GrdTag_DefaultName As Integer = 0, GrdTag_YesNo As Integer = 1, GrdTag_FullName As Integer = 2, GrdTag_ShortName As Integer = 3, GrdTag_VchType As Integer = 4, GrdTag_Srno As Integer = 5, GrdColumn As Integer = 6

    ''' <summary>
    ''' Form-level keys: Escape asks before closing, and Alt+S or F2 saves. Both do nothing while
    ''' cmdSave is disabled, so disabling Save also stops the Escape prompt; cmdQuit still closes
    ''' the form.
    ''' </summary>
    Private Sub frmConfigVoucherCaption_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            ' Clears the shared Master_F3 and Master_AltM values and resets YesNoClick to 0 before
            ' the dialog, so only a value set during this dialog can pass the check below.
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' The dialog is shown modally, so by the time Dispose runs it has closed and
            ' YesNoClick holds the answer; the form closes only when that answer is 1.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            ' Reuses the button handler and passes the key event as its EventArgs; cmdSave_Click
            ' does not read either argument.
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Writes back to VchMasterCaption each grid row whose Change Caption cell is exactly Y or N,
    ''' matched by MasterType 21 and the hidden SrNo. Y rows keep the names typed in the grid. N
    ''' rows first have both names reset to the fixed defaults for their voucher type, so the table
    ''' holds the defaults as well. Rows with any other value are not written.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim I As Integer = 0, cnt As Integer = 0
        Dim C1 As Integer = 0
        ' C1 is always 0, so the loop visits every row; loadData has already trimmed RowCount, so
        ' these are exactly the rows on screen.
        For I = C1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_YesNo).Value = "Y" Then
                Dim eSql As String = "update VchMasterCaption set "
                ' Doubling single quotes keeps a caption such as Dealer's Bill inside the SQL
                ' string literal as Dealer''s Bill. Convert.ToString turns an empty cell into an
                ' empty string, so a blank name is saved as ''.
                eSql += "FullName = '" & Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value).Replace("'", "''") & "' "
                eSql += ",ShortName = '" & Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value).Replace("'", "''") & "'"
                ' B1 takes the Change Caption value as converted by MasterYesNo2TrueFalse;
                ' loadData reads B1 back through MasterTrueFalse2YesNo.
                eSql += ",B1 = " & MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(I).Cells(GrdTag_YesNo).Value) & ""
                ' SrNo is appended without quotes, so the hidden cell must hold the numeric value
                ' loaded from the recordset. MasterType 21 matches the filter in loadData.
                eSql += " where MasterType=21 and SrNo=" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Srno).Value & ""
                C_EQ.RunSqlQueryExecute(eSql, 1, 0, "")
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_YesNo).Value = "N" Then
                ' Default captions keyed by voucher type. Types 12 and 13 each have two entries,
                ' told apart by SrNo (2 or 3, and 8 or 9). For example, a row with VchType 13 and
                ' SrNo 9 gets Purchase Order and PuOd. This table is repeated in
                ' ListYesNo_Validated, and the two copies must change together. A type with no
                ' branch keeps whatever names the grid holds.
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 26 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Sale Quotation"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "SlQt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 12 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Srno).Value = 2 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Open Sales Order"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "OPSO"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 12 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Srno).Value = 3 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Sale Order"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "SlOd"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 11 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Delivery Note"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "MtIs"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 9 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Sales"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Sale"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 3 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Sale Return"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "SlRt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 27 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Purchase Quotation"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "PrQt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 13 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Srno).Value = 8 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Open Purchase Order"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "OPPO"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 13 And KpGridW1.Grid.Rows(I).Cells(GrdTag_Srno).Value = 9 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Purchase Order"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "PuOd"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 4 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Material Receipt Note"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "MtRc"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 39 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Job Work Transfer"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "JWT"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 2 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Purchase"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Purc"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 10 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Purchase Return"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "PrRt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 32 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Purchase Requisition"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "PrRq"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 14 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Receipt"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Rcpt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 19 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Payment"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Pymt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 16 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Journal"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Jrnl"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 15 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Contra"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Cntr"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 17 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Debit Note"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "DrNt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 18 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Credit Note"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "CrNt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 5 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Stock Transfer"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "StTf"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 8 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Stock Journal"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Sjrl"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 6 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Production"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Prod"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 7 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Unassemble"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "UnAs"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 36 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Stock Verification"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "PhyS"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 35 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Packing List"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Pkng"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 28 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Gate Pass In"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "GtIn"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 29 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Gate Pass Out"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "GtOt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 33 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "QC Material In"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Qcin"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 34 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "QC Material Out"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "QcOt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 31 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Indent"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "Indt"
                ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_VchType).Value = 30 Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value = "Work Order"
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value = "WkOd"
                End If

                ' Same UPDATE as in the Y branch, but it now carries the default names just placed
                ' in the grid, so the screen and the table agree.
                Dim eSql As String = "update VchMasterCaption set "
                eSql += "FullName = '" & Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_FullName).Value).Replace("'", "''") & "' "
                eSql += ",ShortName = '" & Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_ShortName).Value).Replace("'", "''") & "'"
                eSql += ",B1 = " & MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(I).Cells(GrdTag_YesNo).Value) & ""
                eSql += " where MasterType=21 and SrNo=" & KpGridW1.Grid.Rows(I).Cells(GrdTag_Srno).Value & ""
                C_EQ.RunSqlQueryExecute(eSql, 1, 0, "")
            End If
        Next

        ' loadData2 runs once, after every row has been written and before the form closes.
        loadData2()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets up the form once: fills the Y/N pick list, sizes the form to the screen, builds the
    ''' grid columns, then loads the rows.
    ''' </summary>
    Private Sub frmConfigVoucherCaption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These are the only choices this form adds to the pick list; save and navigation compare
        ' against the same Y and N strings.
        ListYesNo.ListBox1.Items.Add("Y")
        ListYesNo.ListBox1.Items.Add("N")

        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Voucher Caption Configuration"


        ' A ColumnCount of 6 creates columns 0 to 5. Only five are named, so the SrNo column has
        ' no header name.
        KpGridW1.Grid.ColumnCount = GrdColumn
        KpGridW1.Grid.Columns(GrdTag_DefaultName).Name = "Default Name"
        KpGridW1.Grid.Columns(GrdTag_YesNo).Name = "Change Caption"
        KpGridW1.Grid.Columns(GrdTag_FullName).Name = "Full Name"
        KpGridW1.Grid.Columns(GrdTag_ShortName).Name = "Short Name"
        KpGridW1.Grid.Columns(GrdTag_VchType).Name = "Vch Type"
        KpGridW1.Grid.Columns(GrdTag_DefaultName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_YesNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_FullName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ShortName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_VchType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Width = 805
        KpGridW1.Grid.Columns(GrdTag_DefaultName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_YesNo).Width = 120
        KpGridW1.Grid.Columns(GrdTag_FullName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_ShortName).Width = 200
        KpGridW1.Grid.Columns(GrdTag_VchType).Width = 90
        KpGridW1.Grid.Columns(GrdTag_Srno).Width = 90
        ' VchType and SrNo stay hidden. The navigation handlers look only for visible cells, so
        ' from Short Name there is no next column and Enter moves to the next row.
        KpGridW1.Grid.Columns(GrdTag_VchType).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Srno).Visible = False
        ' Placeholder rows: loadData writes straight into Rows(cnt) without adding rows, so this
        ' count caps how many captions can be loaded. loadData trims it to the real count
        ' afterwards.
        KpGridW1.Grid.RowCount = 100



        ' Must follow the column setup above, since loadData addresses cells by these indexes.
        loadData()

    End Sub

    ''' <summary>
    ''' Whenever a grid cell takes focus, both floating editors are hidden. Text in KpTextBox1 that
    ''' was not confirmed with Enter is therefore dropped, never written to the cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        KpTextBox1.Visible = False
        ListYesNo.Visible = False
    End Sub

    ''' <summary>
    ''' Pairs with the Silver set on focus, so the selected cell is highlighted only while the grid
    ''' has focus.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' Handles Enter pressed in the grid itself. An empty Full Name or Short Name cell in a Y row
    ''' opens the text box editor over that cell; any other Enter moves the current cell as traced
    ''' below.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FullName And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FullName).Value = "" And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = "Y" Then
            KpTextBox1.TextBox1.Text = ""
            KpTextBox1.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle gives the cell's bounds inside the grid, so the grid's own
            ' Left and Top are added to place the text box over the cell in form coordinates. The
            ' box takes the cell's width.
            KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpTextBox1.Visible = True
            KpTextBox1.Focus()
            KpTextBox1.TextBox1.Text = ""
            KpTextBox1.TextBox1.SelectionStart = 1
            ' A space followed by a backspace is queued to the now-focused text box, so it starts
            ' with empty text after receiving keystrokes.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            ' EnterKey_NotValid is a shared flag, set each time this form opens or confirms an
            ' editor.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortName And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ShortName).Value = "" And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = "Y" Then
            KpTextBox1.TextBox1.Text = ""
            KpTextBox1.TextBox1.SelectionStart = 1
            KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpTextBox1.Visible = True
            KpTextBox1.Focus()
            KpTextBox1.TextBox1.Text = ""
            KpTextBox1.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            EnterKey_NotValid = True
        Else
            Dim tmpColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' KpColIndex holds the first visible column right of
            ' the current one, or the current column when none is found. Columns 4 and 5 are
            ' hidden, so from column 3 it stays 3.
            Dim KpColIndex As Integer = tmpColIndex, i1 As Integer = 0
            For i1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1).Visible = True Then
                    KpColIndex = i1
                    Exit For
                End If
            Next i1
            ' Only Enter moves the cell. With six columns no index reaches 75, so the test reduces
            ' to whether a visible column exists to the right. Enter on Change Caption (1) in a Y
            ' row moves to Full Name (2). In an N row, or from Short Name (3), it moves to column
            ' 1 of the next row, and on the last row focus goes to Save.
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> KpColIndex And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 75 Or KpColIndex > 75 Then
                    If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = "Y" Then
                        ' After Exit For, i1 equals KpColIndex, so this is the next visible
                        ' column; the branch is only entered when such a column was found.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(i1)
                        KpGridW1.Focus()
                    Else
                        ' An N row skips its name columns, because they cannot be edited while the
                        ' row is N.
                        If KpGridW1.Grid.CurrentCell.RowIndex <> KpGridW1.Grid.RowCount - 1 Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                            KpGridW1.Focus()
                        Else
                            cmdSave.Focus()
                        End If
                    End If
                Else
                    If KpGridW1.Grid.CurrentCell.RowIndex <> KpGridW1.Grid.RowCount - 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                        KpGridW1.Focus()
                    Else
                        cmdSave.Focus()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns a typed character into an editor opened over the current cell and seeded with that
    ''' character. Tab, Enter and Escape are ignored here; Enter is handled in RowColEnter. Any
    ''' runtime error jumps to ErrHand, and the key is dropped without a message.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        On Error GoTo ErrHand
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub
        ' The Change Caption column opens the Y/N list in every row. e.Handled stops the grid from
        ' taking the character itself, and both shared flags are set before the list gets focus.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_YesNo Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.Handled = True
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ' The typed character goes into the list's text box with the caret after it, so typing
            ' N opens the list already holding N.
            ListYesNo.TextBox1.Text = e.KeyChar
            ListYesNo.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FullName And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = "Y" Then
            KpTextBox1.TextBox1.Text = ""
            KpTextBox1.TextBox1.SelectionStart = 1
            KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpTextBox1.Visible = True
            KpTextBox1.Focus()
            KpTextBox1.TextBox1.Text = e.KeyChar
            KpTextBox1.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortName And KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = "Y" Then
            KpTextBox1.TextBox1.Text = ""
            KpTextBox1.TextBox1.SelectionStart = 1
            KpTextBox1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            KpTextBox1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            KpTextBox1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            KpTextBox1.Visible = True
            KpTextBox1.Focus()
            KpTextBox1.TextBox1.Text = e.KeyChar
            KpTextBox1.TextBox1.SelectionStart = 1
            Exit Sub
        End If
' ErrHand is also reached by falling through when no branch matched, ending the handler with no
' action.
ErrHand:
    End Sub
    ''' <summary>
    ''' Confirms the text box edit on Enter: writes its text into the current name cell, keeps the
    ''' Enter from reaching anything else, then moves on. Escape returns at once, leaving the box
    ''' open and the cell unchanged; other keys are left to the text box.
    ''' </summary>
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox1.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        ' Same next-visible-column search as in RowColEnter. From Full Name (2) it finds Short
        ' Name (3); from Short Name it finds nothing, so KpColIndex stays 3.
        Dim tmpColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim KpColIndex As Integer = tmpColIndex, i1 As Integer = 0
        For i1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1).Visible = True Then
                KpColIndex = i1
                Exit For
            End If
        Next
        If e.KeyCode = Keys.Enter Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_FullName Then
                ' The content is not checked, so an empty box writes an empty name, which save
                ' stores as ''.
                KpGridW1.Grid.CurrentCell.Value = KpTextBox1.TextBox1.Text
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ShortName Then
                KpGridW1.Grid.CurrentCell.Value = KpTextBox1.TextBox1.Text
            End If

            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' As in RowColEnter, the 75 tests never hold with six columns. From Full Name this
            ' moves to Short Name in the same row; from Short Name it moves to column 1 of the
            ' next row, or to Save on the last row. There is no Y test here because the box only
            ' opens in Y rows.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> KpColIndex And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 75 Or KpColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(i1)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.RowIndex <> KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
            ' Reached only after the same-row move, because the next-row and Save paths return
            ' first.
            KpTextBox1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Enter in the Y/N list stores the chosen item in the Change Caption cell and hides the list.
    ''' It neither restores defaults nor moves the current cell; ListYesNo_Validated does both.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim tmpColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim KpColIndex As Integer = tmpColIndex, i1 As Integer = 0
            For i1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1).Visible = True Then
                    KpColIndex = i1
                    Exit For
                End If
            Next
            EnterKey_GridList = True
            EnterKey_NotValid = True
            ' The value comes from ListBox1.Text, not from what was typed into TextBox1; TextBox1
            ' is overwritten with it first.
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = ListYesNo.TextBox1.Text
            ' DoEvents on both sides of the hide lets pending window messages, such as repaints,
            ' run before and after the list disappears.
            Application.DoEvents()
            ListYesNo.Visible = False
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Runs once the list has passed validation. It stores the chosen value again, puts default
    ''' captions into the row when N is chosen, then moves the current cell. Because the cell is
    ''' rewritten here as well, it ends with the list's value whether the user pressed Enter or left
    ''' the list another way.
    ''' </summary>
    Private Sub ListYesNo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Validated
        Dim tmpColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim KpColIndex As Integer = tmpColIndex, i1 As Integer = 0
        For i1 = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i1).Visible = True Then
                KpColIndex = i1
                Exit For
            End If
        Next
        EnterKey_GridList = True
        EnterKey_NotValid = True
        ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = ListYesNo.TextBox1.Text
        Dim I As Integer = KpGridW1.Grid.CurrentRow.Index
        ' Only the screen changes here; the defaults reach the table when cmdSave_Click writes N
        ' rows. For example, choosing N on a row with VchType 9 sets Sales and Sale. This table
        ' duplicates the one in cmdSave_Click.
        If KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_YesNo).Value = "N" Then
            If KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 26 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Sale Quotation"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "SlQt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 12 And KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Srno).Value = 2 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Open Sales Order"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "OPSO"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 12 And KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Srno).Value = 3 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Sale Order"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "SlOd"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 11 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Delivery Note"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "MtIs"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 9 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Sales"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Sale"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 3 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Sale Return"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "SlRt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 27 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Purchase Quotation"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "PrQt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 13 And KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Srno).Value = 8 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Open Purchase Order"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "OPPO"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 13 And KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Srno).Value = 9 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Purchase Order"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "PuOd"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 4 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Material Receipt Note"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "MtRc"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 39 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Job Work Transfer"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "JWT"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 2 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Purchase"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Purc"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 10 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Purchase Return"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "PrRt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 32 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Purchase Requisition"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "PrRq"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 14 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Receipt"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Rcpt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 19 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Payment"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Pymt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 16 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Journal"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Jrnl"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 15 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Contra"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Cntr"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 17 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Debit Note"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "DrNt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 18 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Credit Note"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "CrNt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 5 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Stock Transfer"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "StTf"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 8 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Stock Journal"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Sjrl"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 6 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Production"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Prod"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 7 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Unassemble"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "UnAs"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 36 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Stock Verification"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "PhyS"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 35 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Packing List"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Pkng"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 28 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Gate Pass In"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "GtIn"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 29 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Gate Pass Out"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "GtOt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 33 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "QC Material In"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Qcin"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 34 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "QC Material Out"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "QcOt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 31 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Indent"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "Indt"
            ElseIf KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_VchType).Value = 30 Then
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_FullName).Value = "Work Order"
                KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_ShortName).Value = "WkOd"
            End If
        End If

        ' With six columns no index reaches 85, so this reduces to the same test as in
        ' RowColEnter. Choosing Y moves to Full Name in the same row so the caption can be typed.
        ' Choosing N moves to column 1 of the next row, or to Save on the last row.
        If Not KpGridW1.Grid.CurrentCell.ColumnIndex = KpColIndex And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85 Or KpColIndex > 85 Then
            If KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_YesNo).Value = "Y" Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index).Cells(i1)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.RowIndex <> KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                    KpGridW1.Focus()
                    Exit Sub
                Else
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
        Else
            If KpGridW1.Grid.CurrentCell.RowIndex <> KpGridW1.Grid.RowCount - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows.Item(KpGridW1.Grid.CurrentRow.Index + 1).Cells(1)
                KpGridW1.Focus()
                Exit Sub
            Else
                cmdSave.Focus()
                Exit Sub
            End If
        End If
        ' Reached only after the move within a Y row; the other paths return before the list is
        ' hidden here.
        Application.DoEvents()
        ListYesNo.Visible = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Fills the grid from VchMasterCaption rows with MasterType 21 in SrNo order, showing only
    ''' voucher types that the current edition and configuration enable. cnt counts the rows shown
    ''' and is the next grid row to write, so skipped records leave no gaps.
    ''' </summary>
    Private Sub loadData()

        Dim rs As Recordset
        rs = New ADODB.Recordset
        Dim SSQL As String = ""
        SSQL = "Select  Vchtype,MasterType,SrNo,DefaultName,B1,FullName,ShortName from VchMasterCaption where  MasterType=21 order by SrNo "
        Dim cnt As Integer = 0
        rs = C_EQ.RunSqlQueryReturn(SSQL, 1)
        Do While Not rs.EOF
            ' Each test compares an edition constant with CurrentEdition, so X_Edition <=
            ' CurrentEdition means the current edition is at or above X; some types also need
            ' configuration switches. A failing test jumps to NextRec, which skips the grid write
            ' and only advances the recordset. For example, Gate Pass In (28) is shown only when
            ' ERP_Edition <= CurrentEdition and EnableGatePassSystem is True. A record that
            ' matches no branch is shown.
            If (rs.Fields("Vchtype").Value = 26) Then
                If Not ((STANDARD_Edition <= CurrentEdition) And (ConfInventoryVij.EnableSalePurcQuotation = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 12 And rs.Fields("SrNo").Value = 2) Then
                GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 12 And rs.Fields("SrNo").Value = 3) Then
                If Not ((STANDARD_Edition <= CurrentEdition) And (ConfInventoryVij.EnableSalePurOrder = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 11) Then
                If Not (STANDARD_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 9) Then
                If Not ((NANO_Edition <= CurrentEdition) And (ConfUserControl.TransactionDetails.Sales = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 3) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 27) Then
                If Not ((STANDARD_Edition <= CurrentEdition) And (ConfInventoryVij.EnablePurcQuotation = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 13 And rs.Fields("SrNo").Value = 8) Then
                GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 13 And rs.Fields("SrNo").Value = 9) Then
                If Not ((STANDARD_Edition <= CurrentEdition) And (ConfInventoryVij.EnablePurcOrder = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 4) Then
                If Not (STANDARD_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 39) AndAlso (STANDARD_Edition <= CurrentEdition) Then
                If Not ((ConfInventoryVij.EnableJobWorkOutSite = True) And (ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOutDirectTransfer = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 2) Then
                If Not ((Basic_Edition <= CurrentEdition) And (ConfUserControl.TransactionDetails.Purchase = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 10) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 32) Then
                If Not (ERP_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 14) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 19) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 16) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 15) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 17) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 18) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 5) Then
                If Not (Basic_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 8) Then
                If Not (NANO_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 6) Then
                If Not ((STANDARD_Edition <= CurrentEdition) And (ConfInventoryVij.EnableManufactureFeatures = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 7) Then
                If Not ((STANDARD_Edition <= CurrentEdition) And (ConfInventoryVij.EnableManufactureFeatures = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 36) Then
                If Not (STANDARD_Edition <= CurrentEdition) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 35) Then
                If Not ((STANDARD_Edition <= CurrentEdition) And (ConfInventoryVij.EnablePackingList = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 28) Then
                If Not ((ERP_Edition <= CurrentEdition) And (ConfInventoryVij.EnableGatePassSystem = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 29) Then
                If Not ((ERP_Edition <= CurrentEdition) And (ConfInventoryVij.EnableGatePassSystem = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 33) Then
                If Not ((ERP_Edition <= CurrentEdition) And (ConfInventoryVij.EnableQtySystem = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 34) Then
                If Not ((ERP_Edition <= CurrentEdition) And (ConfInventoryVij.EnableQtySystem = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 31) Then
                If Not ((ERP_Edition <= CurrentEdition) And (ConfInventoryVij.EnableIndent = True)) Then GoTo NextRec
            ElseIf (rs.Fields("Vchtype").Value = 30) Then
                If Not ((ERP_Edition <= CurrentEdition) And (ConfInventoryVij.EnableWorkOrder = True) And (ConfInventoryVij.EnableManufactureFeatures = True)) Then GoTo NextRec
            End If

            ' Writes by index into the placeholder rows made in Load. B1 passes through
            ' MasterTrueFalse2YesNo for the Change Caption column, whose value save and the
            ' editors compare with Y and N.
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_DefaultName).Value = rs.Fields("DefaultName").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_YesNo).Value = MasterTrueFalse2YesNo(rs.Fields("B1").Value)
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_FullName).Value = rs.Fields("FullName").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_ShortName).Value = rs.Fields("ShortName").Value
            ' Type and serial number go into hidden columns. Save uses SrNo as the key, and the
            ' default tables use both.
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_VchType).Value = rs.Fields("Vchtype").Value
            KpGridW1.Grid.Rows(cnt).Cells(GrdTag_Srno).Value = rs.Fields("SrNo").Value
            cnt = cnt + 1
NextRec:
            rs.MoveNext()
        Loop
        rs.Close()
        ' Trims the 100 placeholder rows down to those filled; with 7 records shown, RowCount
        ' becomes 7.
        KpGridW1.Grid.RowCount = cnt
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            ' Row headers show 1-based numbers, so row 0 is labelled 1.
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            ' Greys the Default Name column, which no handler here edits; setting it on every pass
            ' has the same effect as setting it once.
            KpGridW1.Grid.Columns(GrdTag_DefaultName).DefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        Next

        ' Starts on the Change Caption cell of the first row. This needs at least one shown row,
        ' since with none Rows(0) does not exist.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(1)
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Closes at once, without the Escape prompt and without saving.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
End Class
