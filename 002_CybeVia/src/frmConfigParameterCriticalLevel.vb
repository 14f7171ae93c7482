' Edits the minimum, reorder and maximum quantity levels of one item for each combination of up to
' five item parameters and an optional MC, kept in the ParamCriticalLevel table. Confirming an
' item name checks that the item has parameters and shows and captions only the configured
' parameter columns. The down button then fills the grid from the saved levels or, when there are
' none, from the item's parameter combinations in itemparameterdetails. Cells are edited through
' overlay input controls placed over the current cell: a keypress or Enter on the grid opens the
' matching overlay, and that overlay's Enter handler writes the value back and moves to the next
' visible column. Add and modify dialogs return names through the shared Master_F3 and Master_AltM
' values, and the group code and parameter configuration held in form fields decide which lists
' and length limits apply. Save deletes the item's rows, reinserts every filled grid row and
' resets the form.
Imports GALRAZO

Public Class frmConfigParameterCriticalLevel
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String

    ''' <summary>
    ''' Parameter configuration for the selected item's group, or the global one when ItemGrpCode is
    ''' -1. It is loaded in txtItemName_Text_Validate and again in cmdTab1Down_Click. The key
    ''' handlers read its Predefine1 to Predefine5 flags (1 opens the predefined list, 0 opens free
    ''' text) and its ParaMaxChr1 to ParaMaxChr5 length limits.
    ''' </summary>
    Dim ConfigParam As ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' Parameter group code of the selected item, or -1 when the group uses the global
    ''' configuration. It is passed to every parameter name lookup and to frmParameterPreDefine, so
    ''' values are looked up in the same group the configuration came from.
    ''' </summary>
    Dim ItemGrpCode As Long

    ''' <summary>
    ''' Set from ConfigParam.SrNo, the number of configured parameters, when the grid is loaded.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5

    ''' <summary>
    ''' Grid column indices. The parameter columns occupy 0 to 4 in order, so GrdTag_Param1 + i in
    ''' the validation loop and the 0 to 4 loop in cmdSave_Click depend on them staying consecutive
    ''' from 0.
    ''' </summary>
    Dim GrdTag_Param1 As Integer = 0
    Dim GrdTag_Param2 As Integer = 1
    Dim GrdTag_Param3 As Integer = 2
    Dim GrdTag_Param4 As Integer = 3
    Dim GrdTag_Param5 As Integer = 4

    ''' <summary>
    ''' The MC column is visible only when the inventory settings ask for MC-wise critical levels
    ''' (see the Load handler). Every Enter path skips hidden columns, so this setting decides where
    ''' Enter goes after the parameter columns.
    ''' </summary>
    Dim GrdTag_MC As Integer = 5

    ''' <summary>
    ''' The three level columns hold quantities formatted to two decimals. They must stay after MC
    ''' with MaxLevel last, because txtNumber_Text_KeyDown treats MaxLevel as the end of a row.
    ''' </summary>
    Dim GrdTag_MinLevel As Integer = 6
    Dim GrdTag_ReorderLevel As Integer = 7
    Dim GrdTag_MaxLevel As Integer = 8

    ''' <summary>
    ''' Total column count. It sizes the grid in the Load handler, and cmdSave_Click uses it to
    ''' decide whether a row holds any value. With indices 0 to 8 above, it must be 9.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 9

    Public Sub New()
        InitializeComponent()
        ' cmdSave_Click has no Handles clause, so this AddHandler is what connects the Save button
        ' to it. The form's key handler calls cmdSave_Click directly for the keyboard shortcuts.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    ''' <summary>
    ''' Escape asks for confirmation before closing the form. Ctrl+S, Alt+S and F2 save, but only
    ''' while the Save button is enabled.
    ''' </summary>
    Private Sub frmConfigParameterCriticalLevel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is a shared result slot. It is cleared first so that a value left over
            ' from an earlier dialog cannot be read as a yes; only a value of 1 after the dialog
            ' closes the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' frmMsgYesNo is used through its default instance. Disposing it after each ShowDialog
            ' means the next use builds a fresh dialog, so the image and texts set before showing
            ' it do not carry over.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
            Exit Sub
        End If
        ' When saving is disabled no shortcut below applies, so the check that follows can assume
        ' the Save button is enabled.
        If cmdSave.Enabled = False Then
            Exit Sub
        End If
        If (e.KeyCode = Keys.S And e.Control = True) Or (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Fits the form to the screen and builds the nine grid columns. The grid is left empty and
    ''' disabled until an item is chosen and cmdTab1Down is clicked.
    ''' </summary>
    Private Sub frmConfigParameterCriticalLevel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen
        KpBackScreen1.lblTitle.Text = "Item Parameter Wise Critical Level"

        ' Setting ColumnCount creates tmpGrdIndex plain text columns, and the GrdTag constants are
        ' their indices.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Parameter 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Parameter 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Parameter 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Parameter 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Parameter 5"
        KpGridW1.Grid.Columns(GrdTag_MC).Name = "MC"
        KpGridW1.Grid.Columns(GrdTag_MinLevel).Name = "Minimum Level (Qty.)"
        KpGridW1.Grid.Columns(GrdTag_ReorderLevel).Name = "Reorder Level (Qty.)"
        KpGridW1.Grid.Columns(GrdTag_MaxLevel).Name = "Maximum Level (Qty.)"

        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MC).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MinLevel).Width = 150
        KpGridW1.Grid.Columns(GrdTag_ReorderLevel).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MaxLevel).Width = 150

        ' Parameter and MC cells are left-aligned as text, while the three quantity columns are
        ' right-aligned.
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MinLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ReorderLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MaxLevel).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim ConfInv2 As MasterStuctures.udtConfigMisc3

        ConfInv2 = LoadConfigMiscInfo3(7)

        ' MC visibility is fixed once when the form loads. With MC hidden, Enter goes from the
        ' last visible parameter column straight to Minimum Level.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevelMC = True Then
            KpGridW1.Grid.Columns(GrdTag_MC).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_MC).Visible = False
        End If

        ' With no rows and the grid disabled, the grid accepts input only after cmdTab1Down_Click
        ' sets the row count.
        KpGridW1.Grid.RowCount = 0
        KpGridW1.Enabled = False

        ' Numbers the row headers from 1. No rows exist yet at this point, so cmdTab1Down_Click
        ' numbers them again after filling the grid.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Handles keys on the grid itself. Depending on the column and key, it opens an add or modify
    ''' dialog for MC or for a predefined parameter, opens a lookup overlay on Enter in an empty MC
    ''' or predefined parameter cell, or moves the current cell on Enter. The blocks run in order,
    ''' and each overlay block exits after opening its overlay, so one key opens at most one
    ''' overlay.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' F9 leaves the handler before anything else, including the e.Handled set at the end.
        If e.KeyCode = Keys.F9 Then
            Exit Sub
        End If

        'Create Master New F3 : MC
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC Then
            ' F3 or Alt+C in the MC column opens the MC add dialog, but only while
            ' EnterKey_GridList is False and the user has the add right. The dialog returns the
            ' new name through Master_F3, and an empty value means nothing was added.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) And EnterKey_GridList = False Then
                If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                    Exit Sub
                End If

                ' Master_F3 is cleared before the dialog is shown, so a name left from an earlier
                ' dialog cannot be taken as this result.
                frmMC.Master_F3New = True
                Master_F3 = ""
                frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
                frmMC.ShowDialog(Me)
                frmMC.Dispose()
                If Master_F3 = "" Then
                    Exit Sub
                End If

                ' Writes the new name into the current row's MC cell, then clears both shared
                ' result slots so later handlers start empty.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
        End If

        'MC Modify Alt+M

        'Master Modfiy Via Alt+M : MC
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC Then
            ' Alt+M or Ctrl+M opens the MC master for the name in the cell, converted to its code.
            ' The modified name comes back in Master_AltM; an empty value means cancelled, and the
            ' cell is left as it was.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M))) Then
                If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                    Exit Sub
                End If

                frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
                frmMC.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value, ListLoadType.MC)
                frmMC.ShowDialog(Me)
                frmMC.Dispose()
                If Master_AltM = "" Then
                    Exit Sub
                End If

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Master_AltM
                Master_AltM = ""
            End If
        End If

        ' Enter on an empty MC cell opens the txtMC lookup overlay over the cell. The cell
        ' rectangle is relative to the inner grid, so the wrapper's Left and Top are added to
        ' place the overlay on the form. For example, a cell at 300,40 in a wrapper at 12,80 puts
        ' the overlay at 312,120.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 Then
            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1
            txtMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMC.Visible = True
            txtMC.Focus()

            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1

            ' When the list already has entries, a space and then a backspace are sent. This
            ' leaves the text empty but runs the overlay's own key handling as if the user had
            ' typed. DoEvents lets these queued keys be processed before the handler returns.
            If txtMC.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If


        ' Enter on an empty Param1 cell opens the predefined value overlay only when Param1's flag
        ' is 1. For a free-text parameter the handler falls through to the Enter navigation at the
        ' end and moves right. The next four blocks do the same for Param2 to Param5, each with
        ' its own flag and list type.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            If ConfigParam.Predefine1 = 1 Then 'Predefine Value
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                ' The list is cleared and the list type set to this parameter before the overlay
                ' is shown, so values from another parameter column are not offered. The short
                ' sleep and DoEvents let pending messages be handled before the overlay becomes
                ' visible.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1

                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            If ConfigParam.Predefine2 = 1 Then 'Predefine Value
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1

                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            If ConfigParam.Predefine3 = 1 Then 'Predefine Value
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1

                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            If ConfigParam.Predefine4 = 1 Then 'Predefine Value
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1

                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            If ConfigParam.Predefine5 = 1 Then 'Predefine Value
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1

                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If

        'Create Master New F3
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
            ' In a predefined parameter column, F3 or Alt+C opens frmParameterPreDefine with the
            ' group code, the parameter number (1 here) and that parameter's length limit, so a
            ' new value can be added to its list. A non-empty Master_F3 is then written into the
            ' current cell. Free-text columns ignore the key. The four blocks after this one
            ' repeat it for parameters 2 to 5.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then
                If ConfigParam.Predefine1 = 1 Then 'Predefine Value
                    Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 1
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If

                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If

        'Create Master New F3
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then
                If ConfigParam.Predefine2 = 1 Then 'Predefine Value
                    Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 2
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If

                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If

        'Create Master New F3
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then
                If ConfigParam.Predefine3 = 1 Then 'Predefine Value
                    Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 3
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If

                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If

        'Create Master New F3
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then
                If ConfigParam.Predefine4 = 1 Then 'Predefine Value
                    Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 4
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If

                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If

        'Create Master New F3
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then
                If ConfigParam.Predefine5 = 1 Then 'Predefine Value
                    Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 5
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If

                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""
                End If
            End If
        End If

        ' Finds the next visible column to the right. When one is found, i and idxEnd both hold
        ' its index. When none is found, the loop runs out with i equal to ColumnCount (9) and
        ' idxEnd still equal to the current column. Example: with MC hidden and the current column
        ' 4, column 5 is skipped and both become 6.
        Dim i As Integer, idxStrt As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex, idxEnd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                idxEnd = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            ' The grid has 9 columns, so the comparisons with 75 never change the result. Enter
            ' moves right when a later visible column exists, and otherwise moves to column 0 of
            ' the next row, or to Save on the last row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> idxEnd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or idxEnd > 75 Then
                ' Uses i rather than idxEnd. The two are equal whenever this branch runs, because
                ' it runs only when a later visible column was found; from column 4 with MC hidden
                ' it moves to Minimum Level.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If
        ' Every key that reaches this line is marked handled, including keys in columns with no
        ' action. Keys that leave earlier, such as F9 or a cancelled dialog, are not marked.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Starts editing when a printable key is pressed in a cell. The key's character becomes the
    ''' first character of the matching overlay (free text, predefined list, MC lookup or number),
    ''' which is placed over the cell and focused with the caret after that character.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Character codes 9, 13 and 27 are Tab, Enter and Escape. These are left to the KeyDown
        ' handlers instead of starting an edit.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            ' PredefParam starts as Param1's flag and is then replaced by the flag of the current
            ' parameter column. A value of 0 opens free text, 1 opens the predefined list, and any
            ' other value opens nothing.
            Dim PredefParam As Integer = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                PredefParam = ConfigParam.Predefine1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                PredefParam = ConfigParam.Predefine2
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                PredefParam = ConfigParam.Predefine3
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                PredefParam = ConfigParam.Predefine4
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                PredefParam = ConfigParam.Predefine5
            End If

            If PredefParam = 0 Then
                ' Free text is entered in proper case and limited to the current parameter's
                ' configured length, for example ParaMaxChr2 in the Param2 column.
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                End If

                ' After the typed character is placed in the box, SelectionStart 1 puts the caret
                ' after it, so further typing continues the text.
                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
            ElseIf PredefParam = 1 Then
                ' The predefined overlay gets the list type of the current column, so its list
                ' holds that parameter's values. The space and backspace sent afterwards make the
                ' overlay process the seeded character as typed input.
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                End If

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1

                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' The MC column follows the same pattern with the MC lookup, and here the space and
        ' backspace are sent every time.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MC Then
            txtMC.TextBox1.Text = ""
            txtMC.TextBox1.SelectionStart = 1
            txtMC.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMC.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMC.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMC.Visible = True
            txtMC.Focus()
            txtMC.TextBox1.Text = e.KeyChar
            txtMC.TextBox1.SelectionStart = 1

            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MinLevel Then
            ' The three level columns share txtNumber. The column is not recorded here, because
            ' txtNumber_Text_KeyDown writes to whichever cell is current when Enter is pressed.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' Raises the shared EnterKey_NotValid flag, as every overlay Enter path in this form
            ' also does.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ReorderLevel Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MaxLevel Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        Else

        End If
    End Sub

    ''' <summary>
    ''' Commits a number typed into a level column and moves on. Keys other than Enter are left to
    ''' the overlay.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            ' The typed text is stored through KPCurrencyFormat with 2 decimals, the same form the
            ' loader uses. cmdSave_Click later strips commas from this value and reads it back
            ' with Val.
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtNumber.TextBox1.Text, 2)
            txtNumber.Visible = False
            ' Min and Reorder move one column right. Max, the last level column, moves to column 0
            ' of the next row, or to Save on the last row.
            If Not KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MaxLevel Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles keys in the MC lookup overlay. F3 or Alt+C adds an MC, Alt+M or Ctrl+M modifies the
    ''' one named in the box, and Enter commits the selected name to the grid. After a successful
    ''' add or modify, the list holds only the returned name and the code falls through to the same
    ''' commit as Enter.
    ''' </summary>
    Private Sub txtMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMC.Text_KeyDown
        'Create Master New F3
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then
                Exit Sub
            End If

            frmMC.Master_F3New = True
            Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "MC  Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ' The list is replaced by the single new name and that name is selected, so the commit
            ' below, which reads ListBox1.Text, picks it up.
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_F3)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
            ' Raises EnterKey_GridList. The MC add shortcut in RowColEnter runs only while this
            ' flag is False.
            EnterKey_GridList = True

        'MC Modify Alt+M
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then
                Exit Sub
            End If

            frmMC.KpBackScreen1.lblTitle.Text = "Modify MC Master"
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMC.TextBox1.Text, ListLoadType.MC)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If

            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_AltM)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Enter Then
            ' Any other key, including ordinary typing, is left to the overlay itself.
            Exit Sub
        End If

        ' The same next-visible-column search as in RowColEnter. The value of i is used below only
        ' when a later visible column exists.
        Dim i As Integer, idxStrt As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex, idxEnd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                idxEnd = i
                Exit For
            End If
        Next

        ' The committed value is the list's selected text, not the raw typed text, so a partial
        ' entry becomes the listed name it selected. With nothing selected the result is empty.
        txtMC.TextBox1.Text = txtMC.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = txtMC.TextBox1.Text
        ' An empty result shows a message and leaves the overlay open. The MC cell has already
        ' been set to empty just above.
        If txtMC.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If txtMC.TextBox1.Text = "" Then
            Exit Sub
        End If
        ' The grid has 9 columns, so the comparisons with 85 never change the result. A later
        ' visible column gets the focus. Otherwise the last row goes to Save, and any other row
        ' moves to the next row at the current row's first visible column, which is column 0 when
        ' Param1 is configured.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex <> idxEnd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or idxEnd > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                For i = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        idxEnd = i
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(idxEnd)
                KpGridW1.Focus()
            End If
        End If
        ' The overlay is hidden only after the grid has taken the focus and pending messages have
        ' been processed.
        Application.DoEvents()
        txtMC.Visible = False

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Loads the grid for the chosen item. Saved critical levels are shown if any exist; otherwise
    ''' each parameter combination recorded for the item is listed with zero levels and no MC, ready
    ''' to be filled in.
    ''' </summary>
    Private Sub cmdTab1Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTab1Down.Click
        ' The grid starts with 100 rows. Both loaders below write rows by index starting at
        ' 0.
        KpGridW1.Grid.RowCount = 100
        KpGridW1.Enabled = True
        Button1.Visible = True
        ' Button1 resets the form. It is shown at a fixed position while a grid is loaded.
        Button1.Location = New System.Drawing.Point(1020, 31)
        '------------------------------

        ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
        ' The group code is taken from the item name in the box when the button is clicked, and is
        ' replaced by -1 when the group is set to use the global configuration. The configuration
        ' and the predefined overlay's group then follow this code.
        If LoadItemGrpMaster(ItemGrpCode).ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtGlobal Then
            ItemGrpCode = -1
        End If

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ConfigNoOfParaDefine = ConfigParam.SrNo
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        Dim cmdString As String
        ' Saved rows come back in srno order, and cmdSave_Click numbers rows 1, 2, 3 in grid
        ' order, so a save followed by a reload keeps the row order.
        cmdString = "select MCCode,Param1,Param2,Param3,Param4,Param5,MinLevel,ReOrderLevel,MaxLevel from ParamCriticalLevel where ItemCode=" & C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6) & " order by srno"
        Dim RsReport As New ADODB.Recordset
        Dim RsReport2 As New ADODB.Recordset
        RsReport = C_EQ.RunSqlQueryReturn(cmdString, 1)

        Dim idxRow As Integer = 0

        ' Finding rows locks the item: the down button is hidden and the item box disabled until
        ' Button1 resets the form.
        If RsReport.RecordCount > 0 Then
            cmdTab1Down.Visible = False
            txtItemName.Enabled = False

            While Not RsReport.EOF
                ' The grid starts at 100 rows and grows one row at a time beyond that. For
                ' example, a 101st record raises RowCount to 101 before it is written.
                If idxRow >= KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.RowCount = idxRow + 1
                End If
                ' Stored parameter values are turned into display names, and the MC code into the
                ' MC name. Quantities are formatted to two decimals.
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsReport.Fields("Param1").Value)
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsReport.Fields("Param2").Value)
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsReport.Fields("Param3").Value)
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsReport.Fields("Param4").Value)
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsReport.Fields("Param5").Value)

                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(RsReport.Fields("MCCode").Value)
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_MinLevel).Value = KPCurrencyFormat(RsReport.Fields("MinLevel").Value, 2)
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_ReorderLevel).Value = KPCurrencyFormat(RsReport.Fields("ReOrderLevel").Value, 2)
                KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_MaxLevel).Value = KPCurrencyFormat(RsReport.Fields("MaxLevel").Value, 2)

                idxRow = idxRow + 1
                RsReport.MoveNext()
            End While
        Else
            ' With no saved levels, parameter combinations come from the item's
            ' itemparameterdetails rows whose vchtype is 0 or 2, sorted by the five values. A
            ' combination that appears in several such rows is listed once per row.
            cmdString = "select para1,para2,para3,para4,para5 from itemparameterdetails where itemcode=" & C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6) & " and vchtype in (0,2) order by para1,para2,para3,para4,para5"
            RsReport2 = C_EQ.RunSqlQueryReturn(cmdString, 1)

            If RsReport2.RecordCount > 0 Then
                cmdTab1Down.Visible = False
                txtItemName.Enabled = False

                While Not RsReport2.EOF
                    If idxRow >= KpGridW1.Grid.RowCount Then
                        KpGridW1.Grid.RowCount = idxRow + 1
                    End If
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsReport2.Fields("Para1").Value)
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsReport2.Fields("Para2").Value)
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsReport2.Fields("Para3").Value)
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsReport2.Fields("Para4").Value)
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsReport2.Fields("Para5").Value)

                    ' New rows start with zero levels and no MC. A row left unchanged still has
                    ' non-empty level cells, so cmdSave_Click saves it with zero levels.
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_MinLevel).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_ReorderLevel).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(idxRow).Cells(GrdTag_MaxLevel).Value = KPCurrencyFormat(0, 2)

                    idxRow = idxRow + 1
                    RsReport2.MoveNext()
                End While
            End If
        End If

        ' Numbers every row, including the empty ones, so the headers run 1 to 100 when fewer
        ' records were loaded.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        KpGridW1.Focus()
    End Sub
    ''' <summary>
    ''' Resetting clears all rows. Edits not yet saved are dropped, and the item can be chosen
    ''' again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Visible = False
        cmdTab1Down.Visible = True
        KpGridW1.Enabled = False
        ' With RowCount at 0, cmdSave_Click also does nothing until the grid is loaded again.
        KpGridW1.Grid.RowCount = 0
        txtItemName.Enabled = True
        txtItemName.Focus()
    End Sub
    ' Replaces the item's ParamCriticalLevel rows with the grid rows that carry a value in any
    ' column, in grid order (the columns cmdTab1Down_Click loads, names turned back into codes).
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The item is read from the name box at save time. A name that gives code 0, or a grid
        ' with no rows, stops the save before any prompt.
        Dim ItemCode As Long = C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6)
        If ItemCode = 0 Or KpGridW1.Grid.RowCount = 0 Then Exit Sub
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' YesNoClick stays 0 unless the dialog sets another value, so closing the dialog without
        ' confirming saves nothing.
        If YesNoClick = 0 Then Exit Sub
        ' All of the item's rows are deleted before any insert, so after a complete run the table
        ' holds the item's filled grid rows and nothing else.
        C_EQ.RunSqlQueryExecute("delete from ParamCriticalLevel where ItemCode = " & ItemCode, 1, 0, "")
        ' SrNo counts only filled rows, so empty rows leave no gaps: filled grid rows 0, 1 and 3
        ' are stored as SrNo 1, 2 and 3.
        Dim SrNo As Integer = 0
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            Dim Filled As Boolean = False
            For c = 0 To tmpGrdIndex - 1
                ' Appending "" turns a Nothing cell into an empty string so Len can test it. A
                ' level cell holding a formatted zero counts as filled.
                If Len(R.Cells(c).Value & "") > 0 Then Filled = True
            Next
            If Not Filled Then Continue For
            SrNo += 1
            ' Predef(c) lines up with Param(c + 1) in the loop below.
            Dim Predef() As Integer = {ConfigParam.Predefine1, ConfigParam.Predefine2, ConfigParam.Predefine3, ConfigParam.Predefine4, ConfigParam.Predefine5}
            Dim Cmd As New ADODB.Command
            Cmd.ActiveConnection = CompInfo.KP_Conn
            ' ADO binds the ? placeholders by position, so the Append calls below must stay in the
            ' column order of this statement; the parameter names are labels only.
            Cmd.CommandText = "insert into ParamCriticalLevel (ItemCode, SrNo, MCCode, Param1, Param2, Param3, Param4, Param5, MinLevel, ReOrderLevel, MaxLevel) values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
            Cmd.Parameters.Append(Cmd.CreateParameter("ItemCode", Value:=ItemCode))
            Cmd.Parameters.Append(Cmd.CreateParameter("SrNo", Value:=SrNo))
            ' The MC name is converted back to its code. An empty MC cell is passed to the same
            ' lookup as an empty name.
            Cmd.Parameters.Append(Cmd.CreateParameter("MCCode", Value:=C_MS.MasterName2Code(R.Cells(GrdTag_MC).Value & "", ListLoadType.MC)))
            ' A predefined parameter is stored as "@#@#@#" and its code, any other as typed (as MasterParameterCode2Name reads it back).
            For c = 0 To 4
                ' GrdTag_Param1 + c relies on the parameter columns being consecutive from column
                ' 0.
                Dim V As String = R.Cells(GrdTag_Param1 + c).Value & ""
                If Len(V) > 0 And Predef(c) = 1 Then V = "@#@#@#" & C_MS.MasterParaName2Code(V, c + 1, 0, ItemGrpCode)
                Cmd.Parameters.Append(Cmd.CreateParameter("Param" & (c + 1), Value:=V))
            Next
            ' Loops over the level column indices 6, 7 and 8. The names prefixed with L are labels
            ' only.
            For Each c In New Integer() {GrdTag_MinLevel, GrdTag_ReorderLevel, GrdTag_MaxLevel}
                ' Val stops at the first character it cannot read, so commas are removed first.
                ' "1,250.00" gives 1250 here, while Val alone would give 1; an empty cell gives 0.
                Cmd.Parameters.Append(Cmd.CreateParameter("L" & c, Value:=Val(Replace(R.Cells(c).Value & "", ",", ""))))
            Next
            Cmd.Execute()
        Next
        ' Resetting after the save clears the grid and enables the item box again for the next
        ' item.
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Closes the form without the confirmation that Escape asks for.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Commits free text typed in a parameter cell, fills in a new row's other cells and moves to
    ''' the next visible column. Escape and keys other than Enter are left to the overlay.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter from also reaching the text box as a keypress.
            e.SuppressKeyPress = True
            e.Handled = True

            EnterKey_NotValid = True

            Dim i As Integer, idxEnd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    idxEnd = i
                    Exit For
                End If
            Next

            ' The text is written exactly as typed, with no lookup, because free-text parameters
            ' are stored as entered.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            ' A row with no MC yet is treated as new. Its empty parameter cells become "", and
            ' below the first row the MC and all three levels are copied from the row above. An
            ' empty string also compares equal to Nothing here, so a blank MC cell counts the
            ' same. Example: if row 0 has MC X and levels 5, 10 and 20, the first Enter in row 1
            ' gives row 1 the same values.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = ""
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MC).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MinLevel).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MinLevel).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ReorderLevel).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ReorderLevel).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MaxLevel).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MaxLevel).Value
                End If
            End If

            ' Any level still missing, as on the first row, is set to zero, so cmdSave_Click
            ' always reads a number.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MinLevel).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MinLevel).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ReorderLevel).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ReorderLevel).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MaxLevel).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MaxLevel).Value = KPCurrencyFormat(0, 2)
            End If

            ' The same navigation as in txtMC_Text_KeyDown. The overlay is not hidden here: moving
            ' the focus to the grid raises its LostFocus, and that handler hides it.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> idxEnd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or idxEnd > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            idxEnd = i
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(idxEnd)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the free-text overlay whenever it loses focus, whether Enter moved the focus to the
    ''' grid or the user clicked elsewhere. Only the Enter path writes the text into the cell.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    Private Sub txtParaPredifine_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_GotFocus

    End Sub

    ''' <summary>
    ''' Handles keys in the predefined value overlay. F3 or Alt+C adds a value to the current
    ''' parameter's list through frmParameterPreDefine. Enter converts the selected list name
    ''' through its code, writes it to the cell, fills a new row's other cells and moves on.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        'Create Master New F3
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' The length limit is taken from the grid's current column, while the parameter number
            ' below comes from the overlay's list type. Both refer to the same parameter, because
            ' the overlay is always opened with the list type of the current column.
            Dim ParaMaxWidthChr As Integer = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            End If

            frmParameterPreDefine.ParaMaxWidthChr = ParaMaxWidthChr
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            ' After an add, the list holds only the new value, already selected, so a following
            ' Enter commits it.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3

            Master_F3 = ""
        End If

        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True

            ' Raises both shared flags. While EnterKey_GridList stays True, the MC add shortcut in
            ' RowColEnter does not run.
            EnterKey_NotValid = True
            EnterKey_GridList = True

            Dim i As Integer, idxEnd As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    idxEnd = i
                    Exit For
                End If
            Next

            ' The selected name is turned into its code and back into a name, using the same
            ' parameter number and group code. The cell therefore holds the name that
            ' MasterCode2ParaName returns for that code, which cmdSave_Click later turns back into
            ' the code.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, , ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, , ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, , ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, , ItemGrpCode))
            End If
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, , ItemGrpCode))
            End If

            KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text

            ' Unlike txtParaOpen, this overlay is hidden directly here rather than through a
            ' LostFocus handler.
            txtParaPredifine.Visible = False
            KpGridW1.Focus()

            ' The same new-row filling as in txtParaOpen_Text_KeyDown: blank parameter cells
            ' become "", and the MC and levels are copied from the row above.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = Nothing Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = ""
                End If
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = ""
                End If

                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MC).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MinLevel).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MinLevel).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ReorderLevel).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_ReorderLevel).Value
                End If
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MaxLevel).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MaxLevel).Value
                End If
            End If

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MinLevel).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MinLevel).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ReorderLevel).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ReorderLevel).Value = KPCurrencyFormat(0, 2)
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MaxLevel).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MaxLevel).Value = KPCurrencyFormat(0, 2)
            End If
            ' DoEvents lets the hide and the focus change complete before the current cell moves.
            System.Windows.Forms.Application.DoEvents()

            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> idxEnd And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or idxEnd > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            idxEnd = i
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(idxEnd)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtItemName_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemName.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds an item, and Alt+M or Ctrl+M modifies the named item, each only with the
    ''' matching user right. The returned name replaces the lookup list and the text, so it becomes
    ''' the current choice.
    ''' </summary>
    Private Sub txtItemName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemName.Text_KeyDown
        'Create Master New F3 : Item
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            ' The dialog is opened with Master_F3New set and returns the new name in Master_F3; an
            ' empty value means nothing was added.
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If

            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(Master_F3)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""
        End If

        'Master Modfiy Via Alt+M : Item
        If ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then
                Exit Sub
            End If

            txtItemName.ListBox1.Items.Clear()
            txtItemName.ListBox1.Items.Add(Master_AltM)
            txtItemName.ListBox1.SelectedIndex = 0
            txtItemName.TextBox1.Text = Master_AltM

            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs when an item name is confirmed. It first hides all five parameter columns, then refuses
    ''' items without parameters, and otherwise shows and captions only the configured number of
    ''' parameter columns.
    ''' </summary>
    Private Sub txtItemName_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemName.Text_Validate
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False

        Dim itmMasterTable As NewMasterService.udtMasterItem
        itmMasterTable = C_NMS.LoadItemMaster(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
        ' An item whose master has ParameterDet False is refused with a message. When the message
        ' leaves YesNoClick at 0 or 27, focus returns to the item box and StopValidListAfterEnter
        ' is set.
        If itmMasterTable.ParameterDet = False Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Item "
            frmMsgOk.lblMsg.Text = "Parameters are not enabled on this Item."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                txtItemName.Focus()
                EnterKey_NotValid = True
                txtItemName.StopValidListAfterEnter = True
            Else
                EnterKey_NotValid = True
            End If
        Else
            ' Here a ParameterConfigType of 0 selects the global configuration (ItemGrpCode -1),
            ' and the predefined overlay is pointed at the same group code.
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(C_MS.MasterName2Code(txtItemName.TextBox1.Text, 6))
            If LoadItemGrpMaster(ItemGrpCode).ParameterConfigType = 0 Then
                ItemGrpCode = -1
            End If
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

            ' Shows the first SrNo parameter columns, using their configured captions as column
            ' names. For example, SrNo 3 shows Param1 to Param3, while Param4 and Param5 stay
            ' hidden from the start of this method, so Enter skips them.
            For i As Integer = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True

                If i = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                End If

                If i = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                End If

                If i = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                End If

                If i = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                End If

                If i = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                End If
            Next
        End If
    End Sub

    Private Sub txtMC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMC.Load

    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

End Class
