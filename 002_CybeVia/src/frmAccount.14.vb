' Event handlers for the account master form. They cover a contact grid whose rows are filled in
' from contact master records, and pop-up master dialogs: F3 or Alt+C adds a record, Alt+M or
' Ctrl+M modifies one. Each dialog hands back the chosen name through the shared Master_F3 or
' Master_AltM value. Those values are cleared before the dialog opens and read after it closes,
' and an empty value means nothing was returned. Other handlers show or hide fields from Y/N
' entries and configuration flags, load price-list tag names from a configuration row, and pass
' ModMasterCode to child dialogs.
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

#Region "Form Events"
    ''' <summary>
    ''' Walks the contact grid from the top and stops at the first row with no name in column 0, so
    ''' rows below a gap are never refreshed. For each name it loads the contact master and fills
    ''' column 1 with the group name, column 2 with the e-mail and column 3 with the mobile number.
    ''' </summary>
    Private Sub settingContact()
        Dim vLast As Integer
        For vLast = 0 To KpGridContact.Grid.Rows.Count() - 1

            If KpGridContact.Grid.Rows(vLast).Cells(0).Value = Nothing Then
                Exit Sub
            Else
                ' Lets the form process pending messages between row lookups, so it keeps
                ' repainting while each row does its own master load.
                System.Windows.Forms.Application.DoEvents()
                ' Single quotes in the name are doubled, so O'Brien becomes O''Brien, before it
                ' goes to MasterName2Code with 109; the resulting code is loaded with
                ' LoadContactMaster.
                Dim vAccount As MasterStuctures.udtMasterAcc = MasterStuctures.LoadContactMaster(MasterName2Code(KpGridContact.Grid.Rows(vLast).Cells(0).Value.Replace("'", "''"), 109), 0)
                KpGridContact.Grid.Rows(vLast).Cells(1).Value = C_MS.MasterCode2Name(vAccount.UnderGrp)
                KpGridContact.Grid.Rows(vLast).Cells(2).Value = vAccount.EMAil
                KpGridContact.Grid.Rows(vLast).Cells(3).Value = vAccount.MobileNo
            End If
        Next vLast

    End Sub

    Private Sub txtContact_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContact.Text_KeyDown
        ' Acts only in column 0, only for F3 or Alt+C, and only while EnterKey_GridList is False.
        ' After an Enter pick sets that flag, this branch is skipped until something resets it.
        If KpGridContact.Grid.CurrentCell.ColumnIndex = 0 And (e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt)) And EnterKey_GridList = False Then

            ' Users without contact-add permission get no dialog at all.
            If ConfUserControl.MasterDetails.Contact_Add = False Then
                Exit Sub
            End If

            ' Master_F3 is cleared first, so a value that is still empty after the dialog closes
            ' is treated as a cancel.
            frmContact.Master_F3New = True
            Master_F3 = ""
            frmContact.KpBackScreen1.lblTitle.Text = "Contact  Master - Add"
            frmContact.ShowDialog(Me)
            ' Disposing the default form instance means the next reference builds a fresh form,
            ' which is why Master_F3New and the title are set before every showing.
            frmContact.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The new name becomes the only list entry, is selected, and is written into both the
            ' editor text and the current grid cell.
            Me.txtContact.ListBox1.Items.Clear()
            Me.txtContact.ListBox1.Items.Add(Master_F3)
            Me.txtContact.ListBox1.SelectedIndex = 0
            Me.txtContact.TextBox1.Text = Master_F3
            Me.KpGridContact.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""

            ' Moves one column to the right, for example from row 2 column 0 to row 2 column 1.
            ' From column 3 it instead goes to column 0 of the next row when one exists, otherwise
            ' it stays on the last row.
            If KpGridContact.Grid.CurrentCell.ColumnIndex <> 3 Then
                KpGridContact.Grid.CurrentCell = KpGridContact.Grid.Rows(KpGridContact.Grid.CurrentRow.Index).Cells(KpGridContact.Grid.CurrentCell.ColumnIndex + 1)
                KpGridContact.Focus()
            Else
                If KpGridContact.Grid.CurrentRow.Index + 1 < KpGridContact.Grid.Rows.Count Then
                    KpGridContact.Grid.CurrentCell = KpGridContact.Grid.Rows(KpGridContact.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                KpGridContact.Focus()
            End If
            ' Refreshes group, e-mail and mobile for every named row, including the one just
            ' added.
            settingContact()
        End If

        ' Enter commits the list selection: the list text goes into column 0 of the current row,
        ' the editor is hidden, the cursor moves to the next row if there is one, and the details
        ' are refreshed.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            EnterKey_GridList = True
            ' Stops the Enter key from reaching the underlying text box after it has been handled
            ' here.
            e.SuppressKeyPress = True
            Me.txtContact.TextBox1.Text = Me.txtContact.ListBox1.Text

            ' Forces column 0, because the contact name always lives there whatever column was
            ' current.
            Me.KpGridContact.Grid.CurrentCell = Me.KpGridContact.Grid.Rows(Me.KpGridContact.Grid.CurrentRow.Index).Cells(0)
            Me.KpGridContact.Grid.CurrentCell.Value = Me.txtContact.TextBox1.Text

            Me.txtContact.Visible = False
            Me.KpGridContact.Focus()
            ' The list text is cleared only after its value has been copied into the cell.
            Me.txtContact.ListBox1.Text = ""
            If Me.KpGridContact.Grid.CurrentRow.Index + 1 < Me.KpGridContact.Grid.Rows.Count Then
                Me.KpGridContact.Grid.CurrentCell = Me.KpGridContact.Grid.Rows(Me.KpGridContact.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            Me.KpGridContact.Focus()
            settingContact()
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Only an exact "Y" shows and focuses the contact grid; any other text, including blank, hides
    ''' it.
    ''' </summary>
    Private Sub txtSpcContact_Text_Validate(ByVal sender As Object) Handles txtSpcContact.Text_Validate
        If txtSpcContact.TextBox1.Text = "Y" Then
            KpGridContact.Visible = True
            Me.KpGridContact.Focus()

        Else
            KpGridContact.Visible = False
        End If
    End Sub

    Private Sub txtTaxType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxType.Load

    End Sub

    Private Sub txtTypeDealer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTypeDealer.Load

    End Sub

    ''' <summary>
    ''' Forwards to the save handler only while cmdSave is enabled, so this button cannot save when
    ''' the main save button is disabled.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        If cmdSave.Enabled = False Then

        Else
            Call cmdSave_Click(sender, e)
        End If

    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' The index is zero-based, so 7 selects the eighth tab.
        TabControl1.SelectTab(7)

    End Sub

    Private Sub KpTextBox2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click

    End Sub

    ''' <summary>
    ''' Fills the sales and purchase price-list pickers and their temp lists from the Configuration2
    ''' row with Mastercode 6 and mastertype 5. The lists are cleared first, so repeated calls do
    ''' not duplicate entries. Only the current (first) record's fields are read.
    ''' </summary>
    Private Sub LoadTagPriceList()
        txtTagSalesPList.ListBox1.Items.Clear()
        txtTagPurchasePList.ListBox1.Items.Clear()

        TempSalePrice.ListBox1.Items.Clear()
        tempPurchaseSaleprice.ListBox1.Items.Clear()

        Dim rsTagPriceList As ADODB.Recordset
        rsTagPriceList = New ADODB.Recordset
        rsTagPriceList.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsTagPriceList = C_EQ.RunSqlQueryReturn("SELECT * FROM Configuration2 where Mastercode = 6 and mastertype = 5 ", 1)

        Dim vCountDefCostLvl As Integer = 0
        Dim vLast As Integer = 0
        ' When RecordCount is 0, neither branch below changes visibility, so the pickers keep
        ' whatever state they already had.
        If ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True Then
            If rsTagPriceList.RecordCount > 0 Then
                ' V2 holds one less than the number of sales lists. With V2 = 3, columns T1 to T4
                ' are loaded. With V2 = -1 the count is 0 and the picker is hidden.
                vCountDefCostLvl = rsTagPriceList.Fields("V2").Value + 1
                If vCountDefCostLvl > 0 Then
                    Label13.Enabled = True
                    txtTagSalesPList.Visible = True
                    For vLast = 1 To vCountDefCostLvl
                        Me.TempSalePrice.ListBox1.Items.Add(rsTagPriceList.Fields("T" & vLast).Value)
                        txtTagSalesPList.ListBox1.Items.Add(rsTagPriceList.Fields("T" & vLast).Value)
                        ' The second entry (T2) is preselected as the default. If it is DBNull,
                        ' "Default" is shown instead. If fewer than two lists exist, no default is
                        ' set.
                        If vLast = 2 Then
                            If IsDBNull(rsTagPriceList.Fields("T2").Value) = False Then
                                txtTagSalesPList.TextBox1.Text = rsTagPriceList.Fields("T2").Value
                                txtTagSalesPList.ListBox1.Text = rsTagPriceList.Fields("T2").Value
                            Else
                                txtTagSalesPList.TextBox1.Text = "Default"
                                txtTagSalesPList.ListBox1.Text = "Default"
                            End If
                        End If
                    Next
                Else
                    Label13.Enabled = False
                    txtTagSalesPList.Visible = False

                End If
            End If

        Else
            txtTagSalesPList.Visible = False
        End If

        If ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True Then
            ' Reset so that the sales count cannot carry into the purchase branch when the
            ' recordset is empty.
            vCountDefCostLvl = 0
            If rsTagPriceList.RecordCount > 0 Then
                ' Purchase names start 25 columns later. With V4 = 1 the count is 2, so T26 and
                ' T27 are loaded and T27 becomes the preselected default.
                vCountDefCostLvl = rsTagPriceList.Fields("V4").Value + 1
                If vCountDefCostLvl > 0 Then
                    Label19.Enabled = True
                    txtTagPurchasePList.Visible = True
                    For vLast = 1 To vCountDefCostLvl
                        tempPurchaseSaleprice.ListBox1.Items.Add(rsTagPriceList.Fields("T" & vLast + 25).Value)
                        txtTagPurchasePList.ListBox1.Items.Add(rsTagPriceList.Fields("T" & vLast + 25).Value)
                        If vLast = 2 Then
                            If IsDBNull(rsTagPriceList.Fields("T27").Value) = False Then
                                txtTagPurchasePList.TextBox1.Text = rsTagPriceList.Fields("T27").Value
                                txtTagPurchasePList.ListBox1.Text = rsTagPriceList.Fields("T27").Value
                            Else
                                txtTagPurchasePList.TextBox1.Text = "Default"
                                txtTagPurchasePList.ListBox1.Text = "Default"
                            End If
                        End If
                    Next
                Else
                    Label19.Enabled = False
                    txtTagPurchasePList.Visible = False
                End If
            End If
        Else
            txtTagPurchasePList.Visible = False
        End If

    End Sub


    Private Sub AccImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccImage.Click

    End Sub

    Private Sub AccImage_ContextMenuStripChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AccImage.ContextMenuStripChanged

    End Sub

    ''' <summary>
    ''' The label shows "State " followed by the code MasterState2StateCode returns for the typed
    ''' state name with 56.
    ''' </summary>
    Private Sub txtAltState_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltState.Text_Validate
        Me.Label25.Text = "State " & C_MS.MasterState2StateCode(Me.txtAltState.TextBox1.Text, 56)
    End Sub

    ''' <summary>
    ''' Validating the main state updates both labels, so the alternate label follows the main state
    ''' until the alternate state is validated on its own.
    ''' </summary>
    Private Sub txtState_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtState.Text_Validate
        Me.Label27.Text = "State " & C_MS.MasterState2StateCode(Me.txtState.TextBox1.Text, 56)
        Me.Label25.Text = "State " & C_MS.MasterState2StateCode(Me.txtState.TextBox1.Text, 56)

    End Sub

    ''' <summary>
    ''' When TDS or TCS is enabled and the tax type is exactly "TDS" or "TCS", the applicability
    ''' field is shown, forced to "Y" and locked so it cannot be switched off. In every other case
    ''' it is hidden, set to "N" and unlocked.
    ''' </summary>
    Private Sub txtTaxType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxType.Text_Change
        If ConfTDSTCSVij.EnableTDS = True Or ConfTDSTCSVij.EnableTCS = True Then
            If Me.txtTaxType.TextBox1.Text = "TDS" Or Me.txtTaxType.TextBox1.Text = "TCS" Then
                Me.lblTDS.Enabled = True
                txtTDSTCSApplicable.Visible = True
                txtTDSTCSApplicable.TextBox1.Text = "Y"
                txtTDSTCSApplicable.TextLocked = TextLocked.LockTrue
            Else
                Me.lblTDS.Enabled = False
                txtTDSTCSApplicable.Visible = False
                txtTDSTCSApplicable.TextBox1.Text = "N"
                txtTDSTCSApplicable.TextLocked = TextLocked.LockFalse
            End If
        Else
            Me.lblTDS.Enabled = False
            txtTDSTCSApplicable.Visible = False
            txtTDSTCSApplicable.TextBox1.Text = "N"
            txtTDSTCSApplicable.TextLocked = TextLocked.LockFalse
        End If
    End Sub

    Private Sub txtSerialNoSalePrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerialNoSalePrice.Load

    End Sub

    ''' <summary>
    ''' Raises the control above any overlapping sibling controls while it has focus. The other
    ''' GotFocus handlers below do the same for their own controls.
    ''' </summary>
    Private Sub txtSerialNoSalePrice_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerialNoSalePrice.Text_GotFocus
        Me.txtSerialNoSalePrice.BringToFront()
    End Sub

    Private Sub txtTagSalesPList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTagSalesPList.Load

    End Sub

    Private Sub txtTagSalesPList_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTagSalesPList.Text_GotFocus
        Me.txtTagSalesPList.BringToFront()
    End Sub

    Private Sub txtBatchSalePrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBatchSalePrice.Load

    End Sub

    Private Sub txtBatchSalePrice_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBatchSalePrice.Text_GotFocus
        Me.txtBatchSalePrice.BringToFront()
    End Sub

    Private Sub txtParameterSalePrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParameterSalePrice.Load

    End Sub

    Private Sub txtParameterSalePrice_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParameterSalePrice.Text_GotFocus
        Me.txtParameterSalePrice.BringToFront()
    End Sub

    Private Sub txtMRPSalePrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMRPSalePrice.Load

    End Sub

    Private Sub txtMRPSalePrice_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMRPSalePrice.Text_GotFocus
        Me.txtMRPSalePrice.BringToFront()
    End Sub

    Private Sub txtBundleSalePrice_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBundleSalePrice.Text_GotFocus
        Me.txtBundleSalePrice.BringToFront()
    End Sub

    Private Sub txtTagPurchasePList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTagPurchasePList.Load

    End Sub

    Private Sub txtTagPurchasePList_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTagPurchasePList.Text_GotFocus
        Me.txtTagPurchasePList.BringToFront()
    End Sub


    Private Sub txtDefTarget_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefTarget.Load

    End Sub

    ''' <summary>
    ''' Opens the shared budget/target dialog in target mode for the account in ModMasterCode.
    ''' EnterKey_NotValid is set before the dialog opens, and focus returns to Button7 afterwards.
    ''' </summary>
    Private Sub cmdTargetConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTargetConfig.Click
        frmConfigBudgetTarget.tempTargetEnable = True
        frmConfigBudgetTarget.tempModifyAccCode = ModMasterCode
        EnterKey_NotValid = True
        frmConfigBudgetTarget.ShowDialog()
        frmConfigBudgetTarget.Dispose()
        Me.Button7.Focus()
    End Sub

    ''' <summary>
    ''' Same dialog as the target button, but tempTargetEnable is False, which opens it in budget
    ''' mode.
    ''' </summary>
    Private Sub cmdBugetConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBugetConfig.Click

        frmConfigBudgetTarget.tempTargetEnable = False
        frmConfigBudgetTarget.tempModifyAccCode = ModMasterCode
        EnterKey_NotValid = True
        frmConfigBudgetTarget.ShowDialog()
        frmConfigBudgetTarget.Dispose()

        Me.Button7.Focus()
    End Sub

    Private Sub Label35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtAllocateAmt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAllocateAmt.Load

    End Sub

    ''' <summary>
    ''' With "Y", the cost-centre option is shown for every account when MaintainCostCenterNonExp is
    ''' True. Otherwise it is shown only when the group in txtGrpName (looked up with type 1) passes
    ''' getSaleIncomeAccGrp or getPurExpAccGrp. Any other value hides both cost-centre fields, but
    ''' their text is left unchanged.
    ''' </summary>
    Private Sub txtAllocateAmt_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAllocateAmt.Text_Change
        If txtAllocateAmt.TextBox1.Text = "Y" Then
            If ConfAcctVij.udtAccountCostCenterConfigDet.MaintainCostCenterNonExp = False Then
                If C_MS.getSaleIncomeAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Or C_MS.getPurExpAccGrp(C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), 1, 0)) = True Then

                    Me.Label72.Enabled = True
                    txtCostCentre.Visible = True
                Else
                    Me.Label72.Enabled = False
                    txtCostCentre.Visible = False
                End If
            Else
                Me.Label72.Enabled = True
                txtCostCentre.Visible = True
            End If
        Else
            Me.Label72.Enabled = False
            txtCostCentre.Visible = False
            txtCostCenterAcc.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The cost-centre account picker appears only for an exact "Y" in the cost-centre field.
    ''' </summary>
    Private Sub txtCostCentre_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCostCentre.Text_Change
        If txtCostCentre.TextBox1.Text = "Y" Then
            txtCostCenterAcc.Visible = True
        Else
            txtCostCenterAcc.Visible = False
        End If
    End Sub

    Private Sub txtCostCenterAcc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCostCenterAcc.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a cost centre through the same Master_F3 handshake as contacts: it checks
    ''' permission, clears the value, shows the dialog, and treats a still-empty value as a cancel.
    ''' </summary>
    Private Sub txtCostCenterAcc_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCostCenterAcc.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.F3 Or (e.KeyCode = Windows.Forms.Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.CostCenter_Add = False Then
                Exit Sub
            End If

            FrmCostCenter.Master_F3New = True
            Master_F3 = ""
            FrmCostCenter.KpBackScreen1.lblTitle.Text = "Cost Center Master - Add"
            FrmCostCenter.ShowDialog(Me)
            FrmCostCenter.Dispose()

            If Master_F3 = "" Then
                Exit Sub
            End If
            Me.txtCostCenterAcc.ListBox1.Items.Clear()
            Me.txtCostCenterAcc.ListBox1.Items.Add(Master_F3)
            Me.txtCostCenterAcc.ListBox1.SelectedIndex = 0
            Me.txtCostCenterAcc.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If

        ' Alt+M or Ctrl+M opens the current cost centre for modification. The typed name is
        ' escaped and turned into a code with type 4, and the result comes back through
        ' Master_AltM.
        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.CostCenter_Modify = False Then
                Exit Sub
            End If
            Master_AltM = ""
            FrmCostCenter.KpBackScreen1.lblTitle.Text = "Modify Cost Center Master"
            FrmCostCenter.ModMasterCode = C_MS.MasterName2Code(txtCostCenterAcc.TextBox1.Text.Replace("'", "''"), 4, 0)
            FrmCostCenter.ShowDialog(Me)
            FrmCostCenter.Dispose()

            ' An empty Master_AltM means the dialog returned nothing, so the picker keeps its
            ' current value.
            If Master_AltM = "" Then
                Exit Sub
            End If
            Me.txtCostCenterAcc.ListBox1.Items.Clear()
            Me.txtCostCenterAcc.ListBox1.Items.Add(Master_AltM)
            Me.txtCostCenterAcc.ListBox1.SelectedIndex = 0
            Me.txtCostCenterAcc.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' F4 opens the classification dialog, and the text box is always overwritten with Master_AltM
    ''' afterwards. If the dialog leaves that value empty, the field is cleared.
    ''' </summary>
    Private Sub txtClassification_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClassification.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            Master_AltM = ""
            frmAccDepClassification.ShowDialog()
            frmAccDepClassification.Dispose()

            txtClassification.TextBox1.Text = Master_AltM
        End If
    End Sub

    ''' <summary>
    ''' Uses a fresh report-list instance, filtered on ModMasterCode, to show that master code's
    ''' history; it is disposed once it closes.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim frmlist As New frmReportLst
        frmlist.NewMasterType = "Mastercodehistory"
        frmlist.ReportFilters.Add(ModMasterCode)
        frmlist.ShowDialog(Me)
        frmlist.Dispose()
    End Sub

    ''' <summary>
    ''' F7 works only on a blank or whitespace-only name. It copies in the name of the mastertype 2
    ''' record with the highest code, and leaves the field empty if no such record exists.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim rsTest As ADODB.Recordset
            rsTest = New ADODB.Recordset
            rsTest.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsTest = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 2 & " order by code desc ", 1)
            If rsTest.RecordCount > 0 Then
                txtName.TextBox1.Text = rsTest.Fields("Name").Value
            End If
        End If
    End Sub

    Private Sub txtDefSaleType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefSaleType.GotFocus
        txtDefSaleType.BringToFront()
    End Sub

    Private Sub txtDefPurType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefPurType.GotFocus
        txtDefPurType.BringToFront()
    End Sub

    ''' <summary>
    ''' Leaving mobile 1 copies it into an empty WhatsApp number. It also copies mobile 2 into an
    ''' empty alternate WhatsApp number, so both defaults are filled even if mobile 2 was never
    ''' entered.
    ''' </summary>
    Private Sub txtMob1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMob1.Leave
        If Len(Trim(txtWhatsappNo.TextBox1.Text)) = 0 Then
            Me.txtWhatsappNo.TextBox1.Text = txtMob1.TextBox1.Text
        End If

        If Len(Trim(txtAltWhatsappNo.TextBox1.Text)) = 0 Then
            Me.txtAltWhatsappNo.TextBox1.Text = txtMob2.TextBox1.Text
        End If
    End Sub

    ''' <summary>
    ''' Only fills the alternate WhatsApp number when it is still empty, so a value the user typed
    ''' is never overwritten.
    ''' </summary>
    Private Sub txtMob2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMob2.Leave
        If Len(Trim(txtAltWhatsappNo.TextBox1.Text)) = 0 Then
            Me.txtAltWhatsappNo.TextBox1.Text = txtMob2.TextBox1.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens the special calculation setup for this account (MasterType 2, code ModMasterCode).
    ''' Focus then goes to the item-category field if it is visible, otherwise to Button7.
    ''' </summary>
    Private Sub CmdSpCalConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSpCalConfig.Click
        frmSPCalConfig.MasterType = 2
        frmSPCalConfig.tempModifyCode = ModMasterCode
        frmSPCalConfig.ShowDialog()
        frmSPCalConfig.Dispose()
        If txtEnableItemCategory.Visible = True Then
            txtEnableItemCategory.Focus()
        Else
            Me.Button7.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The configure button is visible only while the field holds an exact "Y".
    ''' </summary>
    Private Sub txtSpCalConfig_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpCalConfig.Text_Change
        If txtSpCalConfig.TextBox1.Text = "Y" Then
            CmdSpCalConfig.Visible = True
        Else
            CmdSpCalConfig.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter on "Y" both shows the configure button and opens its dialog right away,
    ''' without a separate click.
    ''' </summary>
    Private Sub txtSpCalConfig_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSpCalConfig.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If txtSpCalConfig.TextBox1.Text = "Y" Then
                CmdSpCalConfig.Visible = True
                Call CmdSpCalConfig_Click(sender, e)
            Else
                CmdSpCalConfig.Visible = False
            End If
        End If
    End Sub
#End Region

End Class
