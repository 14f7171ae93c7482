''' <summary>
''' Edits the multi-price-list settings for either sales or purchases, depending on
''' ApplySalePriceList, by reading and writing fields of the shared
''' ConfInventoryVij.udtInvPriceModeConfigDet structure. Load copies the chosen side's option, line
''' count, Yes/No flags and line names into the controls, and any change to the line count resizes
''' the grid and refills it. Price names are typed into a floating txtPriceName box that a key press
''' places over the current grid cell and that Enter commits. Saving checks for a nonzero count,
''' writes every control back into the same structure and closes the form.
''' </summary>
Public Class frmConfigMultiPrice
    ''' <summary>
    ''' Must be set before the form loads, because Load, the line-count handler and save all branch
    ''' on it: True selects the Sale* fields and False the Pur* fields.
    ''' </summary>
    Public ApplySalePriceList As Boolean

    Public Sub New()
        InitializeComponent()
        ' Attached when the form is built, so Enter navigation in the grid works from the first
        ' key press.
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
    End Sub

    Private Sub frmConfigMultiPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Ctrl+S, Alt+S and F2 run the same path as the Save button, including its zero-count
        ' check.
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigMultiPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of these items fixes their index (0 Voucher Wise, 1 Item Wise, 2 User Wise),
        ' and that index is what is stored as MultiPriceOption, so reordering them would change
        ' the meaning of saved values.
        txtPriceList.ListBox1.Items.Clear()
        txtPriceList.ListBox1.Items.Add("Voucher Wise")
        txtPriceList.ListBox1.Items.Add("Item Wise")
        txtPriceList.ListBox1.Items.Add("User Wise")
        txtPriceList.ListBox1.SelectedIndex = 0
        txtPriceList.TextBox1.Text = "Voucher Wise"


        Me.Top = 300
        Me.Left = 350
        KpGridW1.Width = 405
        KpGridW1.Grid.ColumnCount = 1
        KpGridW1.Grid.Columns(0).Width = 295
        KpGridW1.Grid.Columns(0).Name = "Price List Name"

        Dim udtConfigMisc3 As udtConfigMisc3
        udtConfigMisc3 = LoadConfigMiscInfo3(7)


        If ApplySalePriceList = True Then
            ' The control is selected by its stored index, and then the list text is copied into
            ' TextBox1 so the visible text matches that selection.
            txtPriceList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption
            txtPriceList.TextBox1.Text = txtPriceList.ListBox1.Text
            txtNoPriceLines.TextBox1.Text = ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLines
            txtUpdateSelectedPriceInMaster.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterSales)
            ' The grid gets one row per configured price line, and Val turns blank or non-numeric
            ' text into 0 rows.
            Me.KpGridW1.Grid.RowCount = Val(txtNoPriceLines.TextBox1.Text)

            Label7.Text = "Specify Default Price list for Sales"
            KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPriceModeConfigDet.MaintainSaleDefaultMultiPrice)
        Else

            txtPriceList.ListBox1.SelectedIndex = ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption
            txtPriceList.TextBox1.Text = txtPriceList.ListBox1.Text

            txtNoPriceLines.TextBox1.Text = ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLines
            txtUpdateSelectedPriceInMaster.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterPurchase)
            Me.KpGridW1.Grid.RowCount = Val(txtNoPriceLines.TextBox1.Text)

            Label7.Text = "Specify Default Price list for Purchase"
            KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(ConfInventoryVij.udtInvPriceModeConfigDet.MaintainPurcDefaultMultiPrice)
        End If

    End Sub

    Private Sub txtNoPriceLines_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoPriceLines.Text_Change
        Dim counter1 As Integer
        Dim counter2 As Integer
        ' A count of zero hides the grid entirely, because there are no names to edit.
        If Val(txtNoPriceLines.TextBox1.Text) = 0 Then
            KpGridW1.Visible = False
        Else
            KpGridW1.Visible = True
        End If

        ' The count is clamped to 0..24, so typing 30 resets the text to 24 and the grid gets 24
        ' rows, which map to name slots 1..24.
        If Val(txtNoPriceLines.TextBox1.Text) > 24 Then
            txtNoPriceLines.TextBox1.Text = 24
        ElseIf Val(txtNoPriceLines.TextBox1.Text) < 0 Then
            txtNoPriceLines.TextBox1.Text = 0
        End If

        ' Pending UI messages are processed on both sides of the row-count change, so the grid
        ' finishes its resize before rows are numbered and filled.
        Application.DoEvents()
        KpGridW1.Grid.RowCount = Val(txtNoPriceLines.TextBox1.Text)
        Application.DoEvents()

        ' Row headers are numbered from 1, which matches the name slot each row uses (row index 0
        ' maps to slot 1).
        For Each R1 As DataGridViewRow In Me.KpGridW1.Grid.Rows
            R1.HeaderCell.Value = String.Format("{0}", R1.Index + 1)
        Next

        ' The names are reloaded from the stored configuration every time the count changes, so
        ' names typed into the grid but not yet saved are replaced by the stored ones.
        If ApplySalePriceList = True Then
            For counter1 = 0 To KpGridW1.Grid.RowCount - 1
                KpGridW1.Grid.Rows(counter1).Cells(0).Value = ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(counter1 + 1)
            Next
        Else
            For counter1 = 0 To KpGridW1.Grid.RowCount - 1
                KpGridW1.Grid.Rows(counter1).Cells(0).Value = ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(counter1 + 1)
            Next
        End If


        ' Empty or unset names get a placeholder; for example, row index 2 becomes "Price List 3".
        For counter2 = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(counter2).Cells(0).Value = "" Then
                KpGridW1.Grid.Rows(counter2).Cells(0).Value = "Price List " & counter2 + 1
            End If
        Next
    End Sub


    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Moves the form vertically to the typed value, and text that is not a number gives 0.
        Me.Top = Val(TextBox1.Text)
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Moves the form horizontally in the same way, where text that is not a number gives 0.
        Me.Left = Val(TextBox2.Text)
    End Sub

    Private Sub txtNoCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoPriceLines.Load
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udtConfigMisc3 As udtConfigMisc3
        Dim rs As ADODB.Recordset
        Dim strSQL As String
        Dim counter2 As Integer

        ' A zero count is rejected with the shared frmMsgOk dialog, which is disposed after use,
        ' and focus goes back to the count box without changing anything.
        If Val(txtNoPriceLines.TextBox1.Text) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Sepecify Number Of Price List."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtNoPriceLines.Focus()
            Exit Sub
        End If
        udtConfigMisc3 = New udtConfigMisc3
        strSQL = ""
        strSQL = " "
        rs = New ADODB.Recordset
        If ApplySalePriceList = True Then
            ' Stores the list's selected index rather than its text, matching how Load restores
            ' it.
            ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = txtPriceList.ListBox1.SelectedIndex
            ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLines = Val(txtNoPriceLines.TextBox1.Text)
            ' Slot 0 is always "Default", while grid rows fill slots 1..RowCount, and slots above
            ' RowCount keep whatever they held before.
            ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(0) = "Default"
            For counter2 = 0 To KpGridW1.Grid.RowCount - 1
                ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLineName(counter2 + 1) = KpGridW1.Grid.Rows(counter2).Cells(0).Value
            Next

            ' The Yes/No text is converted back to Boolean, mirroring the MasterTrueFalse2YesNo
            ' conversion done on load.
            ConfInventoryVij.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterSales = MasterYesNo2TrueFalse(txtUpdateSelectedPriceInMaster.TextBox1.Text)
            ConfInventoryVij.udtInvPriceModeConfigDet.MaintainSaleDefaultMultiPrice = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
        Else
            ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = txtPriceList.ListBox1.SelectedIndex
            ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLines = Val(txtNoPriceLines.TextBox1.Text)
            ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(0) = "Default"
            For counter2 = 0 To KpGridW1.Grid.RowCount - 1
                ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLineName(counter2 + 1) = KpGridW1.Grid.Rows(counter2).Cells(0).Value
            Next

            ConfInventoryVij.udtInvPriceModeConfigDet.UpdateSelectedPriceInMasterPurchase = MasterYesNo2TrueFalse(txtUpdateSelectedPriceInMaster.TextBox1.Text)
            ConfInventoryVij.udtInvPriceModeConfigDet.MaintainPurcDefaultMultiPrice = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
        End If
        ' The form closes only after every field has been written into the shared structure.
        Me.Close()
    End Sub


    Private Sub KpGridW1_Grid_CellGotFocus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' While a grid cell has focus, the selection is shown in silver.
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' When the grid cell loses focus, the selection color becomes white so no highlighted cell
        ' is left showing.
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub txtPriceName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPriceName.Load
    End Sub
    Private Sub txtPriceName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPriceName.Text_KeyDown
        Dim counter As Integer
        Dim counter2 As Integer

        counter2 = KpGridW1.Grid.CurrentCell.ColumnIndex
        For counter = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(counter).Visible = True Then
                counter2 = counter
                Exit For
            End If
        Next
        ' Enter commits the editor's text into the current cell, hides and clears the editor, and
        ' returns focus to the grid for the next row.
        If e.KeyCode = Keys.Enter Then
            Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index).Cells(Me.KpGridW1.Grid.CurrentCell.ColumnIndex)
            Me.KpGridW1.Grid.CurrentCell.Value = txtPriceName.TextBox1.Text

            Me.txtPriceName.Visible = False
            Me.KpGridW1.Focus()
            txtPriceName.TextBox1.Text = ""
            Application.DoEvents()
            If e.KeyCode = Keys.Enter And ((KpGridW1.Grid.RowCount - 1) = (KpGridW1.Grid.CurrentRow.Index)) Then
                Exit Sub
            Else
                KpGridW1.Focus()
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) never open the editor, so Enter stays free for the row navigation
        ' in KpGridW1_RowColEnter.
        If Asc(e.KeyChar) = 9 Then
        ElseIf Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        Else
            ' Any other key in the name column opens the floating editor over the current cell,
            ' placed by adding the grid's own offset to the cell rectangle, and seeded with the
            ' typed character with the caret after it so that first keystroke is not lost.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                Me.txtPriceName.TextBox1.Text = ""
                Me.txtPriceName.TextBox1.SelectionStart = 1
                Me.txtPriceName.Left = KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtPriceName.Top = KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtPriceName.Width = KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtPriceName.Visible = True
                Me.txtPriceName.Focus()
                Me.txtPriceName.TextBox1.Text = e.KeyChar
                Me.txtPriceName.TextBox1.SelectionStart = 1

            Else
            End If
        End If
    End Sub

    ' Enter steps down the price-name column; after the last row it goes to Ok.
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The check for a current cell guards against a grid with no rows, such as one with a
        ' count of zero.
        If e.KeyCode <> Keys.Enter Or KpGridW1.Grid.CurrentCell Is Nothing Then Exit Sub
        ' Marking the key as handled stops the grid's own default Enter behavior, so only the move
        ' below happens.
        e.Handled = True
        ' On the last row, focus moves to Save instead of wrapping back to the first row.
        If KpGridW1.Grid.CurrentCell.RowIndex + 1 < KpGridW1.Grid.RowCount Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex + 1).Cells(0)
        Else
            cmdSave.Focus()
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    Private Sub txtPriceList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPriceList.Load
    End Sub
End Class
