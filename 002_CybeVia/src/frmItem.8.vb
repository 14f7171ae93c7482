' Event handlers for the item master form that check the item name, show or hide the
' alternate-unit fields when the unit changes, fill the default-unit and applies-on lists, and
' build an automatic alias from the chosen group's numbering settings. Group and item names are
' turned into codes through C_MS, and group settings are then read from master1 over GetConnection
' with ADODB recordsets. The handlers share form state: ModMasterCode decides whether alias
' generation and GST defaults run and whether a name match counts as a duplicate. The hidden
' txtTMPMU, txtTMPAU and txtTMPSU boxes drive the default-unit lists, and the unit handler writes
' txtTMPMU, so those lists reflect the last unit entered.
Imports ADODB
Imports System.Data.OleDb
Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after the name box passes validation and shows each problem found in the shared
    ''' frmMsgOk dialog, with focus returned to the name.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        Dim ms As String
        ' Checks are skipped when validation is switched off or saving is disabled, so no warning
        ' appears on a read-only or closing form.
        If bValidateTextBox = False Or cmdSave.Enabled = False Then
            Exit Sub
        End If
        ' A blank name only warns when refreshTest is set, and the method does not exit here, so
        ' the duplicate, alias and image steps below still run.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            ' YesNoClick is cleared before each dialog so that a caller reading it afterwards does
            ' not see an earlier answer.
            YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            My.Forms.frmMsgOk.ShowDialog(Me)
            ' The default frmMsgOk instance is disposed after each dialog, so the next My.Forms
            ' access builds a fresh copy with no leftover text or image.
            My.Forms.frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' A code above zero means the name already belongs to a master of type 6, and comparing it
        ' with ModMasterCode lets the item being edited keep its own name. For example, if
        ' ModMasterCode is 42 and the name resolves to 42, no warning is shown.
        If C_MS.MasterName2Code(txtName.TextBox1.Text, 6, 0) > 0 And ModMasterCode <> _
            C_MS.MasterName2Code(txtName.TextBox1.Text, 6, 0) Then
            'changed on 28/03/07 ,to check for disable or non-disable master.
            'there was confusion while passing a master as disable or non-disable
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), 6, 0)) = True Then
                ms = "Master Name Already Exists as Deactivated Master."
            Else
                ms = "Master Name Already Exists."
            End If

            YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = ms
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
            txtName.Focus()
            ' Leaves on a duplicate name, so the alias comparison and image loading are skipped.
            Exit Sub
        End If
        ' The name and the alias must differ, but an empty name with an empty alias is not
        ' reported because of the length test.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            My.Forms.frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            My.Forms.frmMsgOk.lblTitle.Text = "Invalid Data !"
            My.Forms.frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            My.Forms.frmMsgOk.ShowDialog(Me)
            My.Forms.frmMsgOk.Dispose()
            txtName.Focus()
        End If

        ' With ItemImageBasis at 0 the picture comes from a file named after the item, for example
        ' ImgItmFolder\Pen.jpg for the name Pen, and any error setting the location is swallowed
        ' so validation continues.
        If AccImage.Enabled = True And GlobalConstant.ConfInventoryVij.ItemImageBasis = 0 Then
            If txtName.TextBox1.Text <> "" Then
                Try
                    AccImage.ImageLocation = ImgItmFolder & "\" & txtName.TextBox1.Text & ".jpg"
                Catch ex As Exception

                End Try
            End If
        End If
        ' Until FirstTimeActive is set, focus is put back on the name after every check, including
        ' ones that passed.
        If FirstTimeActive = False Then
            txtName.Focus()
        End If
    End Sub

    Private Sub txtSubConType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubConType.Load
    End Sub
    ''' <summary>
    ''' Whenever the main unit changes, the temporary main-unit box and the alternate unit are reset
    ''' to it and the alternate unit's list is cleared, so the alternate and sub-unit entries start
    ''' from scratch.
    ''' </summary>
    Private Sub txtUnit_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnit.Text_Change
        txtTMPMU.TextBox1.Text = txtUnit.TextBox1.Text
        txtAltUnit.TextBox1.Text = txtUnit.TextBox1.Text
        txtAltUnit.ListBox1.Items.Clear()
        ' Equal main and alternate units hide every alternate-unit quantity, conversion and price
        ' field and disable their labels and KpGroup3. The Else branch turns them all back on.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblAltCF.Enabled = False
            lblConCT.Enabled = False
            lblOpAU.Enabled = False
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
            txtConFact.Visible = False
            txtConType.Visible = False
            txtOpAltStk.Visible = False
            KpGroup3.Enabled = False
            lblSalePriceAlt.Enabled = False
            lblPurPriceAlt.Enabled = False
            lblMRPAlt.Enabled = False
            lblMinSaleAlt.Enabled = False
            txtAltSalePrice.Visible = False
            txtAltPurPrice.Visible = False
            txtAltMRPPrice.Visible = False
            txtAltMinSale.Visible = False
        Else
            lblAltCF.Enabled = True
            lblConCT.Enabled = True
            lblOpAU.Enabled = True
            lblSubU.Enabled = True
            txtSubUnit.Visible = True
            txtConFact.Visible = True
            txtConType.Visible = True
            txtOpAltStk.Visible = True
            KpGroup3.Enabled = True
            lblSalePriceAlt.Enabled = True
            lblPurPriceAlt.Enabled = True
            lblMRPAlt.Enabled = True
            lblMinSaleAlt.Enabled = True
            txtAltSalePrice.Visible = True
            txtAltPurPrice.Visible = True
            txtAltMRPPrice.Visible = True
            txtAltMinSale.Visible = True
        End If
        ' With a single unit, only Main Unit can be chosen for purchase and sale applies-on, and
        ' both selectors are locked.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtPurAppOn.ListBox1.SelectedIndex = 0
            txtSaleAppOn.ListBox1.SelectedIndex = 0
            txtSaleAppOn.Enabled = False
            txtPurAppOn.Enabled = False
            lblPurApp.Enabled = False
            lblSaleApp.Enabled = False
        End If
        ' Once the units differ, both selectors are enabled with Main, Alt. and All choices, and
        ' the first entry is selected.
        If Not txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            txtSaleAppOn.Enabled = True
            txtPurAppOn.Enabled = True
            lblPurApp.Enabled = True
            lblSaleApp.Enabled = True
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
            txtPurAppOn.ListBox1.Items.Add("All Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
            txtPurAppOn.ListBox1.SelectedIndex = 0
            txtSaleAppOn.ListBox1.SelectedIndex = 0
        End If
        ' This runs last, so whenever the alternate unit differs from the sub unit it replaces the
        ' lists built above with four entries that include Sub. Unit. For example, main Kg,
        ' alternate Kg and an empty sub unit end with all four entries enabled.
        If Not txtAltUnit.TextBox1.Text = txtSubUnit.TextBox1.Text Then
            txtSaleAppOn.Enabled = True
            txtPurAppOn.Enabled = True
            lblPurApp.Enabled = True
            lblSaleApp.Enabled = True
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
            txtPurAppOn.ListBox1.Items.Add("Sub. Unit")
            txtPurAppOn.ListBox1.Items.Add("All Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("Sub. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
            txtPurAppOn.ListBox1.SelectedIndex = 0
            txtSaleAppOn.ListBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub txtConType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConType.Load
    End Sub

    ''' <summary>
    ''' If the purchase default is hidden, leaving the sale default moves straight to the tab at
    ''' index 1 (the second tab), because there is no next field on this tab.
    ''' </summary>
    Private Sub txtDefUnitSale_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefUnitSale.Leave
        If txtDefUnitPur.Visible = False Then
            TabControl1.SelectTab(1)
        End If
    End Sub

    ''' <summary>
    ''' The list is rebuilt on every focus from the temporary unit boxes: one entry when main equals
    ''' alternate, two when alternate equals sub, and otherwise three. For example, Kg, Box and Box
    ''' gives Main Unit and Alt. Unit.
    ''' </summary>
    Private Sub txtDefUnitSale_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefUnitSale.GotFocus
        If txtTMPMU.TextBox1.Text = txtTMPAU.TextBox1.Text Then
            txtDefUnitSale.ListBox1.Items.Clear()
            txtDefUnitSale.ListBox1.Items.Add("Main Unit")
        ElseIf txtTMPMU.TextBox1.Text <> txtTMPAU.TextBox1.Text And txtTMPAU.TextBox1.Text = txtTMPSU.TextBox1.Text Then
            txtDefUnitSale.ListBox1.Items.Clear()
            txtDefUnitSale.ListBox1.Items.Add("Main Unit")
            txtDefUnitSale.ListBox1.Items.Add("Alt. Unit")
        Else
            txtDefUnitSale.ListBox1.Items.Clear()
            txtDefUnitSale.ListBox1.Items.Add("Main Unit")
            txtDefUnitSale.ListBox1.Items.Add("Alt. Unit")
            txtDefUnitSale.ListBox1.Items.Add("Sub. Unit")
        End If
        ' The selection and text are reset to Main Unit each time focus arrives, so an earlier
        ' choice is not kept.
        txtDefUnitSale.ListBox1.SelectedIndex = 0
        txtDefUnitSale.TextBox1.Text = "Main Unit"
    End Sub

    ''' <summary>
    ''' Builds the purchase default list with the same three-way rule as the sale default and resets
    ''' it to Main Unit on every focus.
    ''' </summary>
    Private Sub txtDefUnitPur_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefUnitPur.GotFocus
        If txtTMPMU.TextBox1.Text = txtTMPAU.TextBox1.Text Then
            txtDefUnitPur.ListBox1.Items.Clear()
            txtDefUnitPur.ListBox1.Items.Add("Main Unit")
        ElseIf txtTMPMU.TextBox1.Text <> txtTMPAU.TextBox1.Text And txtTMPAU.TextBox1.Text = txtTMPSU.TextBox1.Text Then
            txtDefUnitPur.ListBox1.Items.Clear()
            txtDefUnitPur.ListBox1.Items.Add("Main Unit")
            txtDefUnitPur.ListBox1.Items.Add("Alt. Unit")
        Else
            txtDefUnitPur.ListBox1.Items.Clear()
            txtDefUnitPur.ListBox1.Items.Add("Main Unit")
            txtDefUnitPur.ListBox1.Items.Add("Alt. Unit")
            txtDefUnitPur.ListBox1.Items.Add("Sub. Unit")
        End If
        txtDefUnitPur.ListBox1.SelectedIndex = 0
        txtDefUnitPur.TextBox1.Text = "Main Unit"
    End Sub

    Private Sub txtDefUnitPur_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefUnitPur.Leave

    End Sub

    ''' <summary>
    ''' Fills the purchase default list once when the control loads, so it has entries before it
    ''' first gets focus.
    ''' </summary>
    Private Sub txtDefUnitPur_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefUnitPur.Load
        If txtTMPMU.TextBox1.Text = txtTMPAU.TextBox1.Text Then
            txtDefUnitPur.ListBox1.Items.Clear()
            txtDefUnitPur.ListBox1.Items.Add("Main Unit")
        ElseIf txtTMPMU.TextBox1.Text <> txtTMPAU.TextBox1.Text And txtTMPAU.TextBox1.Text = txtTMPSU.TextBox1.Text Then
            txtDefUnitPur.ListBox1.Items.Clear()
            txtDefUnitPur.ListBox1.Items.Add("Main Unit")
            txtDefUnitPur.ListBox1.Items.Add("Alt. Unit")
        Else
            txtDefUnitPur.ListBox1.Items.Clear()
            txtDefUnitPur.ListBox1.Items.Add("Main Unit")
            txtDefUnitPur.ListBox1.Items.Add("Alt. Unit")
            txtDefUnitPur.ListBox1.Items.Add("Sub. Unit")
        End If
        txtDefUnitPur.ListBox1.SelectedIndex = 0
        txtDefUnitPur.TextBox1.Text = "Main Unit"
    End Sub

    Private Sub txtOpAltStk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOpAltStk.Load
    End Sub
    Private Sub txtSubConFact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubConFact.Load
    End Sub

    Private Sub txtConFact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConFact.Load
    End Sub

    Private Sub Label58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Leaving the second notes field moves to the tab at index 6 (the seventh tab).
    ''' </summary>
    Private Sub txtItemNotes2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemNotes2.Leave
        TabControl1.SelectTab(6)
    End Sub

    Private Sub txtItemNotes2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemNotes2.Load
    End Sub

    ''' <summary>
    ''' When groups carry their own alias settings, leaving the group field reads the group's B6
    ''' flag and may generate the next item alias from that group's numbering fields.
    ''' </summary>
    Private Sub txtGrpName_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrpName.Leave
        Dim rsAlias As ADODB.Recordset
        Dim bAutoAlias As Boolean = False
        If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = True Then
            rsAlias = New ADODB.Recordset
            ' The group name is converted to its code for type 5, and a group with no row leaves
            ' auto-alias off.
            rsAlias.Open("Select B6  from master1 where mastertype=5 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5) & "", GetConnection)
            If rsAlias.RecordCount > 0 Then
                ' A B6 value of -1 switches auto-alias on for items in this group.
                If rsAlias.Fields("B6").Value = -1 Then
                    bAutoAlias = True
                Else
                    bAutoAlias = False
                End If
            Else
                bAutoAlias = False
            End If
            ' The alias box is locked or unlocked only when auto-alias is enabled in the
            ' configuration and the edition is at least STANDARD_Edition. Otherwise the lock stays
            ' as it was.
            If GlobalConstant.ConfInventoryVij.EnableAutoAlias = True And CurrentEdition >= STANDARD_Edition Then
                If bAutoAlias = True Then
                    txtAlias.TextLocked = TextLocked.LockTrue
                Else
                    txtAlias.TextLocked = TextLocked.LockFalse
                End If
            End If
            If bAutoAlias = True Then
                ' A fresh alias is built only while ModMasterCode is 0. The block after On Error
                ' handles any case that still has a blank alias.
                If ModMasterCode = 0 Then

                    TempMaxItemAlias = 0
                    rsAlias = New ADODB.Recordset
                    ' The highest V59 among items under this group is the base for the next
                    ' number. A NULL result, which means the group has no items yet, leaves the
                    ' base at 0.
                    rsAlias.Open("Select Max(V59) as v  from master1 where mastertype=6 and parentgrp=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5) & "", GetConnection)
                    If rsAlias.RecordCount > 0 Then
                        If IsDBNull(rsAlias("v").Value) = False Then
                            TempMaxItemAlias = Val(rsAlias.Fields("v").Value)
                        End If
                    Else
                        TempMaxItemAlias = 0
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableAutoAlias = True Then
                        Dim FixedPrefix, varPrefix, varSuffix As String
                        Dim varStarting As String = "1"
                        Dim varPadLength As Integer = 0
                        FixedPrefix = ""
                        varPrefix = ""
                        varSuffix = ""
                        varStarting = "1"
                        Dim rsgrp As ADODB.Recordset
                        rsgrp = New ADODB.Recordset
                        ' Group row fields: t2 goes before the number, t3 goes after it, v9 is the
                        ' starting value, b5 turns padding on, t4 gives the pad character and v10
                        ' gives the width.
                        rsgrp.Open("Select v9,v10,t2,t3,t4,b5 from master1 where mastertype=5 and code = " & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5) & "", GetConnection)
                        If rsgrp.RecordCount > 0 Then
                            If IsDBNull(rsgrp("t2").Value) = False Then
                                FixedPrefix = rsgrp("t2").Value
                            End If
                            If IsDBNull(rsgrp("t3").Value) = False Then
                                varPrefix = CStr(rsgrp("t3").Value)
                            End If
                            ' With no items yet, the number is v9 itself. Otherwise it is v9 plus
                            ' the highest V59, so v9 = 1 and a maximum of 4 gives 5.
                            If TempMaxItemAlias = 0 Then
                                If IsDBNull(rsgrp("v9").Value) = False Then
                                    varStarting = CStr(rsgrp("v9").Value)
                                End If
                            Else
                                If IsDBNull(rsgrp("v9").Value) = False Then
                                    varStarting = (rsgrp("v9").Value) + TempMaxItemAlias
                                End If
                            End If
                            ' Padding applies only when b5 is set, and otherwise the width stays 0
                            ' and the number is left unpadded.
                            If rsgrp("b5").Value = True Then
                                varSuffix = rsgrp("t4").Value
                                varPadLength = CInt(Val(rsgrp("v10").Value))
                            End If
                        End If
                        ' The alias is t2, then the padded number, then t3, trimmed. For example,
                        ' t2 "IT", number 105, t4 "0", v10 6 and t3 "-A" give "IT000105-A".
                        txtAlias.TextBox1.Text = Trim(FixedPrefix & varStarting.PadLeft(varPadLength, varSuffix) & varPrefix)
                        ' TempMaxItemAlias is then moved one past the base, or set to 1 when there
                        ' was none, so it holds the value this alias was built from.
                        If TempMaxItemAlias = 0 Then
                            TempMaxItemAlias = 1
                        Else
                            TempMaxItemAlias = TempMaxItemAlias + 1
                        End If
                    End If
                End If
                ' From here to the end of the method, any runtime error moves on to the next
                ' statement instead of being raised.
                On Error Resume Next
                ' This repeats the generation whenever the alias is still blank, including when
                ' ModMasterCode is not 0, using the same query, fields and formula as above.
                If Len(Trim(txtAlias.TextBox1.Text)) = 0 Then
                    TempMaxItemAlias = 0
                    rsAlias = New ADODB.Recordset
                    rsAlias.Open("Select Max(V59) as v  from master1 where mastertype=6 and parentgrp=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5) & "", GetConnection)
                    If rsAlias.RecordCount > 0 Then
                        If IsDBNull(rsAlias("v").Value) = False Then
                            TempMaxItemAlias = Val(rsAlias.Fields("v").Value)
                        End If
                    Else
                        TempMaxItemAlias = 0
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableAutoAlias = True Then
                        Dim FixedPrefix, varPrefix, varSuffix As String
                        Dim varStarting As String = "1"
                        Dim varPadLength As Integer = 0
                        FixedPrefix = ""
                        varPrefix = ""
                        varSuffix = ""
                        varStarting = "1"
                        Dim rsgrp As ADODB.Recordset
                        rsgrp = New ADODB.Recordset
                        rsgrp.Open("Select v9,v10,t2,t3,t4,b5 from master1 where mastertype=5 and code = " & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5) & "", GetConnection)
                        If rsgrp.RecordCount > 0 Then
                            If IsDBNull(rsgrp("t2").Value) = False Then
                                FixedPrefix = rsgrp("t2").Value
                            End If
                            If IsDBNull(rsgrp("t3").Value) = False Then
                                varPrefix = CStr(rsgrp("t3").Value)
                            End If
                            If TempMaxItemAlias = 0 Then
                                If IsDBNull(rsgrp("v9").Value) = False Then
                                    varStarting = CStr(rsgrp("v9").Value)
                                End If
                            Else
                                If IsDBNull(rsgrp("v9").Value) = False Then
                                    varStarting = (rsgrp("v9").Value) + TempMaxItemAlias
                                End If
                            End If
                            If rsgrp("b5").Value = True Then
                                varSuffix = rsgrp("t4").Value
                                varPadLength = CInt(Val(rsgrp("v10").Value))
                            End If
                        End If
                        txtAlias.TextBox1.Text = Trim(FixedPrefix & varStarting.PadLeft(varPadLength, varSuffix) & varPrefix)
                        If TempMaxItemAlias = 0 Then
                            TempMaxItemAlias = 1
                        Else
                            TempMaxItemAlias = TempMaxItemAlias + 1
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtGrpName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrpName.Load
    End Sub

    Private Sub txtGrpName_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtGrpName.MouseMove
    End Sub

    ''' <summary>
    ''' Text changes in the group field bring across the group's GST tax category and HSN code, but
    ''' only while ModMasterCode is 0, so existing items keep their own values.
    ''' </summary>
    Private Sub txtGrpName_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGrpName.Text_Change
        If ModMasterCode = 0 And CompanyInfoIxdatix.EnableGST = True Then
            txtTaxCategory.TextBox1.Text = C_MS.MasterItmGrpCateory(txtGrpName.TextBox1.Text, 5)
            txtTaxCategory.ListBox1.Text = txtTaxCategory.TextBox1.Text
            txtHSNCode.TextBox1.Text = C_MS.MasterItmGrpHSNCode(txtGrpName.TextBox1.Text, 5)
        End If

        ' When parameter details are enabled, the group's settings are loaded by code. A group set
        ' to IsOnlyBatch forces the parameter flag to N and locks it, and any other group sets Y
        ' and unlocks it.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            Dim udtGrp As New udtMasterItemGrp
            Dim lngMasterCode As Long = C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5, 0)
            udtGrp = LoadItemGrpMaster(lngMasterCode)
            If udtGrp.ParameterConfigType = ParameterConfigType.IsOnlyBatch Then
                txtParameter.TextBox1.Text = "N"
                txtParameter.TextLocked = TextLocked.LockTrue
            Else
                txtParameter.TextBox1.Text = "Y"
                txtParameter.TextLocked = TextLocked.LockFalse
            End If

            ' The batch expiry days field is shown for barcode batch type 1 or 2 when the group
            ' enables BCN and UBC batches, or when batches are enabled in the configuration. No
            ' branch hides it, so once shown it stays visible after a change of group.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtGrp.EnableBCN = True And udtGrp.MaintainUBCBatch = 1 Then
                Label22.Enabled = True
                txtBatchDayExpiry.Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True And udtGrp.EnableBCN = True And udtGrp.MaintainUBCBatch = 1 Then
                Label22.Enabled = True
                txtBatchDayExpiry.Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.EnableBatch = True Then
                Label22.Enabled = True
                txtBatchDayExpiry.Visible = True
            End If

        End If

    End Sub
End Class
