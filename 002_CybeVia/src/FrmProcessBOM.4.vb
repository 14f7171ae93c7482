' Backs the form that creates, edits or copies a process bill-of-materials master. The load
' handler reads configuration and user rights to decide which shortcut labels, grid columns and
' the date field appear. It then sizes a fixed 199-row grid and loads an existing record when
' ModMasterCode is positive. The name and alias validators look text up through
' C_MS.MasterBOMName2Code and compare the result with ModMasterCode, so the current master's own
' name is accepted while a name owned by another master is rejected. State is shared through
' module-level values such as ModMasterCode, Master_Duplicate, bValidateTextBox, refreshTest and
' YesNoClick, and the load handler changes ModMasterCode when duplicating.
Imports ADODB

Partial Public Class FrmProcessBOM
    Inherits System.Windows.Forms.Form

    Private Sub loadProg()
        ' Animates the background progress bar from start to full and then hides it, purely as
        ' visual feedback.
        Dim ctr As Integer = 0
        For ctr = 1 To 50
            KpBackScreen1.ProgBar.Visible = True
            ' ctr runs 1 to 50, so the value steps by 2 from 2 (ctr = 1) to 100 (ctr = 50).
            KpBackScreen1.ProgBar.Value = ctr * 2
            ' DoEvents before and after the 1 ms sleep lets the bar repaint on each step, so the
            ' whole animation takes at least about 50 ms while blocking the caller.
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Visible = False
    End Sub
    Private Sub BlankGrid()
        ' Clears grid rows from the top and stops at the first row whose first column is empty,
        ' which assumes filled rows are contiguous from row 0; any data below that first empty row
        ' is left in place.
        Dim j As Integer
        For i = 0 To KpGridW1.Grid.RowCount - 1
            ' Len of an unset cell value (Nothing) is 0, so a never-filled row ends the loop just
            ' as an emptied one does.
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            For j = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(i).Cells(j).Value = Nothing
            Next
        Next
    End Sub
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Enter moves focus from the name box to the alias box.
        If e.KeyCode = Keys.Return Then
            txtAlias.Focus()
        End If
        ' F7 fills the name only while the box is blank, so text the user has already typed is
        ' never overwritten.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim rs As New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Takes the Name of the master of type 15 with the highest code, which is taken as the
            ' most recently created one.
            rs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" + CStr(15) + " order by code desc ", 1)
            ' Guards against an empty result, in which case the name box stays blank.
            If rs.RecordCount > 0 Then
                txtName.TextBox1.Text = rs("Name").Value
            End If
            rs.Close()
        End If

    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' All name checks are skipped while bValidateTextBox is False.
        If bValidateTextBox = False Then Exit Sub
        Dim ErrorMsg As String
        ' The blank-name check runs only when refreshTest is also True; the three checks below do
        ' not exit early, so one validation can show several dialogs in a row.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' Single quotes are doubled as SQL string literals require before the lookup. A positive
        ' code that differs from ModMasterCode means another master owns the name: when editing
        ' code 12, a name resolving to 12 passes, while one resolving to 30 is rejected.
        If C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0) > 0 And ModMasterCode <> C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0) Then
            ' Tells the user whether the clashing master is deactivated, because a deactivated
            ' master's name still counts as taken.
            If C_MS.IsMasterDeactivate(C_MS.MasterBOMName2Code(txtName.TextBox1.Text.Replace("'", "''"), 0)) = True Then
                ErrorMsg = "Master Name Already Exists as Deactivated Master."
            Else
                ErrorMsg = "Master Name Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrorMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' Name and alias must differ; an empty name skips this check so that a blank alias does
        ' not match it.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If

    End Sub
    ''' <summary>
    ''' The alias is checked with the same lookup as names, so an alias may not equal any other
    ''' master's name. An empty alias is allowed. Unlike txtName_Validated, this handler ignores
    ''' bValidateTextBox.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        Dim ErrorMsg As String
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0) > 0 And ModMasterCode <> C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterBOMName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), 0)) = True Then
                ErrorMsg = "Master Alias Already Exists as Deactivated Master."
            Else
                ErrorMsg = "Master Alias Already Exists."
            End If
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ErrorMsg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        ' Repeats the name/alias equality rule from the alias side so the error appears whichever
        ' field is left last.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub FrmProcessBOM_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    Private Sub FrmProcessBOM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays disabled while loading so the user cannot type before configuration,
        ' rights and any existing record are in place; it is re-enabled at the end.
        Me.Enabled = False
        ConfInv = LoadConfigInventry(1)

        ConfigMisc3 = LoadConfigMiscInfo3(7)


        ''''''''''''''''''''''''''combo box
        txtGridMode.ListBox1.Items.Add("Output Goods")
        ' Choices for the grid mode selector; ListYesNo supplies the Y/N values.
        txtGridMode.ListBox1.Items.Add("Input Goods")
        txtGridMode.ListBox1.Items.Add("Cost Factor")

        ListYesNo.ListBox1.Items.Add("Y")
        ListYesNo.ListBox1.Items.Add("N")


        '''''''''''''''''''''''end

        '''''''''''''''''''''''''start'''''''''''''''''''''''''
        Bom_SelectedParameter = ""
        ' Resets the shared parameter selection values so nothing carries over from a previously
        ' opened BOM.
        Bom_Param1 = ""
        Bom_Param2 = ""
        Bom_Param3 = ""
        Bom_Param4 = ""
        Bom_Param5 = ""

        ''''''START BACKSCREEN , KEYPRESS BUTTON ''''''''''''''''

        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short9.Text = "Alt P - Print"

        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        ' Delete and print shortcuts start hidden and, together with copy, are shown only when an
        ' existing master is being edited (ModMasterCode > 0).
        KpBackScreen1.lbl_Short4.Visible = False
        KpBackScreen1.lbl_Short9.Visible = False
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
            KpBackScreen1.lbl_Short9.Visible = True
        End If

        KpBackScreen1.frm = Me

        ' Fills the screen width and sits 22 pixels from the top, with its height reduced by 112
        ' pixels.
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


        ' When creation dates are disabled, the date is fixed to the books-from date and the field
        ' is hidden. Otherwise it defaults to today. In both cases dates before books-from are set
        ' as the limit.
        If ConfInventoryVij.udtInvProcessManageDet.EnableDateOfCreation = False Then
            txtDate.TextDateBefore = CompanyInfoIxdatix.BooksFrom

            txtDate.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat


            txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            Label5.Enabled = False
            txtDate.Visible = False

        Else
            txtDate.TextDateBefore = CompanyInfoIxdatix.BooksFrom

            txtDate.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat


            txtDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")

            Label5.Enabled = True
            txtDate.Visible = True


        End If

        '************* Password For Master Save ***********************
        If ConfUserControl.MasterDetails.ProcessBOM_Modify = False And ModMasterCode > 0 Then
            ' Editing an existing master without modify rights disables saving and hides the save
            ' shortcut.
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.ProcessBOM_Add = False And (ModMasterCode <= 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If
        '************* Password For Master Delete ***********************
        KpBackScreen1.lbl_Short4.Visible = False
        If ConfUserControl.MasterDetails.ProcessBOM_Delete = True And ConfUserControl.MasterDetails.ProcessBOM_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        '************* Password For Master List Access ***********************
        If ConfUserControl.MasterDetails.ProcessBOM_List = False Then
            ' Without list rights, the F11 list shortcut is hidden.
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        txtQty.TextDecimalLen = ConfInventoryVij.QtyDecimal
        ' Columns are addressed throughout by the GrdTag_ index constants, so ColumnCount must be
        ' set from GrdTag_ColCount before any of them is used.
        KpGridW1.Grid.ColumnCount = GrdTag_ColCount
        KpGridW1.Grid.Columns(GrdTag_ProcessName).Name = "Process Name"
        KpGridW1.Grid.Columns(GrdTag_WorkArea).Name = "Working Area"
        KpGridW1.Grid.Columns(GrdTag_ModeType).Name = "Type"
        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_MC).Name = "MC"
        KpGridW1.Grid.Columns(GrdTag_Bin).Name = "Bin"
        KpGridW1.Grid.Columns(GrdTag_Unit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_Qty).Name = "Qty"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_ParamYesNo).Name = "Tag Param"
        KpGridW1.Grid.Columns(GrdTag_Worker).Name = "Worker"
        KpGridW1.Grid.Columns(GrdTag_Machine).Name = "Machine"
        KpGridW1.Grid.Columns(GrdTag_Wastage).Name = "Wastage"
        KpGridW1.Grid.Columns(GrdTag_LabourCharges).Name = "Labour Charges"

        ' Text columns are left-aligned and numeric columns right-aligned.
        KpGridW1.Grid.Columns(GrdTag_ProcessName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_WorkArea).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ModeType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Bin).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Price).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ParamYesNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Worker).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Machine).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Wastage).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_LabourCharges).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        KpGridW1.Width = 1045
        KpGridW1.Grid.AllowUserToResizeColumns = True
        KpGridW1.Grid.Columns(GrdTag_ProcessName).Width = 220
        KpGridW1.Grid.Columns(GrdTag_ModeType).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 250
        KpGridW1.Grid.Columns(GrdTag_Unit).Width = 70
        KpGridW1.Grid.Columns(GrdTag_Qty).Width = 90
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 90
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 90
        KpGridW1.Grid.Columns(GrdTag_ParamYesNo).Width = 80
        KpGridW1.Grid.Columns(GrdTag_Wastage).Width = 90
        KpGridW1.Grid.Columns(GrdTag_LabourCharges).Width = 120
        ' Hidden columns still hold row data; only their display is suppressed.
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ProcessSquence).Visible = False
        KpGridW1.Grid.Columns(GrdTag_GridNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ParamYesNo).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Bin).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Worker).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Machine).Visible = False
        KpGridW1.Grid.Columns(GrdTag_WorkArea).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MC).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ProcessMC).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemType).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BaseItem).Visible = False
        KpGridW1.Grid.Columns(GrdTag_WasteageType).Visible = False
        KpGridW1.Grid.Columns(GrdTag_CostCal).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Remark).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Remark1).Visible = False


        KpGridW1.Grid.Columns(GrdTag_Wastage).Visible = False
        KpGridW1.Grid.Columns(GrdTag_LabourCharges).Visible = False
        ' The parameter, wastage and price/amount columns are shown only when the matching
        ' inventory features are enabled.
        If ConfInventoryVij.ParameterDetails = True Then
            KpGridW1.Grid.Columns(GrdTag_ParamYesNo).Visible = True
        End If
        If ConfInventoryVij.udtInvManufFeatureDet.EnableStandardWastage = True Then
            KpGridW1.Grid.Columns(GrdTag_Wastage).Visible = True

        End If
        KpGridW1.Grid.Columns(GrdTag_Price).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        Label3.Visible = False
        If ConfInventoryVij.udtInvProcessManageDet.EnableProcessWisePrice = True Then
            KpGridW1.Grid.Columns(GrdTag_Price).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Amount).Visible = True
            Label3.Visible = True
        End If
        ' Aligns the labels over the Qty and Amount columns using the current row's cell
        ' rectangles offset by the grid's Left, so this needs a current row to exist and must
        ' follow the width changes above.
        Label9.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Label9.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Qty, KpGridW1.Grid.CurrentRow.Index, False).Width
        Label3.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        Label3.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' The grid has a fixed 199 rows, and each row header shows its 1-based row number (1 to
        ' 199).
        KpGridW1.Grid.RowCount = 199
        Dim gRow As DataGridViewRow
        For Each gRow In KpGridW1.Grid.Rows
            gRow.HeaderCell.Value = String.Format("{0}", gRow.Index + 1)
        Next
        txtEnableParameter.Visible = False
        Label8.Enabled = False

        txtQty.TextBox1.Text = KPCurrencyFormat(1, 2)
        ' A white selection colour keeps a selected cell looking like an unselected one; in modify
        ' mode it is replaced below by the colour ChangeGridColor gives the current row's first
        ' cell.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White


        Dim rs As New ADODB.Recordset
        ' Empties the ProcessBomParameter table on every open, before any record is loaded, so
        ' parameter rows from an earlier session are not mixed into this one.
        rs = C_EQ.RunTmpSqlQueryExecute("Delete from  ProcessBomParameter", 1)
        ' A positive ModMasterCode means an existing master is being opened, so its data is loaded
        ' and the grid is coloured.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
            ChangeGridColor()
            KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Style.BackColor

        End If

        ' Duplicating keeps the loaded data but sets ModMasterCode to 0 so the record is saved as
        ' new. Because the copied name still resolves to the original's non-zero code, name
        ' validation rejects it until the user renames it, as the dialog says.
        If Master_Duplicate = True Then
            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If
        ' Loading is complete, so input is accepted again.
        Me.Enabled = True
    End Sub

End Class
