' Item master form logic that reacts to the user's input on this screen. Y/N inputs show or hide
' the account, vendor and special markup fields that depend on them. Hotkeys on the four markup
' and discount structure fields open the structure dialog to add or modify a master, and the name
' it returns through the shared Master_F3 or Master_AltM variable is put into the field.
' Validating the group name rebuilds up to twenty optional fields, using labels from LB, text
' boxes from TB and list controls from LM, driven by the configuration array in
' GlobalConstant.ConfItmMasterOpnFldVij.
Imports Microsoft.VisualBasic.PowerPacks
Imports CybeVia.AdvancePrint

Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

#Region "Class Variable"

#End Region

#Region "Function"


#End Region

#Region "User Defined Function"

#End Region

#Region "Event"

#End Region

    ''' <summary>
    ''' The Load handlers in this file have empty bodies, so a control's Load event triggers no
    ''' action here; the work is done in the Text_Change, KeyDown and Validate handlers.
    ''' </summary>
    Private Sub txtSaleStrucMarkUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleStrucMarkUp.Load

    End Sub

    ''' <summary>
    ''' Only an exact upper-case "Y" shows the special markup field; "y", "N", an empty string or
    ''' any other text hides it.
    ''' </summary>
    Private Sub txtSaleStrucMarkUp_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleStrucMarkUp.Text_Change
        If txtSaleStrucMarkUp.TextBox1.Text = "Y" Then
            txtSaleSpcMarkup.Visible = True
        Else
            txtSaleSpcMarkup.Visible = False
        End If
    End Sub

    Private Sub txtSaleAccHere_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleAccYesNo.Load

    End Sub

    ''' <summary>
    ''' Shows or hides the sale account inputs. The exact text "Y" shows txtSpcSaleAcc and
    ''' txtSaleAcc and enables lblSpcAccPurc. Any other value hides and disables them.
    ''' </summary>
    Private Sub txtSaleAccHere_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleAccYesNo.Text_Change
        If txtSaleAccYesNo.TextBox1.Text = "Y" Then
            txtSpcSaleAcc.Visible = True
            lblSpcAccPurc.Enabled = True
            txtSaleAcc.Visible = True
            ' The special sale account flag is overwritten to mirror this switch, so it is "Y"
            ' when the inputs are shown and "N" when they are hidden, whatever it held before.
            txtSpcSaleAcc.TextBox1.Text = "Y"
        Else
            txtSpcSaleAcc.Visible = False
            lblSpcAccPurc.Enabled = False
            txtSaleAcc.Visible = False
            txtSpcSaleAcc.TextBox1.Text = "N"
        End If
    End Sub

    Private Sub txtPurAccHere_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurAccYesNo.Load

    End Sub

    ''' <summary>
    ''' Purchase counterpart of the sale account toggle: "Y" shows txtSpcPurAcc and txtPurAccount,
    ''' enables Label10 and forces the flag to "Y"; any other text hides them and forces "N".
    ''' </summary>
    Private Sub txtPurAccHere_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurAccYesNo.Text_Change
        If txtPurAccYesNo.TextBox1.Text = "Y" Then
            txtSpcPurAcc.Visible = True
            Label10.Enabled = True
            txtPurAccount.Visible = True
            txtSpcPurAcc.TextBox1.Text = "Y"
        Else
            txtSpcPurAcc.Visible = False
            Label10.Enabled = False
            txtPurAccount.Visible = False
            txtSpcPurAcc.TextBox1.Text = "N"
        End If
    End Sub

    Private Sub txtVenderAccHere_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVenderAccYesNo.Load

    End Sub

    ''' <summary>
    ''' The vendor field is visible only while this switch holds exactly "Y".
    ''' </summary>
    Private Sub txtVenderAccHere_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVenderAccYesNo.Text_Change
        If txtVenderAccYesNo.TextBox1.Text = "Y" Then
            txtVender.Visible = True
        Else
            txtVender.Visible = False
        End If
    End Sub


    Private Sub txtPurDisComp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurDisComp.Load

    End Sub


    Private Sub lblOp10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOp10.Click

    End Sub

    Private Sub txtStkQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStkQty.Load

    End Sub

    Private Sub txtSaleSpcDiscount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleSpcDiscount.Load

    End Sub

    Private Sub txtSaleSpcMarkup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaleSpcMarkup.Load

    End Sub

    Private Sub txtPurSpcMarkup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurSpcMarkup.Load

    End Sub


    ''' <summary>
    ''' Key handler for the sale special markup field. F3 or Alt+C opens the structure dialog to
    ''' create a markup master, and Alt+M or Ctrl+M opens it to modify the master whose name is in
    ''' the field. A key event carries a single KeyCode, so at most one of the two blocks runs for a
    ''' given press.
    ''' </summary>
    Private Sub txtSaleSpcMarkup_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSaleSpcMarkup.Text_KeyDown

        ' VB's Or and And evaluate both sides here, which does no harm because each operand is a
        ' plain comparison.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the user's add right for markup structures the handler returns before the
            ' dialog is touched, so the key press has no effect.
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Add = False Then
                Exit Sub
            End If
            ' Master_F3 is cleared before the dialog opens, so a non-empty value after it closes
            ' can only have been set during this dialog session.
            frmDisMarkupStructure.Master_F3New = True
            Master_F3 = ""
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Markup Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
            ' The dialog is shown modally over this form and then disposed. The default form
            ' instance is rebuilt on its next reference, so the type, title and label must be set
            ' again on every call, as the code does.
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            ' An empty Master_F3 after the dialog closes is treated as no new master, and the
            ' field is left unchanged.
            If Master_F3 = "" Then Exit Sub

            ' The list is reduced to the single returned name and that entry is selected, so the
            ' field's list and its text agree on the new master.
            txtSaleSpcMarkup.ListBox1.Items.Clear()
            txtSaleSpcMarkup.ListBox1.Items.Add(Master_F3)
            txtSaleSpcMarkup.ListBox1.SelectedIndex = 0
            txtSaleSpcMarkup.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Both return variables are cleared so a stale name cannot be picked up by the next
            ' add or modify in any of the four handlers.
            Master_AltM = ""
        End If
        '##################################################################
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Modify = False Then
                Exit Sub
            End If
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Markup Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
            ' The dialog receives the code of the master currently named in the field, looked up
            ' by name under the markup-structure master type.
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtSaleSpcMarkup.TextBox1.Text, CInt(GlobalEnumCore.ClsSrvType.mtDisMarkupStructure), 0)
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            ' Master_AltM is read after the dialog closes. It is not cleared before the dialog
            ' opens on this path, so a value left over from earlier would also pass this check.
            If Master_AltM = "" Then Exit Sub

            txtSaleSpcMarkup.ListBox1.Items.Clear()
            txtSaleSpcMarkup.ListBox1.Items.Add(Master_AltM)
            txtSaleSpcMarkup.ListBox1.SelectedIndex = 0
            txtSaleSpcMarkup.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Same add and modify flow as the sale markup handler, with the same markup rights and dialog
    ''' setup; only the target field, txtPurSpcMarkup, differs.
    ''' </summary>
    Private Sub txtPurSpcMarkup_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPurSpcMarkup.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Add = False Then
                Exit Sub
            End If
            frmDisMarkupStructure.Master_F3New = True
            Master_F3 = ""
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Markup Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If Master_F3 = "" Then Exit Sub

            txtPurSpcMarkup.ListBox1.Items.Clear()
            txtPurSpcMarkup.ListBox1.Items.Add(Master_F3)
            txtPurSpcMarkup.ListBox1.SelectedIndex = 0
            txtPurSpcMarkup.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        '##################################################################
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Modify = False Then
                Exit Sub
            End If
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Markup Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Markup"
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtPurSpcMarkup.TextBox1.Text, CInt(GlobalEnumCore.ClsSrvType.mtDisMarkupStructure), 0)
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtPurSpcMarkup.ListBox1.Items.Clear()
            txtPurSpcMarkup.ListBox1.Items.Add(Master_AltM)
            txtPurSpcMarkup.ListBox1.SelectedIndex = 0
            txtPurSpcMarkup.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub


    ''' <summary>
    ''' Discount version of the flow. It checks the DiscountStructure add and modify rights, sets
    ''' the dialog's MarkupDiscountType to "Discount", and looks up the code under the
    ''' discount-structure master type instead of the markup one.
    ''' </summary>
    Private Sub txtSaleSpcDiscount_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSaleSpcDiscount.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Add = False Then
                Exit Sub
            End If
            frmDisMarkupStructure.Master_F3New = True
            Master_F3 = ""
            frmDisMarkupStructure.MarkupDiscountType = "Discount"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Discount Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If Master_F3 = "" Then Exit Sub

            txtSaleSpcDiscount.ListBox1.Items.Clear()
            txtSaleSpcDiscount.ListBox1.Items.Add(Master_F3)
            txtSaleSpcDiscount.ListBox1.SelectedIndex = 0
            txtSaleSpcDiscount.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        '##################################################################
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Modify = False Then
                Exit Sub
            End If
            frmDisMarkupStructure.MarkupDiscountType = "Discount"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Discount Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
            ' The name-to-code lookup uses mtDisCountStructure, so a name that only exists as a
            ' markup structure does not match here.
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtSaleSpcDiscount.TextBox1.Text, CInt(GlobalEnumCore.ClsSrvType.mtDisCountStructure), 0)
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtSaleSpcDiscount.ListBox1.Items.Clear()
            txtSaleSpcDiscount.ListBox1.Items.Add(Master_AltM)
            txtSaleSpcDiscount.ListBox1.SelectedIndex = 0
            txtSaleSpcDiscount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    Private Sub txtPurSpcDiscount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurSpcDiscount.Load

    End Sub

    ''' <summary>
    ''' Purchase discount field; it is identical to the sale discount handler apart from filling
    ''' txtPurSpcDiscount.
    ''' </summary>
    Private Sub txtPurSpcDiscount_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtPurSpcDiscount.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Add = False Then
                Exit Sub
            End If
            frmDisMarkupStructure.Master_F3New = True
            Master_F3 = ""
            frmDisMarkupStructure.MarkupDiscountType = "Discount"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Add Discount Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If Master_F3 = "" Then Exit Sub

            txtPurSpcDiscount.ListBox1.Items.Clear()
            txtPurSpcDiscount.ListBox1.Items.Add(Master_F3)
            txtPurSpcDiscount.ListBox1.SelectedIndex = 0
            txtPurSpcDiscount.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        '##################################################################
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Modify = False Then
                Exit Sub
            End If
            frmDisMarkupStructure.MarkupDiscountType = "Discount"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Discount Structrue Master"
            frmDisMarkupStructure.lblNoOf.Text = "No.Of Discount"
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtPurSpcDiscount.TextBox1.Text, CInt(GlobalEnumCore.ClsSrvType.mtDisCountStructure), 0)
            frmDisMarkupStructure.ShowDialog(Me)
            frmDisMarkupStructure.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtPurSpcDiscount.ListBox1.Items.Clear()
            txtPurSpcDiscount.ListBox1.Items.Add(Master_AltM)
            txtPurSpcDiscount.ListBox1.SelectedIndex = 0
            txtPurSpcDiscount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Raises the list control above any control it overlaps, so it stays visible and clickable
    ''' while it has focus.
    ''' </summary>
    Private Sub LM1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LM1.GotFocus
        LM1.BringToFront()
    End Sub

    Private Sub LM1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles LM1.Load

    End Sub

    ''' <summary>
    ''' Attached to every optional-field list control built in LoadOptionalText. It returns
    ''' immediately, so key presses on those lists get no extra handling from this form.
    ''' </summary>
    Public Sub Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds the optional-field area from the field configuration of the selected account group.
    ''' Slots 0 to 19 of LB, TB and LM are first hidden and blanked. The result of
    ''' MasterAccGrpOptional then selects one of three paths: load a fixed configuration, show no
    ''' fields, or load the group's own configuration. Any other result leaves every slot hidden.
    ''' </summary>
    Private Sub LoadOptionalText()
        Dim FldIdx As Integer
        Dim I0 As Integer
        Dim J1 As Integer
        Dim I1 As Integer
        Dim BeforeCheck As Integer

        ' Resets all twenty slots before any configuration is applied, so fields from a previously
        ' chosen group never remain on screen.
        For I5 As Integer = 0 To 19
            LB(I5).Visible = False
            TB(I5).Visible = False
            LM(I5).Visible = False
            LB(I5).Text = ""
            TB(I5).Text = ""
            LM(I5).Text = ""
        Next

        ' The result depends on the company database path and the group name typed in txtGrpName.
        ' Each value is handled by its own branch below.
        BeforeCheck = MasterStuctures.MasterAccGrpOptional(CompInfo.DatabaseFullPath, txtGrpName.TextBox1.Text, ClsSrvType.mtAccGRP)

        If BeforeCheck = 0 Then
            ' A result of 0 loads the configuration stored under code 102 rather than one derived
            ' from the group.
            Call LoadConfigMastOptFld(102)
            ' The field count is kept on element 0 of the configuration array, while each field's
            ' own settings sit at its own index.
            If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld > 0 Then
                For I1 = 0 To GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld - 1
                    LB(I1).Text = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(I1).Name
                    LB(I1).Visible = True
                    TB(I1).Visible = True
                    ' A field marked MaitainData = "Yes" is shown as a list control in place of
                    ' its text box.
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(I1).MaitainData = "Yes" Then
                        ' Each slot index maps to the list type one above it. Slot 0 gets Itm_OF1,
                        ' slot 4 gets Itm_OF5, and slot 19 gets Itm_OF20.
                        If I1 = 0 Then LM(I1).ListLoadType = ListLoadType.Itm_OF1
                        If I1 = 1 Then LM(I1).ListLoadType = ListLoadType.Itm_OF2
                        If I1 = 2 Then LM(I1).ListLoadType = ListLoadType.Itm_OF3
                        If I1 = 3 Then LM(I1).ListLoadType = ListLoadType.Itm_OF4
                        If I1 = 4 Then LM(I1).ListLoadType = ListLoadType.Itm_OF5
                        If I1 = 5 Then LM(I1).ListLoadType = ListLoadType.Itm_OF6
                        If I1 = 6 Then LM(I1).ListLoadType = ListLoadType.Itm_OF7
                        If I1 = 7 Then LM(I1).ListLoadType = ListLoadType.Itm_OF8
                        If I1 = 8 Then LM(I1).ListLoadType = ListLoadType.Itm_OF9
                        If I1 = 9 Then LM(I1).ListLoadType = ListLoadType.Itm_OF10
                        If I1 = 10 Then LM(I1).ListLoadType = ListLoadType.Itm_OF11
                        If I1 = 11 Then LM(I1).ListLoadType = ListLoadType.Itm_OF12
                        If I1 = 12 Then LM(I1).ListLoadType = ListLoadType.Itm_OF13
                        If I1 = 13 Then LM(I1).ListLoadType = ListLoadType.Itm_OF14
                        If I1 = 14 Then LM(I1).ListLoadType = ListLoadType.Itm_OF15
                        If I1 = 15 Then LM(I1).ListLoadType = ListLoadType.Itm_OF16
                        If I1 = 16 Then LM(I1).ListLoadType = ListLoadType.Itm_OF17
                        If I1 = 17 Then LM(I1).ListLoadType = ListLoadType.Itm_OF18
                        If I1 = 18 Then LM(I1).ListLoadType = ListLoadType.Itm_OF19
                        If I1 = 19 Then LM(I1).ListLoadType = ListLoadType.Itm_OF20
                        ' The control is renamed to the form "LM(3)" for slot 3, giving each list
                        ' a distinct name.
                        LM(I1).Name = "LM(" & I1 & ")"
                        LM(I1).Visible = True
                        ' Copying the text box's tab index keeps keyboard order unchanged when the
                        ' list replaces the box.
                        LM(I1).TabIndex = TB(I1).TabIndex
                        LM(I1).BringToFront()
                        ' Removing the handler before adding it keeps exactly one subscription,
                        ' even when this routine runs again for another group. RemoveHandler on a
                        ' handler that is not attached does nothing.
                        RemoveHandler LM(I1).Text_KeyDown, AddressOf Text_KeyDown
                        AddHandler LM(I1).Text_KeyDown, AddressOf Text_KeyDown
                        ' The list is sized to 305 and placed at the text box's position, and the
                        ' box is then hidden, so the list occupies the field's place on the form.
                        LM(I1).Width = 305
                        LM(I1).Top = TB(I1).Top
                        LM(I1).Left = TB(I1).Left
                        TB(I1).Visible = False
                        ' Lets pending window messages, including repaints, be processed after
                        ' each list is placed.
                        Application.DoEvents()
                    Else
                        ' A plain text field that has no list gets proper-case entry and the wide
                        ' 305 width.
                        If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(I1).Type = "Text" Then
                            TB(I1).TextLoadType = TextLoadType.ProperCase
                            TB(I1).Width = 305
                        End If
                    End If
                    ' The type checks below run whatever MaitainData holds, so a list-backed
                    ' numeric, Yes/No or date field also configures its hidden text box.
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(I1).Type = "Numeric" Then
                        TB(I1).TextLoadType = TextLoadType.NumbericDeci
                        TB(I1).TextDecimalLen = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(I1).Deci
                        TB(I1).Width = 125
                        ' Defaults are written only when the inner text box is empty, so an
                        ' existing value is kept. An empty numeric field becomes "0.00" whatever
                        ' its configured decimal length.
                        If TB(I1).TextBox1.Text = "" Then TB(I1).TextBox1.Text = "0.00"
                    End If
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(I1).Type = "Yes/No" Then
                        TB(I1).TextLoadType = TextLoadType.YesNo
                        ' Yes/No fields are narrowed to 22 and default to "N".
                        TB(I1).Width = 22
                        If TB(I1).TextBox1.Text = "" Then TB(I1).TextBox1.Text = "N"
                    End If
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(I1).Type = "Date" Then
                        TB(I1).TextLoadType = TextLoadType.DateText
                        TB(I1).Width = 125
                        ' An empty date field defaults to the start of the financial year, written
                        ' in dd-MM-yyyy form.
                        If TB(I1).TextBox1.Text = "" Then TB(I1).TextBox1.Text = Format(CompanyInfoIxdatix.FYBegin, "dd-MM-yyyy")
                    End If
                Next I1
                ' Lists are raised from the last configured slot down to the first, so slot 0 ends
                ' on top. With three fields the order is LM(2), LM(1), LM(0).
                For J1 = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld To 1 Step -1
                    LM(J1 - 1).BringToFront()
                Next J1
            End If
        ElseIf BeforeCheck = 1 Then
            ' A result of 1 means the group shows no optional fields. The shared count is zeroed,
            ' so code that reads NoofOptFld afterwards sees none, and all twenty slots are cleared
            ' again.
            GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld = 0
            For I0 = 0 To 19
                LB(I0).Visible = False
                TB(I0).Visible = False
                LM(I0).Visible = False
                LB(I0).Text = ""
                TB(I0).Text = ""
                LM(I0).Text = ""
            Next
        ElseIf BeforeCheck = 2 Then
            ' A result of 2 loads the configuration stored under the group's own master code,
            ' looked up from the name in txtGrpName.
            Call LoadConfigMastOptFld(GlobalConstant.C_MS.MasterName2Code(txtGrpName.TextBox1.Text, ClsSrvType.mtAccGRP, 0))
            If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld > 0 Then
                ' Each field is set up by the same rules as in the first branch: list mapping,
                ' overlay, widths and defaults by type.
                For FldIdx = 0 To GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(0).NoofOptFld - 1
                    LB(FldIdx).Text = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(FldIdx).Name
                    LB(FldIdx).Visible = True
                    TB(FldIdx).Visible = True
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(FldIdx).MaitainData = "Yes" Then
                        If FldIdx = 0 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF1
                        If FldIdx = 1 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF2
                        If FldIdx = 2 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF3
                        If FldIdx = 3 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF4
                        If FldIdx = 4 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF5
                        If FldIdx = 5 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF6
                        If FldIdx = 6 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF7
                        If FldIdx = 7 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF8
                        If FldIdx = 8 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF9
                        If FldIdx = 9 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF10
                        If FldIdx = 10 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF11
                        If FldIdx = 11 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF12
                        If FldIdx = 12 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF13
                        If FldIdx = 13 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF14
                        If FldIdx = 14 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF15
                        If FldIdx = 15 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF16
                        If FldIdx = 16 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF17
                        If FldIdx = 17 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF18
                        If FldIdx = 18 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF19
                        If FldIdx = 19 Then LM(FldIdx).ListLoadType = ListLoadType.Itm_OF20
                        LM(FldIdx).Name = "LM(" & FldIdx & ")"
                        LM(FldIdx).Visible = True
                        LM(FldIdx).TabIndex = TB(FldIdx).TabIndex
                        LM(FldIdx).BringToFront()
                        RemoveHandler LM(FldIdx).Text_KeyDown, AddressOf Text_KeyDown
                        AddHandler LM(FldIdx).Text_KeyDown, AddressOf Text_KeyDown
                        LM(FldIdx).Width = 305
                        LM(FldIdx).Top = TB(FldIdx).Top
                        LM(FldIdx).Left = TB(FldIdx).Left
                        TB(FldIdx).Visible = False
                        Application.DoEvents()
                    Else
                        If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(FldIdx).Type = "Text" Then
                            TB(FldIdx).TextLoadType = TextLoadType.ProperCase
                            TB(FldIdx).Width = 305
                        End If
                    End If
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(FldIdx).Type = "Numeric" Then
                        TB(FldIdx).TextLoadType = TextLoadType.NumbericDeci
                        TB(FldIdx).TextDecimalLen = GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(FldIdx).Deci
                        TB(FldIdx).Width = 125
                        If TB(FldIdx).TextBox1.Text = "" Then TB(FldIdx).TextBox1.Text = "0.00"
                    End If
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(FldIdx).Type = "Yes/No" Then
                        TB(FldIdx).TextLoadType = TextLoadType.YesNo
                        TB(FldIdx).Width = 22
                        If TB(FldIdx).TextBox1.Text = "" Then TB(FldIdx).TextBox1.Text = "N"
                    End If
                    If GlobalConstant.ConfItmMasterOpnFldVij.udtMasterOpFldConfigItem(FldIdx).Type = "Date" Then
                        TB(FldIdx).TextLoadType = TextLoadType.DateText
                        TB(FldIdx).Width = 125
                        If TB(FldIdx).TextBox1.Text = "" Then TB(FldIdx).TextBox1.Text = Format(CompanyInfoIxdatix.FYBegin, "dd-MM-yyyy")
                    End If
                Next FldIdx
            End If
        End If
    End Sub

    ''' <summary>
    ''' The optional fields are rebuilt each time the group name is validated, so changing the group
    ''' replaces the whole set of optional fields.
    ''' </summary>
    Private Sub txtGrpName_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrpName.Text_Validate
        Call LoadOptionalText()
    End Sub

    Private Sub frmItem_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove

    End Sub
End Class
