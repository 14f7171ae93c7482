Imports VB = Microsoft.VisualBasic
Imports System.Object
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb
Imports Chilkat_v9_5_0

Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reformats the entered price to ConfInventoryIxdatix.ItemPriceDecimal places. CDbl raises an
    ''' exception on empty or non-numeric text, so the box must hold a number before validation.
    ''' </summary>
    Private Sub txtAltSalePrice_Text_Validate(sender As Object) Handles txtAltSalePrice.Text_Validate
        txtAltSalePrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltSalePrice.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtAltPurPrice_Text_Validate(sender As Object) Handles txtAltPurPrice.Text_Validate
        txtAltPurPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPurPrice.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtAltMRPPrice_Text_Validate(sender As Object) Handles txtAltMRPPrice.Text_Validate
        txtAltMRPPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltMRPPrice.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtAltMinSale_Text_Validate(sender As Object) Handles txtAltMinSale.Text_Validate
        txtAltMinSale.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltMinSale.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtSubSalePrice_Text_Validate(sender As Object) Handles txtSubSalePrice.Text_Validate
        txtSubSalePrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubSalePrice.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtSubPurPrice_Text_Validate(sender As Object) Handles txtSubPurPrice.Text_Validate
        txtSubPurPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubPurPrice.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtSubMRPPrice_Text_Validate(sender As Object) Handles txtSubMRPPrice.Text_Validate
        txtSubMRPPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubMRPPrice.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtSubMinSale_Text_Validate(sender As Object) Handles txtSubMinSale.Text_Validate
        txtSubMinSale.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubMinSale.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtStkValue_Text_Validate(sender As Object) Handles txtStkValue.Text_Validate
        txtStkValue.TextBox1.Text = KPCurrencyFormat(CDbl(txtStkValue.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    ''' <summary>
    ''' Opening quantities are rounded with the price decimal setting, so they get the same number
    ''' of places as prices.
    ''' </summary>
    Private Sub txtOpAltStk_Text_Validate(sender As Object) Handles txtOpAltStk.Text_Validate
        txtOpAltStk.TextBox1.Text = KPCurrencyFormat(CDbl(txtOpAltStk.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtOpSubQty_Text_Validate(sender As Object) Handles txtOpSubQty.Text_Validate
        txtOpSubQty.TextBox1.Text = KPCurrencyFormat(CDbl(txtOpSubQty.TextBox1.Text), ConfInventoryIxdatix.ItemPriceDecimal)
    End Sub
    Private Sub txtDefUnitSale_Load(sender As Object, e As EventArgs) Handles txtDefUnitSale.Load
        ' Which units are offered depends on how the units compare. If main equals alt, only the
        ' main unit is offered. If alt equals sub, main and alt are offered. Otherwise all three
        ' are offered. For example, Box/Box/Box gives one entry, and Box/Pcs/Pcs gives two.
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
        ' On load the default always resets to Main Unit, whatever was shown before. The GotFocus
        ' handler keeps an existing choice instead.
        txtDefUnitSale.ListBox1.SelectedIndex = 0
        txtDefUnitSale.TextBox1.Text = "Main Unit"
    End Sub
    Private Sub txtPrintName_Validated(sender As Object, e As EventArgs) Handles txtPrintName.Validated
        ' The picture follows the print name only when the image box is enabled and the image
        ' basis setting is 2. An empty print name leaves the current picture in place.
        If AccImage.Enabled = True And ConfInventoryIxdatix.ItemImageBasis = 2 Then
            If txtPrintName.TextBox1.Text = "" Then : Exit Sub
            Else
                Try
                    ' Builds the path from the folder and print name, so print name "ABC" loads
                    ' ImgItmFolder\ABC.jpg.
                    AccImage.ImageLocation = ImgItmFolder & "\" & txtPrintName.TextBox1.Text & ".jpg"
                Catch ex As Exception

                End Try

            End If
        End If
    End Sub
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim FrmRpt As New frmReportLst
        FrmRpt.NewMasterType = "Mastercodehistory"
        FrmRpt.ReportFilters.Add(ModMasterCode)
        FrmRpt.ShowDialog(Me)
        FrmRpt.Dispose()
    End Sub
    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 fills the name only when the box is blank, so typed text is never overwritten.
        If (e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0) Then
            Dim Rdo As ADODB.Recordset
            Rdo = New ADODB.Recordset
            Rdo.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Takes the item group with the highest code. The RecordCount check leaves the box
            ' empty when no group exists.
            Rdo = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterType.ItemGroups & " order by code desc", 1)
            If Rdo.RecordCount > 0 Then txtName.TextBox1.Text = Rdo!Name
        End If
    End Sub
    Private Sub frmItem_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Pending window messages are processed before the form starts accepting input.
        Application.DoEvents()
        Me.Enabled = True
    End Sub
    Private Sub txtEnableTagProcessBom_Load(sender As Object, e As EventArgs) Handles txtEnableTagProcessBom.Load

    End Sub
    Private Sub txtEnableTagProcessBom_Text_Change(sender As Object, e As EventArgs) Handles txtEnableTagProcessBom.Text_Change
        ' Only an exact "Y" shows the BOM link. Any other value hides it.
        If txtEnableTagProcessBom.TextBox1.Text = "Y" Then
            txtTagProccessBom.Visible = True
        Else
            txtTagProccessBom.Visible = False
        End If
    End Sub
    Private Sub txtTagProccessBom_Load(sender As Object, e As EventArgs) Handles txtTagProccessBom.Load

    End Sub
    Private Sub txtTagProccessBom_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTagProccessBom.Text_KeyDown
        ' F3 or Alt+C adds a new BOM and needs BOM_Add permission. Ctrl/Alt+M modifies the linked
        ' BOM and needs BOM_Modify.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.BOM_Add = False Then : Exit Sub
            End If


            FrmBOM.KpBackScreen1.lblTitle.Text = "Add BOM Master"
            FrmBOM.Master_F3New = True
            ' The shared results are cleared before the dialog opens. A non-empty Master_F3
            ' afterwards therefore means the dialog produced a new BOM, and an empty one means
            ' nothing to apply.
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = ""
            FrmBOM.ShowDialog(Me)
            ' Disposing the default instance makes the next use of FrmBOM create a fresh form.
            FrmBOM.Dispose()
            If Master_F3 = "" Then : Exit Sub
            Else
                Me.txtTagProccessBom.ListBox1.Items.Clear()
                Me.txtTagProccessBom.ListBox1.Items.Add(Master_F3)
                Me.txtTagProccessBom.ListBox1.SelectedIndex = 0
                Me.txtTagProccessBom.TextBox1.Text = Master_F3
                ' The shared values are reset after copying so the next dialog starts from empty.
                Master_F3 = ""
                Master_AltM = ""
            End If
        ElseIf (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.BOM_Modify = False Then : Exit Sub
            End If

            FrmBOM.KpBackScreen1.lblTitle.Text = "Modify BOM Master"
            Dim RetCode As Long = 0
            ' The dialog opens on the BOM whose name is currently linked in the box.
            FrmBOM.ModMasterCode = C_MS.MasterName2Code(Me.txtTagProccessBom.TextBox1.Text, 15, RetCode)
            FrmBOM.ShowDialog(Me)
            FrmBOM.Dispose()
            ' An empty Master_AltM leaves the current link unchanged.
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
    Private Sub CmdSpCalConfig_Click(sender As Object, e As EventArgs) Handles CmdSpCalConfig.Click
        frmSPCalConfig.MasterType = 6
        ' The configuration is stored against the item being edited.
        frmSPCalConfig.tempModifyCode = ModMasterCode
        frmSPCalConfig.ShowDialog()
        frmSPCalConfig.Dispose()
        ' Focus moves to Button7 so the hidden or visible state of the button does not strand the
        ' cursor.
        Button7.Focus()
    End Sub
    Private Sub txtSpCalConfig_Text_Change(sender As Object, e As EventArgs) Handles txtSpCalConfig.Text_Change

        If txtSpCalConfig.TextBox1.Text = "Y" Then
            CmdSpCalConfig.Visible = True
        Else
            CmdSpCalConfig.Visible = False
        End If
    End Sub
    Private Sub txtSpCalConfig_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSpCalConfig.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter on "Y" opens the configuration straight away instead of waiting for a button
            ' click.
            If txtSpCalConfig.TextBox1.Text = "Y" Then
                CmdSpCalConfig.Visible = True
                CmdSpCalConfig_Click(sender, e)
            Else
                CmdSpCalConfig.Visible = False
            End If
        End If
    End Sub
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim Tk As String = GetToken()
        ' A non-empty response counts as a valid code. The service is called a second time to load
        ' that response as JSON and read hsnDesc.
        If Len(ValidateHSNCode(Tk, txtHSNCode.TextBox1.Text)) > 0 Then
            Dim json As New ChilkatJsonObject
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
        ' An existing choice is kept. Only an empty box defaults to Main Unit, even though the
        ' list selection moves to the first entry.
        If Len(Trim(txtDefUnitPur.TextBox1.Text)) > 0 Then
            txtDefUnitPur.TextBox1.Text = txtDefUnitPur.TextBox1.Text
        Else
            txtDefUnitPur.TextBox1.Text = "Main Unit"
        End If
    End Sub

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

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
        frmMsgOk.lblTitle.Text = ("Unit Change Allowed !")
        frmMsgOk.lblMsg.Text = ("Unit Can be Change For This Item You Can Continue With Unit Change.")
        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
        ' Unlocks the unit list and records that the unit change applies throughout.
        txtUnit.TextListLocked = TextListLocked.LockFalse
        txtUnit.Focus()
        ChageUnitInAll = True
    End Sub


End Class
