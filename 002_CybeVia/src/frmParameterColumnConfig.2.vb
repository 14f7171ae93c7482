' The form picks one of up to five parameters and builds a two-column Value/Caption grid
' (KpGridW1) for it, which is then saved as a column configuration. Load fills KpListDefault1 with
' parameter captions, taken either from the global inventory settings (when GrpCode is -1) or from
' P1 through P5, and calls LoadConfig if ParamColumnConfig already holds a row for GrpCode.
' Button7 maps the chosen caption to a parameter number in TempParamNO and sizes the grid from
' txtRowCount. RowColEnter then drives in-grid editing through the overlay editors
' txtPara5Predine1 and txtCaption, and through the picker frmParameterPreDefine. F2 moves the user
' through these steps in order, depending on which control has focus.
Partial Class frmParameterColumnConfig
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Escape asks for confirmation before closing. F2 runs the next step for the focused control:
    ''' from the list or row count it builds the grid, from KpGridW1 it calls Button1, and from
    ''' KpGridV2 it saves. Ctrl+S or Alt+S saves from anywhere on the form.
    ''' </summary>
    Private Sub frmParameterColumnConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' frmMsgYesNo reports its answer through this shared flag, so it is reset first;
            ' otherwise a 1 left by an earlier dialog would close this form without asking.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance after ShowDialog means the next reference to
            ' frmMsgYesNo gets a fresh form.
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F2 And (ActiveControl.Name = "KpListDefault1" Or ActiveControl.Name = "txtRowCount") Then
            Call Button7_Click(sender, e)

        ElseIf e.KeyCode = Keys.F2 And ActiveControl.Name = "KpGridW1" Then
            Call Button1_Click(sender, e)

        ElseIf e.KeyCode = Keys.F2 And ActiveControl.Name = "KpGridV2" Then
            ' Keyboard saves honour the button's Enabled state, so a shortcut cannot save while
            ' the button is disabled.
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            Call cmdSave_Click(sender, e)

        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmParameterColumnConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KpBackScreen1.frm = Me
        ' The form fills the screen width and sits at Top 22, leaving 112 pixels of height for the
        ' surrounding frame.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpListDefault1.ListBox1.Items.Clear()
        txtPara5Predine1.ListParameterGrpCode_CodeAllocate = GrpCode
        ' With GrpCode -1, captions come from the global settings. A parameter is listed only when
        ' its Predefine flag is 1 and its index is below NumberofParameter. Example:
        ' NumberofParameter = 3 and Predefine2 = 0 lists only captions 1 and 3, in that order.
        If GrpCode = -1 Then
            For i As Integer = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                If i = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then
                    KpListDefault1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1)
                End If
                If i = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then
                    KpListDefault1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2)
                End If
                If i = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then
                    KpListDefault1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3)
                End If
                If i = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then
                    KpListDefault1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4)
                End If
                If i = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then
                    KpListDefault1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5)
                End If
            Next
        Else
            ' Otherwise P1 through P5 are used, up to ParameterNo of them, and entries equal to
            ' Nothing are skipped. The list can therefore be shorter than ParameterNo.
            For i As Integer = 0 To ParameterNo - 1
                If i = 0 And P1 <> Nothing Then KpListDefault1.ListBox1.Items.Add(P1)
                If i = 1 And P2 <> Nothing Then KpListDefault1.ListBox1.Items.Add(P2)
                If i = 2 And P3 <> Nothing Then KpListDefault1.ListBox1.Items.Add(P3)
                If i = 3 And P4 <> Nothing Then KpListDefault1.ListBox1.Items.Add(P4)
                If i = 4 And P5 <> Nothing Then KpListDefault1.ListBox1.Items.Add(P5)
            Next i

        End If

        ' Selecting the first item and copying it into TextBox1 sets a default parameter. F2 or
        ' Button7 can then work without the user picking one first.
        If KpListDefault1.ListBox1.Items.Count > 0 Then
            KpListDefault1.ListBox1.SelectedIndex = 0
            KpListDefault1.TextBox1.Text = KpListDefault1.ListBox1.Text
        End If
        KpListDefault1.Focus()

        Dim rsVouNo As New ADODB.Recordset
        ' GrpCode is concatenated directly into the query. An existing row for this code and type
        ' makes LoadConfig fill the form with the saved configuration.
        rsVouNo = C_EQ.RunSqlQueryReturn("select Code from ParamColumnConfig where type='Parameter_Columnar' and Code=" & GrpCode & "", 1)
        If rsVouNo.RecordCount > 0 Then LoadConfig()

    End Sub

    ''' <summary>
    ''' Points the overlay list txtPara5Predine1 at the parameter whose caption matches the typed
    ''' text. The first match wins, so duplicate captions resolve to the lower parameter number.
    ''' Text that matches no caption leaves the previous ListLoadType unchanged.
    ''' </summary>
    Private Sub KpListDefault1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Text_Change
        If GrpCode = -1 Then
            If KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter1
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter2
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter3
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter4
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter5
            End If
        Else
            If KpListDefault1.TextBox1.Text = P1 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter1
            ElseIf KpListDefault1.TextBox1.Text = P2 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter2
            ElseIf KpListDefault1.TextBox1.Text = P3 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter3
            ElseIf KpListDefault1.TextBox1.Text = P4 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter4
            ElseIf KpListDefault1.TextBox1.Text = P5 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter5
            End If
        End If

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' TempParamNO is reset to 0 so that text matching no caption leaves no parameter number
        ' from an earlier click.
        TempParamNO = 0
        If GrpCode = -1 Then
            If KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter1
                TempParamNO = 1
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter2
                TempParamNO = 2
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter3
                TempParamNO = 3
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter4
                TempParamNO = 4
            ElseIf KpListDefault1.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter5
                TempParamNO = 5
            End If
        Else
            If KpListDefault1.TextBox1.Text = P1 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter1
                TempParamNO = 1
            ElseIf KpListDefault1.TextBox1.Text = P2 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter2
                TempParamNO = 2
            ElseIf KpListDefault1.TextBox1.Text = P3 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter3
                TempParamNO = 3
            ElseIf KpListDefault1.TextBox1.Text = P4 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter4
                TempParamNO = 4
            ElseIf KpListDefault1.TextBox1.Text = P5 Then
                txtPara5Predine1.ListLoadType = ListLoadType.Parameter5
                TempParamNO = 5
            End If
        End If

        ' The grid is rebuilt on every click. Columns are redefined and the row count is
        ' reapplied, so rows entered earlier are replaced.
        KpGridW1.Visible = True
        Button1.Visible = True

        KpGridW1.Grid.ColumnCount = 2
        KpGridW1.Grid.Columns(0).Name = "Value"
        KpGridW1.Grid.Columns(1).Name = "Caption"

        KpGridW1.Width = 485
        KpGridW1.Grid.Columns(0).Width = 200
        KpGridW1.Grid.Columns(1).Width = 200

        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        ' Val reads the leading number from the text: "3abc" gives 3, and non-numeric text gives 0
        ' rows. k keeps this count so RowColEnter can tell when the cursor is on the last row.
        KpGridW1.Grid.RowCount = Val(txtRowCount.TextBox1.Text)
        k = KpGridW1.Grid.RowCount
        Dim row As DataGridViewRow
        ' Row headers show 1-based numbers: row index 0 is labelled "1".
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Hides both overlay editors once the grid takes focus back, so an editor left over from a
    ''' previous cell does not stay on screen.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtPara5Predine1.Visible = False
        txtCaption.Visible = False


    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Handles keys inside KpGridW1. F3 or Alt+C opens the picker, Enter on an empty cell opens an
    ''' overlay editor, and any other key that reaches here advances the current cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        ' Because And binds tighter than Or, this reads as column 0 and (F3 or (C with Alt)). The
        ' picker returns its choice through GlobalConstant.Master_F3. That value is cleared before
        ' and after, so a cancelled picker writes an empty string into both cells.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            GlobalConstant.Master_F3 = ""
            frmParameterPreDefine.ParaMasterGrpCode = GrpCode
            ' ParameterSrno is set only for TempParamNO 1 to 5. With 0 (no matching caption), the
            ' picker keeps whatever value it already had.
            If TempParamNO = 1 Then frmParameterPreDefine.ParameterSrno = 1
            If TempParamNO = 2 Then frmParameterPreDefine.ParameterSrno = 2
            If TempParamNO = 3 Then frmParameterPreDefine.ParameterSrno = 3
            If TempParamNO = 4 Then frmParameterPreDefine.ParameterSrno = 4
            If TempParamNO = 5 Then frmParameterPreDefine.ParameterSrno = 5

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = GlobalConstant.Master_F3
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            Application.DoEvents()
        End If

        'Prefix
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then


            txtPara5Predine1.BringToFront()
            txtPara5Predine1.TextBox1.Text = ""
            txtPara5Predine1.TextBox1.SelectionStart = 1
            txtPara5Predine1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtPara5Predine1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtPara5Predine1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ' Rows after the first pass the previous row's value to the editor through
            ' TextGridListName.
            If KpGridW1.Grid.CurrentCell.RowIndex > 0 Then txtPara5Predine1.TextGridListName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(0).Value
            txtPara5Predine1.Visible = True
            txtPara5Predine1.Focus()


            txtPara5Predine1.TextBox1.Text = ""
            txtPara5Predine1.TextBox1.SelectionStart = 1
            ' On the first row, with list items present, typing and then erasing a space leaves
            ' the text empty but still triggers the control's handling of a text change.
            If txtPara5Predine1.ListBox1.Items.Count > 0 And KpGridW1.Grid.CurrentCell.RowIndex = 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")

            ElseIf KpGridW1.Grid.CurrentCell.RowIndex > 0 Then
                txtPara5Predine1.TextGridListName = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(0).Value
            End If
            ' Leaving here keeps the navigation below from moving the current cell away from the
            ' open editor.
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If

        'Caption
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "" Then
            txtCaption.TextBox1.Text = ""
            txtCaption.TextBox1.SelectionStart = 1
            txtCaption.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtCaption.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtCaption.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtCaption.Visible = True
            txtCaption.Focus()
            txtCaption.TextBox1.Text = ""
            txtCaption.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
            Exit Sub
        End If

        ' Moves the cursor for any other key. Row indexes run from 0 to k-1, so the first test is
        ' always true in column 0, and the cursor steps right to Caption. From Caption it goes to
        ' the next row's Value, and on the last row focus moves to Button1. Example with k = 3:
        ' row 2, column 1 focuses Button1.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 And KpGridW1.Grid.CurrentCell.RowIndex <> k Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        Else
            Button1.Focus()
        End If
    End Sub


End Class
