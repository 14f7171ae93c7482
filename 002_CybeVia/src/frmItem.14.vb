' Event handlers for the item master form. They reformat amount boxes when they are validated, and
' fill the default sale and purchase unit lists from how the three unit boxes txtTMPMU, txtTMPAU
' and txtTMPSU compare. They also open child dialogs (BOM master, selling-price calculation setup,
' report list, message box) and check an HSN/SAC code online. Results come back from the dialogs
' through shared variables: Master_F3 after an add and Master_AltM after a modify, each cleared
' once it is used. ModMasterCode of zero is treated throughout as a new item. cmdSave validates
' the form, writes the item, then rewrites its alias and critical-level rows under the item's
' code, and finally either closes the form or resets it for the next item.
Imports VB = Microsoft.VisualBasic
Imports System.Object
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb
Imports Chilkat_v9_5_0

Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reformats the entered price to GlobalConstant.ConfInventoryVij.ItemPriceDecimal places. CDbl raises an
    ''' exception on empty or non-numeric text, so the box must hold a number before validation.
    ''' </summary>
    Private Sub txtAltSalePrice_Text_Validate(sender As Object) Handles txtAltSalePrice.Text_Validate
        txtAltSalePrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltSalePrice.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtAltPurPrice_Text_Validate(sender As Object) Handles txtAltPurPrice.Text_Validate
        txtAltPurPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPurPrice.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtAltMRPPrice_Text_Validate(sender As Object) Handles txtAltMRPPrice.Text_Validate
        txtAltMRPPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltMRPPrice.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtAltMinSale_Text_Validate(sender As Object) Handles txtAltMinSale.Text_Validate
        txtAltMinSale.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltMinSale.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtSubSalePrice_Text_Validate(sender As Object) Handles txtSubSalePrice.Text_Validate
        txtSubSalePrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubSalePrice.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtSubPurPrice_Text_Validate(sender As Object) Handles txtSubPurPrice.Text_Validate
        txtSubPurPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubPurPrice.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtSubMRPPrice_Text_Validate(sender As Object) Handles txtSubMRPPrice.Text_Validate
        txtSubMRPPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubMRPPrice.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtSubMinSale_Text_Validate(sender As Object) Handles txtSubMinSale.Text_Validate
        txtSubMinSale.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubMinSale.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtStkValue_Text_Validate(sender As Object) Handles txtStkValue.Text_Validate
        txtStkValue.TextBox1.Text = KPCurrencyFormat(CDbl(txtStkValue.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    ''' <summary>
    ''' Opening stock quantities also go through the price formatter, so they are shown with
    ''' ItemPriceDecimal places rather than a separate quantity precision.
    ''' </summary>
    Private Sub txtOpAltStk_Text_Validate(sender As Object) Handles txtOpAltStk.Text_Validate
        txtOpAltStk.TextBox1.Text = KPCurrencyFormat(CDbl(txtOpAltStk.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    Private Sub txtOpSubQty_Text_Validate(sender As Object) Handles txtOpSubQty.Text_Validate
        txtOpSubQty.TextBox1.Text = KPCurrencyFormat(CDbl(txtOpSubQty.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
    End Sub
    ''' <summary>
    ''' The options depend on which unit boxes hold equal text. If main equals alt, only "Main Unit"
    ''' is offered. If alt differs from main but equals sub, "Main Unit" and "Alt. Unit" are
    ''' offered. Otherwise all three are offered. For example, Box/Pcs/Pcs gives two entries and
    ''' Box/Pcs/Gm gives three.
    ''' </summary>
    Private Sub txtDefUnitSale_Load(sender As Object, e As EventArgs) Handles txtDefUnitSale.Load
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
        ' On load the first entry is always chosen and any text is replaced. cmdSave stores the
        ' list position, so DefUnitSale is 0 unless the user picks another entry.
        txtDefUnitSale.ListBox1.SelectedIndex = 0
        txtDefUnitSale.TextBox1.Text = "Main Unit"
    End Sub
    ''' <summary>
    ''' The item picture is taken from ImgItmFolder plus the print name plus ".jpg". This happens
    ''' only when the image control is enabled and ItemImageBasis is 2. A blank print name leaves
    ''' the picture as it was.
    ''' </summary>
    Private Sub txtPrintName_Validated(sender As Object, e As EventArgs) Handles txtPrintName.Validated
        If AccImage.Enabled = True And GlobalConstant.ConfInventoryVij.ItemImageBasis = 2 Then
            If txtPrintName.TextBox1.Text = "" Then : Exit Sub
            Else
                Try
                    ' Any exception from setting the location is caught and ignored, so validation
                    ' of the print name still completes.
                    AccImage.ImageLocation = ImgItmFolder & "\" & txtPrintName.TextBox1.Text & ".jpg"
                Catch ex As Exception

                End Try

            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the report list in "Mastercodehistory" mode, with the current ModMasterCode as its
    ''' filter. It is shown modally and disposed once closed.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim FrmRpt As New frmReportLst
        FrmRpt.NewMasterType = "Mastercodehistory"
        FrmRpt.ReportFilters.Add(ModMasterCode)
        FrmRpt.ShowDialog(Me)
        FrmRpt.Dispose()
    End Sub
    ''' <summary>
    ''' F7 in an empty name box (after Trim) copies in the Name of the ItemGroups master with the
    ''' highest code. A name already typed is left alone.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        If (e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0) Then
            Dim Rdo As ADODB.Recordset
            Rdo = New ADODB.Recordset
            Rdo.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rdo = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterType.ItemGroups & " order by code desc", 1)
            ' The RecordCount check keeps the box blank when no group row exists.
            If Rdo.RecordCount > 0 Then txtName.TextBox1.Text = Rdo!Name
        End If
    End Sub
    ''' <summary>
    ''' DoEvents lets pending window messages run before the form is enabled. For a new item,
    ''' NewAccountBoxes_Walk is called with False here; cmdSave calls it with True after each new
    ''' item is saved.
    ''' </summary>
    Private Sub frmItem_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Application.DoEvents()
        Me.Enabled = True
        If ModMasterCode = 0 Then NewAccountBoxes_Walk(Me, False, NewItemBoxes)
    End Sub
    Private Sub txtEnableTagProcessBom_Load(sender As Object, e As EventArgs) Handles txtEnableTagProcessBom.Load

    End Sub
    ''' <summary>
    ''' The process-BOM box is shown only for the exact text "Y"; any other value hides it.
    ''' </summary>
    Private Sub txtEnableTagProcessBom_Text_Change(sender As Object, e As EventArgs) Handles txtEnableTagProcessBom.Text_Change
        If txtEnableTagProcessBom.TextBox1.Text = "Y" Then
            txtTagProccessBom.Visible = True
        Else
            txtTagProccessBom.Visible = False
        End If
    End Sub
    Private Sub txtTagProccessBom_Load(sender As Object, e As EventArgs) Handles txtTagProccessBom.Load

    End Sub
    ''' <summary>
    ''' F3 or Alt+C adds a BOM, and Alt+M or Ctrl+M modifies the named one. Each path returns early
    ''' unless the matching BOM_Add or BOM_Modify right is granted.
    ''' </summary>
    Private Sub txtTagProccessBom_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTagProccessBom.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.BOM_Add = False Then : Exit Sub
            End If


            FrmBOM.KpBackScreen1.lblTitle.Text = "Add BOM Master"
            ' The shared return values are blanked before the dialog opens. A name left over from
            ' an earlier dialog therefore cannot be mistaken for a BOM created this time.
            FrmBOM.Master_F3New = True
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()
            ' A non-blank Master_F3 becomes the list's single entry and the box text. It is then
            ' cleared, together with Master_AltM, so the next lookup starts empty.
            If Master_F3 = "" Then : Exit Sub
            Else
                Me.txtTagProccessBom.ListBox1.Items.Clear()
                Me.txtTagProccessBom.ListBox1.Items.Add(Master_F3)
                Me.txtTagProccessBom.ListBox1.SelectedIndex = 0
                Me.txtTagProccessBom.TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.BOM_Modify = False Then : Exit Sub
            End If

            FrmBOM.KpBackScreen1.lblTitle.Text = "Modify BOM Master"
            Dim RetCode As Long = 0
            ' The code is looked up from the current box text and handed to the dialog so that it
            ' opens on that BOM.
            FrmBOM.ModMasterCode = C_MS.MasterName2Code(Me.txtTagProccessBom.TextBox1.Text, 15, RetCode)
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()
            ' After a modify, the name returned in Master_AltM replaces the list and text, and is
            ' then cleared.
            If Master_AltM = "" Then
                Exit Sub
            Else
                Me.txtTagProccessBom.ListBox1.Items.Clear()
                Me.txtTagProccessBom.ListBox1.Items.Add(Master_AltM)
                Me.txtTagProccessBom.ListBox1.SelectedIndex = 0
                Me.txtTagProccessBom.TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If
        End If
    End Sub

    Private Sub txtBatchDetails_Load(sender As Object, e As EventArgs) Handles txtBatchDetails.Load

    End Sub
    ''' <summary>
    ''' The selling-price setup dialog gets MasterType 6 and the current ModMasterCode. Focus moves
    ''' to Button7 once the dialog is disposed.
    ''' </summary>
    Private Sub CmdSpCalConfig_Click(sender As Object, e As EventArgs) Handles CmdSpCalConfig.Click
        frmSPCalConfig.MasterType = 6
        frmSPCalConfig.tempModifyCode = ModMasterCode
        frmSPCalConfig.ShowDialog()
        frmSPCalConfig.Dispose()
        Button7.Focus()
    End Sub
    ''' <summary>
    ''' The setup button is visible only while the box holds "Y".
    ''' </summary>
    Private Sub txtSpCalConfig_Text_Change(sender As Object, e As EventArgs) Handles txtSpCalConfig.Text_Change

        If txtSpCalConfig.TextBox1.Text = "Y" Then
            CmdSpCalConfig.Visible = True
        Else
            CmdSpCalConfig.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Enter on "Y" both shows the button and opens the dialog straight away by calling the click
    ''' handler.
    ''' </summary>
    Private Sub txtSpCalConfig_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSpCalConfig.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtSpCalConfig.TextBox1.Text = "Y" Then
                CmdSpCalConfig.Visible = True
                CmdSpCalConfig_Click(sender, e)
            Else
                CmdSpCalConfig.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' ValidateHSNCode is called with a fresh token. Any non-empty reply is treated as a valid code
    ''' and parsed as JSON to show its "hsnDesc" field. An empty reply shows the invalid message.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim Tk As String = GetToken()
        If Len(ValidateHSNCode(Tk, txtHSNCode.TextBox1.Text)) > 0 Then
            Dim json As New ChilkatJsonObject
            ' The check and the parse each call ValidateHSNCode with the same token and code.
            Dim success As Boolean = json.Load(ValidateHSNCode(Tk, txtHSNCode.TextBox1.Text))
            frmMsgOk.MsgImg.Image = My.Resources.Resources.smile
            frmMsgOk.lblTitle.Text = "Valid HSN/SAC !!"
            frmMsgOk.lblMsg.Text = "Description : " & json.StringOf("hsnDesc")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
            frmMsgOk.lblTitle.Text = "Valid HSN/SAC !!"
            frmMsgOk.lblMsg.Text = "InValid HSN/SAC."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub


    ''' <summary>
    ''' The list is rebuilt with the same unit rules as txtDefUnitSale_Load each time the box gains
    ''' focus. The list selection goes back to the first entry, but text already in the box is kept.
    ''' Only a blank box is set to "Main Unit".
    ''' </summary>
    Private Sub txtDefUnitPur_Text_GotFocus(sender As Object, e As EventArgs) Handles txtDefUnitPur.Text_GotFocus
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
        If Len(Trim(txtDefUnitPur.TextBox1.Text)) > 0 Then
            txtDefUnitPur.TextBox1.Text = txtDefUnitPur.TextBox1.Text
        Else
            txtDefUnitPur.TextBox1.Text = "Main Unit"
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as the purchase box. Unlike the Load handler, it keeps a unit the user already
    ''' entered instead of forcing "Main Unit".
    ''' </summary>
    Private Sub txtDefUnitSale_Text_GotFocus(sender As Object, e As EventArgs) Handles txtDefUnitSale.Text_GotFocus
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
        txtDefUnitSale.ListBox1.SelectedIndex = 0
        If Len(Trim(txtDefUnitSale.TextBox1.Text)) > 0 Then
            txtDefUnitSale.TextBox1.Text = txtDefUnitSale.TextBox1.Text
        Else
            txtDefUnitSale.TextBox1.Text = "Main Unit"
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the unit box after a notice, moves focus to it, and sets ChageUnitInAll to True.
    ''' </summary>
    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
        frmMsgOk.lblTitle.Text = ("Unit Change Allowed !")
        frmMsgOk.lblMsg.Text = ("Unit Can be Change For This Item You Can Continue With Unit Change.")
        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
        txtUnit.TextListLocked = TextListLocked.LockFalse
        txtUnit.Focus()
        ChageUnitInAll = True
    End Sub

    ''' <summary>
    ''' Saves the item the form shows, into the item master fields the item loaders read back
    ''' (names to codes with the master types the form's other lookups use, Y/N to flags, list
    ''' choices as their positions), with the serial-number and batch settings the form's
    ''' setting pieces read. An edit or an F3 add closes the form; a new item blanks it.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim udtItem As GALRAZO.NewMasterService.udtMasterItem
        Dim udtSrNo As GALRAZO.MasterConfig.udtItemSerialNoSetting
        Dim udtBatch As GALRAZO.MasterConfig.udtItemBatchSetting
        Dim Msg As String = ""
        ' Only the first failing check sets Msg, in this order: right to modify, blank name,
        ' duplicate name, unknown group, unknown unit. The duplicate test passes when the name's
        ' code equals ModMasterCode. So editing item 45 "Pen" and keeping the name is allowed,
        ' while a new item (code 0) named "Pen" is rejected. Apostrophes are doubled before each
        ' lookup, so "Baby's Oil" is searched as "Baby''s Oil".
        If ConfUserControl.MasterDetails.Item_Modify = False And ModMasterCode > 0 Then
            Msg = "You are not authorized to Modify this master."
        ElseIf Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Msg = "Master Name is Blank. "
        ElseIf C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterItem, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtName.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterItem, 0) Then
            Msg = "Master Name Already Exists."
        ElseIf C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterItemGrp, 0) = 0 Then
            Msg = "Invalid Item Group."
        ElseIf C_MS.MasterName2Code(txtUnit.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterUnit, 0) = 0 Then
            Msg = "Invalid Unit."
        End If
        ' On failure, YesNoClick is reset and the message is shown. The method then exits before
        ' the buttons are disabled, so the user can correct the data and save again.
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            Exit Sub
        End If
        ' Both buttons stay disabled while saving. Only the new-item path re-enables them, because
        ' the edit and F3 paths close the form.
        cmdSave.Enabled = False
        cmdQuit.Enabled = False

        udtItem.MasterCode = ModMasterCode
        udtItem.Name = txtName.TextBox1.Text
        udtItem.AliasName = txtAlias.TextBox1.Text
        udtItem.PrintName = txtPrintName.TextBox1.Text
        ' Group and main unit were already checked to resolve. Alt and sub unit names are not
        ' checked, and get whatever MasterName2Code returns, where the checks above treat 0 as no
        ' match.
        udtItem.UnderGrp = C_MS.MasterName2Code(txtGrpName.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterItemGrp, 0)
        udtItem.MainUnit = C_MS.MasterName2Code(txtUnit.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterUnit, 0)
        udtItem.AltUnit = C_MS.MasterName2Code(txtAltUnit.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterUnit, 0)
        udtItem.SubUnit = C_MS.MasterName2Code(txtSubUnit.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterUnit, 0)
        ' Commas are removed before Val because Val stops at the first comma. "1,250.00" would
        ' give 1, while "1250.00" gives 1250. A blank box gives 0.
        udtItem.AltConFact = Val(Replace(txtConFact.TextBox1.Text, ",", ""))
        ' List choices are saved as positions. Math.Max turns "no selection" (-1) into 0, the
        ' first entry.
        udtItem.AltConType = Math.Max(txtConType.ListBox1.SelectedIndex, 0)
        udtItem.SubConFact = Val(Replace(txtSubConFact.TextBox1.Text, ",", ""))
        udtItem.subConType = Math.Max(txtSubConType.ListBox1.SelectedIndex, 0)
        udtItem.MainOpnBal = Val(Replace(txtStkQty.TextBox1.Text, ",", ""))
        udtItem.MainOpnStkValue = Val(Replace(txtStkValue.TextBox1.Text, ",", ""))
        udtItem.AltOpnBal = Val(Replace(txtOpAltStk.TextBox1.Text, ",", ""))
        udtItem.SubOpnBal = Val(Replace(txtOpSubQty.TextBox1.Text, ",", ""))
        udtItem.MainSalePrice = Val(Replace(txtSalePrice.TextBox1.Text, ",", "")) : udtItem.MainPurPrice = Val(Replace(txtPurPrice.TextBox1.Text, ",", "")) : udtItem.MainMRPPrice = Val(Replace(txtMRPPrice.TextBox1.Text, ",", "")) : udtItem.MainMinPrice = Val(Replace(txtMinSale.TextBox1.Text, ",", "")) : udtItem.MainSelfPrice = Val(Replace(txtSelfPrice.TextBox1.Text, ",", ""))
        udtItem.AltSalePrice = Val(Replace(txtAltSalePrice.TextBox1.Text, ",", "")) : udtItem.AltPurPrice = Val(Replace(txtAltPurPrice.TextBox1.Text, ",", "")) : udtItem.AltMRPPrice = Val(Replace(txtAltMRPPrice.TextBox1.Text, ",", "")) : udtItem.AltMinPrice = Val(Replace(txtAltMinSale.TextBox1.Text, ",", ""))
        udtItem.SubSalePrice = Val(Replace(txtSubSalePrice.TextBox1.Text, ",", "")) : udtItem.SubPurPrice = Val(Replace(txtSubPurPrice.TextBox1.Text, ",", "")) : udtItem.SubMRPPrice = Val(Replace(txtSubMRPPrice.TextBox1.Text, ",", "")) : udtItem.SubMinPrice = Val(Replace(txtSubMinSale.TextBox1.Text, ",", ""))
        udtItem.DefUnitSale = Math.Max(txtDefUnitSale.ListBox1.SelectedIndex, 0)
        udtItem.DefUnitPur = Math.Max(txtDefUnitPur.ListBox1.SelectedIndex, 0)
        udtItem.SalePriceAppON = Math.Max(txtSaleAppOn.ListBox1.SelectedIndex, 0)
        udtItem.PurPriceAppON = Math.Max(txtPurAppOn.ListBox1.SelectedIndex, 0)
        udtItem.TaxCategory = C_MS.MasterName2Code(txtTaxCategory.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterTaxCategory, 0)
        ' The HSN code is stored as typed, without the online check Button18 performs.
        udtItem.HSNCodeGST = txtHSNCode.TextBox1.Text
        udtItem.TaxInclusiveSale = MasterYesNo2TrueFalse(txtInclusiveSale.TextBox1.Text)
        udtItem.TaxInclusivePur = MasterYesNo2TrueFalse(txtInclusivePur.TextBox1.Text)
        udtItem.ItmCategory1 = C_MS.MasterName2Code(txtCategory1.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterItemCategoryBoth, 0)
        udtItem.ItmCategory2 = C_MS.MasterName2Code(txtCategory2.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterItemCategoryBoth, 0)
        udtItem.ItmDesc1 = txtItemDes1.TextBox1.Text : udtItem.ItmDesc2 = txtItemDes2.TextBox1.Text : udtItem.ItmDesc3 = txtItemDes3.TextBox1.Text : udtItem.ItmDesc4 = txtItemDes4.TextBox1.Text : udtItem.ItmDesc5 = txtItemDes5.TextBox1.Text
        udtItem.ItmDesc6 = txtItemDes6.TextBox1.Text : udtItem.ItmDesc7 = txtItemDes7.TextBox1.Text : udtItem.ItmDesc8 = txtItemDes8.TextBox1.Text : udtItem.ItmDesc9 = txtItemDes9.TextBox1.Text : udtItem.ItmDesc10 = txtItemDes10.TextBox1.Text
        udtItem.Notes1 = txtItemNotes1.TextBox1.Text : udtItem.Notes2 = txtItemNotes2.TextBox1.Text
        udtItem.OptFld1 = txtOp1.TextBox1.Text : udtItem.OptFld2 = txtOp2.TextBox1.Text : udtItem.OptFld3 = txtOp3.TextBox1.Text : udtItem.OptFld4 = txtOp4.TextBox1.Text : udtItem.OptFld5 = txtOp5.TextBox1.Text
        udtItem.OptFld6 = txtOp6.TextBox1.Text : udtItem.OptFld7 = txtOp7.TextBox1.Text : udtItem.OptFld8 = txtOp8.TextBox1.Text : udtItem.OptFld9 = txtOp9.TextBox1.Text : udtItem.OptFld10 = txtOp10.TextBox1.Text
        udtItem.OptFld11 = txtOp11.TextBox1.Text : udtItem.OptFld12 = txtOp12.TextBox1.Text : udtItem.OptFld13 = txtOp13.TextBox1.Text : udtItem.OptFld14 = txtOp14.TextBox1.Text : udtItem.OptFld15 = txtOp15.TextBox1.Text
        udtItem.OptFld16 = txtOp16.TextBox1.Text : udtItem.OptFld17 = txtOp17.TextBox1.Text : udtItem.OptFld18 = txtOp18.TextBox1.Text : udtItem.OptFld19 = txtOp19.TextBox1.Text : udtItem.OptFld20 = txtOp20.TextBox1.Text
        udtItem.MaintainStk = MasterYesNo2TrueFalse(txtMaintainStk.TextBox1.Text)
        udtItem.TypeOfItem = Math.Max(txtTypeOfItem.ListBox1.SelectedIndex, 0)
        udtItem.SetCritical = MasterYesNo2TrueFalse(txtSetCritical.TextBox1.Text)
        udtItem.MRPWise = MasterYesNo2TrueFalse(txtMRPWise.TextBox1.Text)
        udtItem.ParameterDet = MasterYesNo2TrueFalse(txtParameter.TextBox1.Text)
        udtItem.SerialNoWise = MasterYesNo2TrueFalse(txtSerialWise.TextBox1.Text)
        udtItem.BatchWise = MasterYesNo2TrueFalse(txtBatchDetails.TextBox1.Text)
        ' Expiry days are read by Val on the raw text. Only the leading number counts, and blank
        ' text gives 0.
        udtItem.ExpiryDays = Val(txtBatchDayExpiry.TextBox1.Text)
        udtItem.StkValueMethod = Math.Max(txtStkValuation.ListBox1.SelectedIndex, 0) : udtItem.SpcStkValueMethod = MasterYesNo2TrueFalse(txtStkValMethod.TextBox1.Text)
        udtItem.SpcSalesAcc = MasterYesNo2TrueFalse(txtSpcSaleAcc.TextBox1.Text)
        udtItem.SalesAccName = C_MS.MasterName2Code(txtSaleAcc.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterAcc, 0)
        udtItem.SpcPurcAcc = MasterYesNo2TrueFalse(txtSpcPurAcc.TextBox1.Text)
        udtItem.PurAccName = C_MS.MasterName2Code(txtPurAccount.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterAcc, 0)
        udtItem.SpcSalesAccYesNo = MasterYesNo2TrueFalse(txtSaleAccYesNo.TextBox1.Text)
        udtItem.SpcPurcAccYesNo = MasterYesNo2TrueFalse(txtPurAccYesNo.TextBox1.Text)
        udtItem.SpcDefMC = MasterYesNo2TrueFalse(txtSpcMC.TextBox1.Text)
        udtItem.MCName = C_MS.MasterName2Code(txtMC.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterMC, 0)
        udtItem.FreezeMC = MasterYesNo2TrueFalse(txtFrzMC.TextBox1.Text)
        udtItem.SpcDefVender = MasterYesNo2TrueFalse(txtVenderAccYesNo.TextBox1.Text)
        udtItem.DefVender = C_MS.MasterName2Code(txtVender.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterAcc, 0)
        udtItem.SpcSalesDisStru = MasterYesNo2TrueFalse(txtSaleDisStructure.TextBox1.Text)
        udtItem.SaleSpcDiscount = C_MS.MasterName2Code(txtSaleSpcDiscount.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstDisStructure, 0)
        ' The compound discount and markup texts are saved as strings, next to the structure codes
        ' looked up from their names.
        udtItem.SaleCompDis = txtSaleDisComp.TextBox1.Text
        udtItem.SpcSalesMarkStru = MasterYesNo2TrueFalse(txtSaleStrucMarkUp.TextBox1.Text)
        udtItem.SaleSpcMarkup = C_MS.MasterName2Code(txtSaleSpcMarkup.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMarkupStructure, 0)
        udtItem.SaleCompMarkup = txtSaleCompMarkUp.TextBox1.Text
        udtItem.SpcPurDisStru = MasterYesNo2TrueFalse(txtPurDisStructure.TextBox1.Text)
        udtItem.PurSpcDiscount = C_MS.MasterName2Code(txtPurSpcDiscount.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstDisStructure, 0)
        udtItem.PurCompDis = txtPurDisComp.TextBox1.Text
        udtItem.SpcPurMarkStru = MasterYesNo2TrueFalse(txtPurStrucMarkUp.TextBox1.Text)
        udtItem.PurSpcMarkup = C_MS.MasterName2Code(txtPurSpcMarkup.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMarkupStructure, 0)
        udtItem.PurCompMarkup = txtPurCompMarkUp.TextBox1.Text
        udtItem.SaleNotionalValue = Val(Replace(txtSaleNotionalValue.TextBox1.Text, ",", ""))
        udtItem.PurNotionalValue = Val(Replace(txtPurNotionalValue.TextBox1.Text, ",", ""))
        udtItem.EnableDefaultSaleMultiPriceList = MasterYesNo2TrueFalse(txtMultiPriceSale.TextBox1.Text)
        udtItem.DefaultSaleMultiPriceList = Math.Max(txtDefaultSalePrice.ListBox1.SelectedIndex, 0)
        udtItem.EnableDefaultPurchaseMultiPriceList = MasterYesNo2TrueFalse(txtMultiPricePur.TextBox1.Text)
        udtItem.DefaultPurchaseMultiPriceList = Math.Max(txtDefaultPurchasePrice.ListBox1.SelectedIndex, 0)
        udtItem.EnableSPCalConfig = MasterYesNo2TrueFalse(txtSpCalConfig.TextBox1.Text)
        udtItem.EnableTagBomProcessBOM = MasterYesNo2TrueFalse(txtEnableTagProcessBom.TextBox1.Text)
        ' The BOM code is looked up even when tagging is switched off. The enable flag is saved
        ' separately in EnableTagBomProcessBOM.
        udtItem.TagBomProcessBOM = C_MS.MasterName2Code(txtTagProccessBom.TextBox1.Text.Replace("'", "''"), GlobalConstant.ConstMasterBOM, 0)
        udtItem.EnableSalemanCommision = MasterYesNo2TrueFalse(txtSpcSalesman.TextBox1.Text)
        ' The serial-number and batch structure settings chosen in their dialogs.
        GetItemSrnoDetails(udtSrNo)
        GetItemBatchDetails(udtBatch)
        ' The alias and critical-level rows written below are keyed by the code found by looking
        ' up the saved name after this call. For a new item, that lookup is how its code is
        ' obtained here, so this call must come first.
        C_MConfig.SetItemMaster(udtItem, udtSrNo, udtBatch, CurrentUser)
        ' The Multiple Alias grid's rows, up to the first without an alias, are the item's other
        ' aliases (barcodes) in MasterMultiAlias: alias, quantity, unit, sale and purchase price, MRP
        ' and minimum sale price, numbered from 1. An added item's rows are cleared for the next one.
        Dim ItemCode As Long = C_MS.MasterName2Code(udtItem.Name.Replace("'", "''"), GlobalConstant.ConstMasterItem, 0)
        ' All of the item's alias rows are deleted before the grid is written. The save therefore
        ' replaces the set rather than adding to it, and an empty grid leaves the item with none.
        GlobalConstant.KP_Query("Delete From MasterMultiAlias where MasterCode = ?", 1, ItemCode)
        For Each R As DataGridViewRow In KpGridMultiAlias.Grid.Rows
            ' Blank cells concatenate to "", so the loop also stops at the grid's empty new row.
            ' Rows below the first blank alias are not saved.
            If Len(R.Cells(0).Value & "") = 0 Then Exit For
            ' Amt reads a grid column as a number with commas removed. For example, "1,200.50"
            ' gives 1200.5, and an empty cell gives 0.
            Dim Amt = Function(Col As Integer) Val(Replace(R.Cells(Col).Value & "", ",", ""))
            ' AliasCode is the grid position plus one, so the first row is 1. The unit column's
            ' name is turned into a unit master code.
            GlobalConstant.KP_Query("Insert into MasterMultiAlias (MasterCode,AliasCode,Name,v1,v2,v3,v4,v5,v6) values (?,?,?,?,?,?,?,?,?)", 1, ItemCode, R.Index + 1, CStr(R.Cells(0).Value), Amt(1), C_MS.MasterName2Code(R.Cells(2).Value & "", GlobalConstant.ConstMasterUnit, 0), Amt(3), Amt(4), Amt(5), Amt(6))
            ' New Object(6) holds seven Nothing values, one for each column 0 to 6, which blanks
            ' the row when an item is added. Edited items keep their rows on screen.
            If ModMasterCode = 0 Then R.SetValues(New Object(6) {})
        Next
        ' The levels frmCriticalLevel set, one ItemCriticalLevel row a material centre (none when the item sets no critical levels).
        MasterRowIO.SaveRows("ItemCriticalLevel", "Code", ItemCode, If(udtItem.SetCritical, Array.FindAll(udtMasterItemCriticalDetails, Function(C) C.MCCode <> 0), Nothing), CriticalLevelMap)

        ' After an edit, the saved name goes to Master_AltM and the code to ModMasterCode2 for
        ' whoever opened the form, and the form closes.
        If ModMasterCode > 0 Then
            Master_AltM = udtItem.Name
            ModMasterCode2 = ModMasterCode
            Me.Close()
            Exit Sub
        End If
        ' After an F3 add, the new name goes back in Master_F3. The flag is reset before closing,
        ' so a later save is not handled as an F3 add.
        If Master_F3New = True Then
            Master_F3 = udtItem.Name
            Master_F3New = False
            Me.Close()
            Exit Sub
        End If
        ' A plain new item keeps the form open. The boxes are reset, opening stock is set to
        ' "0.00", the buttons are re-enabled, and focus returns to the name on the first tab.
        NewAccountBoxes_Walk(Me, True, NewItemBoxes)
        BlankItemInfo()
        txtName.TextBox1.Text = ""
        txtAlias.TextBox1.Text = ""
        txtPrintName.TextBox1.Text = ""
        txtStkQty.TextBox1.Text = "0.00"
        txtStkValue.TextBox1.Text = "0.00"
        BlankGrid()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
        TabControl1.SelectTab(0)
        txtName.Focus()
    End Sub


End Class
