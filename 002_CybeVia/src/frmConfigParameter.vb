' Lets the user view and change the inventory parameter settings held in the shared
' GlobalConstant.ConfInventoryVij.udtInvParameterDet structure. Load fills the three lists first,
' copies the stored settings into the Y/N and text boxes, and then decides which dependent
' controls are shown or enabled. While the user edits, the Text_Change handlers keep those
' dependencies in step. Save checks the parameter names read from ParameterConfig against the
' chosen parameter count, adjusts UBC purchase order entry, writes every control back and closes.
' firstTimeActive stays False through Load, so the barcode and grid-setting handlers do nothing
' while Load fills the controls.
Option Strict Off
Option Explicit On
''' <summary>
''' Edits GlobalConstant.ConfInventoryVij.udtInvParameterDet. Load copies it into the controls, and OK copies
''' it back. Y/N boxes map through MasterTrueFalse2YesNo and MasterYesNo2TrueFalse. The three list
''' boxes store SelectedIndex, so the order of their items is the stored value.
''' </summary>
Public Class frmConfigParameter
    Public EnablePuchaseOrder As Boolean
    ''' <summary>
    ''' Only Load reads this, so the caller must set it before the form loads. When it is False,
    ''' Load forces date-wise pricing to N and disables its box. A Boolean field left unset starts
    ''' as False.
    ''' </summary>
    Public EnableDateWisePricing As Boolean
    ''' <summary>
    ''' Stays False from construction through Load and turns True on the first Activated event,
    ''' which comes after Load. Until then the barcode and grid-setting Text_Change handlers return
    ''' early, so values that Load assigns do not rebuild the grid-setting list or open the barcode
    ''' dialog.
    ''' </summary>
    Dim firstTimeActive As Boolean
    Private Sub KpTextBox4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaDiscount.Load

    End Sub
    ''' <summary>
    ''' Validates, then commits. It reads the parameter names, checks that as many names as the
    ''' chosen count are non-blank, applies the UBC purchase order rule, copies every control into
    ''' udtInvParameterDet and closes. Any failed check shows frmMsgOk, moves focus to Button1
    ''' (which opens the name editor) and writes nothing.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim strParameter1 As String = ""
        Dim strParameter2 As String = ""
        Dim strParameter3 As String = ""
        Dim strParameter4 As String = ""
        Dim strParameter5 As String = ""
        Dim rsTemp As New ADODB.Recordset
        ' Only rows with itemgrpcode -1 are read. The Columner dialog opened from cmdParaConfig is
        ' given the same value, -1, as GrpCode.
        Dim sSQL As String = "SELECT * from  ParameterConfig where itemgrpcode=-1"
        rsTemp = C_EQ.RunSqlQueryReturn(sSQL, 1)
        If rsTemp.RecordCount > 0 Then

            ' If several rows match, each pass overwrites all five names, so the last row read
            ' wins. The checks below Trim each name again, so a name made only of spaces counts as
            ' blank.
            Do While Not rsTemp.EOF
                strParameter1 = RTrim(rsTemp.Fields("P1").Value)
                strParameter2 = RTrim(rsTemp.Fields("P2").Value)
                strParameter3 = RTrim(rsTemp.Fields("P3").Value)
                strParameter4 = RTrim(rsTemp.Fields("P4").Value)
                strParameter5 = RTrim(rsTemp.Fields("P5").Value)

                rsTemp.MoveNext()
            Loop

        Else
            ' When the query returns no rows, saving is refused with the same blank-name message,
            ' whatever the parameter count is.
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Button1.Focus()
            Exit Sub
        End If

        ' Only the first N names are required, where N is the parameter count. For example, a
        ' count of 3 fails if P1, P2 or P3 is blank but ignores P4 and P5. A count outside 1 to 5,
        ' such as 0 from empty text, skips the name check entirely.
        If (Val(txtNoOfParameter.TextBox1.Text) = 1) Then
            If (Len(Trim(strParameter1)) = 0) Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter Name is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Button1.Focus()
                Exit Sub
            End If
        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 2) Then
            If (Len(Trim(strParameter1)) = 0) Or (Len(Trim(strParameter2)) = 0) Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter Name is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Button1.Focus()
                Exit Sub
            End If

        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 3) Then
            If (Len(Trim(strParameter1)) = 0) Or (Len(Trim(strParameter2)) = 0) Or (Len(Trim(strParameter3)) = 0) Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter Name is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Button1.Focus()
                Exit Sub
            End If
        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 4) Then
            If (Len(Trim(strParameter1)) = 0) Or (Len(Trim(strParameter2)) = 0) Or (Len(Trim(strParameter3)) = 0) Or (Len(Trim(strParameter4)) = 0) Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter Name is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Button1.Focus()
                Exit Sub
            End If
        ElseIf (Val(txtNoOfParameter.TextBox1.Text) = 5) Then
            If (Len(Trim(strParameter1)) = 0) Or (Len(Trim(strParameter2)) = 0) Or (Len(Trim(strParameter3)) = 0) Or (Len(Trim(strParameter4)) = 0) Or (Len(Trim(strParameter5)) = 0) Then
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Parameter Name is Blank. "
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Button1.Focus()
                Exit Sub
            End If
        End If

        ' Settles UBC purchase order entry before it is copied at the end. The user's choice is
        ' kept only when tracking number and barcode are both Y, ParaTypeBatch is not 1 and
        ' BarcodeMode is not ModeBarcode_Automatic; every other case forces N. For example,
        ' tracking Y, barcode Y and ParaTypeBatch 1 gives N.
        If txtTrackingNo.TextBox1.Text = "Y" And txtBarcode.TextBox1.Text = "Y" Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch = 1 Then txtUBCPuchOrderEntry.TextBox1.Text = "N"

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.ParaTypeBatch <> 1 Then ' UBC is automatic then do not allow UBC Purchase Order Entry
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = ModeBarcode_Automatic Then txtUBCPuchOrderEntry.TextBox1.Text = "N"
            End If
        Else
            txtUBCPuchOrderEntry.TextBox1.Text = "N"
        End If


        ' Val turns empty or non-numeric text into 0, so both counts are always stored as numbers.
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = Val(txtNoOfParameter.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = Val(txtPriceFld.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = MasterYesNo2TrueFalse(txtRowWisePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = MasterYesNo2TrueFalse(txtMaintSalePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = MasterYesNo2TrueFalse(txtMaintMRP.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount = MasterYesNo2TrueFalse(txtParaDiscount.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup = MasterYesNo2TrueFalse(txtMarkup.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = MasterYesNo2TrueFalse(txtNarration.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnforceFullQty = MasterYesNo2TrueFalse(txtEnforceQty.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = MasterYesNo2TrueFalse(txtSupplier.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = MasterYesNo2TrueFalse(txtBarcode.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise = MasterYesNo2TrueFalse(txtDatewise.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainIncomingDateWise = MasterYesNo2TrueFalse(txtIncomingDate.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = MasterYesNo2TrueFalse(txtEnableLotNumber.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel = MasterYesNo2TrueFalse(txtCriticalLevel.TextBox1.Text)
        ' The grid setting, negative warning and lot number rule are stored as list positions, not
        ' as text. Changing the order of the Items.Add calls in Load or in the barcode handler
        ' changes what a stored number means.
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = TxtParamterConfig.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevelMC = MasterYesNo2TrueFalse(txtEnableMCWiseCriticalLevel.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList = MasterYesNo2TrueFalse(txtDisableDropDownList.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1 = txtSP1Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2 = txtSP2Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3 = txtSP3Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevelMC = MasterYesNo2TrueFalse(txtEnableMCWiseCriticalLevel.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParameterPromptSalePrice = MasterYesNo2TrueFalse(txtPromptSalePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoImagePath = txtImagePath.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumberImage = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = MasterYesNo2TrueFalse(txtTrackingNo.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNegativeWarning = txtParamNegWarnig.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = txtLotNoConfig.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNarration = txtNarrationName.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = MasterYesNo2TrueFalse(txtUBCPuchOrderEntry.TextBox1.Text)
        ' Closing only ends the form; the new settings are whatever udtInvParameterDet now holds.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only flips firstTimeActive to True on the first activation; later activations change
    ''' nothing.
    ''' </summary>
    Private Sub frmConfigParameter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If firstTimeActive Then
        Else
            firstTimeActive = True
        End If
    End Sub

    ''' <summary>
    ''' Esc closes without copying the controls back. Alt+S or F2 runs the same save path as the
    ''' button, validation included.
    ''' </summary>
    Private Sub frmConfigParameter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then Me.cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Shows the price count and date-wise controls only when sale price is Y. It then shows the
    ''' sale price name boxes by price count: 1 shows none and hides prompt sale price, 2 shows
    ''' names 1 and 2 plus the prompt, and 3 shows all three plus the prompt. Count text other than
    ''' 1, 2 or 3 leaves the name boxes as they were.
    ''' </summary>
    Private Sub txtMaintSalePrice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaintSalePrice.Text_Change

        If txtMaintSalePrice.TextBox1.Text = "Y" Then
            Label5.Visible = True
            txtPriceFld.Visible = True
            Label1.Visible = True
            Label16.Enabled = True ' date wise
            txtDatewise.Visible = True
            If txtPriceFld.TextBox1.Text = "1" Then
                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False
                Label21.Enabled = False ' prompt sales price
                txtPromptSalePrice.Visible = False


            ElseIf txtPriceFld.TextBox1.Text = "2" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False
                Label21.Enabled = True ' prompt sales price
                txtPromptSalePrice.Visible = True

            ElseIf txtPriceFld.TextBox1.Text = "3" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
                Label21.Enabled = True ' prompt sales price
                txtPromptSalePrice.Visible = True
            End If
        Else

            ' Turning sale price off also forces date-wise to N, so a Y cannot be saved from a box
            ' the user can no longer see.
            Label5.Visible = False
            txtPriceFld.Visible = False
            Label1.Visible = False
            Label16.Enabled = False ' date wise
            txtDatewise.Visible = False
            txtDatewise.TextBox1.Text = "N"
            Label29.Enabled = False
            txtSP1Name.Visible = False
            Label30.Enabled = False
            txtSP2Name.Visible = False
            Label31.Enabled = False
            txtSP3Name.Visible = False
            Label21.Enabled = False ' prompt sales price
            txtPromptSalePrice.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Keeps the parameter count in range as it is typed. Exactly "0" becomes "1", and any text
    ''' whose Val is above 5, such as "12", becomes "5". Text like "00" or empty text is not caught
    ''' here; the Enter handler turns a Val of 0 into 1.
    ''' </summary>
    Private Sub KpTextBox3_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoOfParameter.Text_Change
        If txtNoOfParameter.TextBox1.Text = "0" Then
            txtNoOfParameter.TextBox1.Text = "1"
        ElseIf (Val(txtNoOfParameter.TextBox1.Text) > 5) Then
            txtNoOfParameter.TextBox1.Text = 5
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid-setting list when barcode changes. With barcode Y only Not Required and
    ''' Normal are offered; otherwise Columner is added at position 2. Either way the choice resets
    ''' to Not Required, and turning barcode on also opens the unique barcode dialog at once.
    ''' </summary>
    Private Sub KpTextBox7_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarcode.Text_Change
        If firstTimeActive = False Then
            Exit Sub
        End If

        If txtBarcode.TextBox1.Text = "Y" Then
            TxtParamterConfig.ListBox1.Items.Clear()
            TxtParamterConfig.ListBox1.Items.Add("Not Required")
            TxtParamterConfig.ListBox1.Items.Add("Normal")
            TxtParamterConfig.ListBox1.Text = "Not Required"
            TxtParamterConfig.TextBox1.Text = "Not Required"
            cmdUniqueBarcode.Visible = True
            ' UBC purchase order entry is offered only when tracking number is also Y. When hidden
            ' it is forced to N, so a hidden Y is never saved.
            If txtTrackingNo.TextBox1.Text = "Y" Then
                txtUBCPuchOrderEntry.Visible = True
                Label22.Enabled = True
            Else
                txtUBCPuchOrderEntry.Visible = False
                txtUBCPuchOrderEntry.TextBox1.Text = "N"
                Label22.Enabled = False
            End If
            cmdUniqueBarcode_Click(sender, e)
        Else
            TxtParamterConfig.ListBox1.Items.Clear()
            TxtParamterConfig.ListBox1.Items.Add("Not Required")
            TxtParamterConfig.ListBox1.Items.Add("Normal")
            TxtParamterConfig.ListBox1.Items.Add("Columner")
            TxtParamterConfig.ListBox1.Text = "Not Required"
            TxtParamterConfig.TextBox1.Text = "Not Required"
            cmdUniqueBarcode.Visible = False
            txtUBCPuchOrderEntry.Visible = False
            txtUBCPuchOrderEntry.TextBox1.Text = "N"
            Label22.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Label4 acts as a close control and, like Esc, closes without copying the controls back.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter applies the count limits using Val, so empty text or "00" becomes 1 and anything above
    ''' 5 becomes 5. It then opens the parameter name editor for that count.
    ''' </summary>
    Private Sub KpTextBox3_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNoOfParameter.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If (Val(txtNoOfParameter.TextBox1.Text) = 0) Then
                txtNoOfParameter.TextBox1.Text = 1
            ElseIf (Val(txtNoOfParameter.TextBox1.Text) > 5) Then
                txtNoOfParameter.TextBox1.Text = 5
            End If
            Button1_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Opens frmParameter modally with the current count in ParamNo. It then disposes that default
    ''' instance, so the next access creates a new one, and moves focus to the row-wise price box.
    ''' EnterKey_NotValid is set before the dialog, as the other dialog openers in this form also
    ''' do.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        EnterKey_NotValid = True
        frmParameter.ParamNo = Val(txtNoOfParameter.TextBox1.Text)
        frmParameter.ShowDialog()
        frmParameter.Dispose()
        txtRowWisePrice.Focus()
    End Sub

    Private Sub KpTextBox3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoOfParameter.Load

    End Sub

    ''' <summary>
    ''' Fills the three lists before assigning the stored SelectedIndex values, so each index has an
    ''' item to point at. It then copies the stored settings into the controls and sets visibility
    ''' by the same rules the change handlers use. Later blocks can override earlier ones; for
    ''' example, row-wise price N resets the price count to 1 after it was loaded.
    ''' </summary>
    Private Sub frmConfigParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Columner is listed only when the stored barcode flag is False, matching the list the
        ' barcode handler builds, so a stored index of 2 means Columner.
        TxtParamterConfig.ListBox1.Items.Clear()
        TxtParamterConfig.ListBox1.Items.Add("Not Required")
        TxtParamterConfig.ListBox1.Items.Add("Normal")
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = False Then
            TxtParamterConfig.ListBox1.Items.Add("Columner")
        End If
        ' These defaults hold only until the stored SelectedIndex is assigned below.
        TxtParamterConfig.ListBox1.Text = "Not Required"
        TxtParamterConfig.TextBox1.Text = "Not Required"

        txtParamNegWarnig.ListBox1.Items.Clear()
        txtParamNegWarnig.ListBox1.Items.Add("Warning Only")
        txtParamNegWarnig.ListBox1.Items.Add("No Action")
        txtParamNegWarnig.ListBox1.Items.Add("Don't Allow")
        txtParamNegWarnig.ListBox1.Text = "Warning Only"
        txtParamNegWarnig.TextBox1.Text = "Warning Only"

        txtLotNoConfig.ListBox1.Items.Clear()
        txtLotNoConfig.ListBox1.Items.Add("Vch No")
        txtLotNoConfig.ListBox1.Items.Add("Vch No + Item Alias")
        txtLotNoConfig.ListBox1.Items.Add("Vch No + Item + Party Alias")
        txtLotNoConfig.ListBox1.Text = "Vch No"
        txtLotNoConfig.TextBox1.Text = "Vch No"

        ' These assignments may raise Text_Change on each box. The barcode and grid-setting
        ' handlers skip themselves because firstTimeActive is still False, and the visibility
        ' blocks below set the dependent controls again.
        txtNoOfParameter.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter
        txtPriceFld.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld
        ' A stored price count of 0 is shown as 1, the lowest count Text_Validate allows.
        If Val(txtPriceFld.TextBox1.Text) = 0 Then
            txtPriceFld.TextBox1.Text = 1
        End If
        txtRowWisePrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt)
        txtMaintSalePrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice)
        txtMaintMRP.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP)
        txtParaDiscount.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount)
        txtMarkup.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup)
        txtNarration.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration)
        txtEnforceQty.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnforceFullQty)
        txtSupplier.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails)
        txtBarcode.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode)
        txtDatewise.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise)
        txtIncomingDate.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainIncomingDateWise)
        txtEnableLotNumber.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber)
        KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumberImage)
        txtTrackingNo.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo)
        txtCriticalLevel.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel)
        TxtParamterConfig.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting
        ' The text box mirrors the list's selected text. The grid-setting button and the
        ' visibility rules read this text, not the index.
        TxtParamterConfig.TextBox1.Text = TxtParamterConfig.ListBox1.Text
        txtSP1Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
        txtSP2Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
        txtSP3Name.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
        txtEnableMCWiseCriticalLevel.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevelMC)
        txtDisableDropDownList.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList)
        txtPromptSalePrice.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParameterPromptSalePrice)
        txtUBCPuchOrderEntry.TextBox1.Text = MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry)
        txtParamNegWarnig.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNegativeWarning
        txtParamNegWarnig.TextBox1.Text = txtParamNegWarnig.ListBox1.Text
        txtLotNoConfig.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig
        txtLotNoConfig.TextBox1.Text = txtLotNoConfig.ListBox1.Text
        txtNarrationName.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNarration


        ' Once any rows exist in itemparameterdetails, the barcode box is locked so barcode cannot
        ' be turned off. For example, cc = 12 locks it and cc = 0 leaves it editable.
        If txtBarcode.TextBox1.Text = "Y" Then
            Dim rsCode As New ADODB.Recordset
            Dim sSQL As String = "SELECT count (vchcode) as cc from  itemparameterdetails"
            rsCode = C_EQ.RunSqlQueryReturn(sSQL, 1)
            If rsCode.RecordCount > 0 Then
                If rsCode.Fields("cc").Value > 0 Then
                    txtBarcode.TextLocked = TextLocked.LockTrue
                Else
                    txtBarcode.TextLocked = TextLocked.LockFalse
                    txtBarcode.Visible = True
                    Label10.Enabled = True

                End If
            End If
        End If

        If txtBarcode.TextBox1.Text = "Y" Then
            cmdUniqueBarcode.Visible = True
        End If

        ' Row-wise price governs discount, markup and sale price. When it is N, all three are
        ' forced to N and the price count to 1, overriding the values just loaded.
        If txtRowWisePrice.TextBox1.Text = "Y" Then
            Label12.Enabled = True ' Maintain sales price
            Label7.Enabled = True ' Maintain Param Discount
            Label9.Enabled = True ' Maintain param markup

            txtParaDiscount.Visible = True
            txtMarkup.Visible = True
            txtMaintSalePrice.Visible = True

        Else
            Label7.Enabled = False
            Label9.Enabled = False
            txtParaDiscount.Visible = False
            txtMarkup.Visible = False
            txtParaDiscount.TextBox1.Text = "N"
            txtMarkup.TextBox1.Text = "N"
            txtMaintSalePrice.TextBox1.Text = "N"
            txtPriceFld.TextBox1.Text = "1"
            Label12.Enabled = False
            txtMaintSalePrice.Visible = False
            Label5.Visible = False
            Label1.Visible = False
            txtPriceFld.Visible = False
        End If

        ' The grid configuration button is shown for Normal and Columner and hidden for Not
        ' Required.
        If TxtParamterConfig.TextBox1.Text = "Not Required" Then
            cmdParaConfig.Visible = False
        ElseIf TxtParamterConfig.TextBox1.Text = "Normal" Then
            cmdParaConfig.Visible = True
        ElseIf TxtParamterConfig.TextBox1.Text = "Columner" Then
            cmdParaConfig.Visible = True
        End If

        If txtCriticalLevel.TextBox1.Text = "Y" Then
            Label20.Enabled = True ' Maintain Critical level for MC
            txtEnableMCWiseCriticalLevel.Visible = True

        Else
            Label20.Enabled = False
            txtEnableMCWiseCriticalLevel.Visible = False

        End If
        ' Prompt sale price is shown only when sale price is Y and more than one price field is
        ' used. For example, price count "2" shows it and "1" hides it.
        If txtMaintSalePrice.TextBox1.Text = "N" Then
            txtDatewise.Visible = False
            Label16.Enabled = False ' date wise
            Label21.Enabled = False
            txtPromptSalePrice.Visible = False
            txtDatewise.TextBox1.Text = "N"

        Else
            txtDatewise.Visible = True
            Label16.Enabled = True ' date wise
            Label21.Enabled = (txtPriceFld.TextBox1.Text <> "1")
            txtPromptSalePrice.Visible = (txtPriceFld.TextBox1.Text <> "1")

        End If
        ' The lot number image controls start hidden. They are shown only if lot number is Y, and
        ' the path box and browse button only if the image option is also Y.
        txtImagePath.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoImagePath
        txtImagePath.Visible = False
        Button2.Visible = False
        KpTextBox1.Visible = False
        Label23.Enabled = False
        txtLotNoConfig.Visible = False



        If txtEnableLotNumber.TextBox1.Text = "Y" Then
            KpTextBox1.Visible = True
            txtLotNoConfig.Visible = True
            Label23.Enabled = True
            If KpTextBox1.TextBox1.Text = "Y" Then
                txtImagePath.Visible = True
                Button2.Visible = True

            End If
        End If

        ' Runs after the sale price rule, so even with sale price Y the date-wise box is disabled
        ' and set to N when EnableDateWisePricing is False.
        If EnableDateWisePricing = False Then
            txtDatewise.TextBox1.Text = "N"
            txtDatewise.Enabled = False
            Label16.Enabled = False
        Else
            txtDatewise.Enabled = True
            Label16.Enabled = True
        End If

        If txtNarration.TextBox1.Text = "Y" Then
            txtNarrationName.Visible = True

        Else
            txtNarrationName.Visible = False
        End If
        ' Same UBC rule as the tracking and barcode handlers: offered only when both are Y,
        ' otherwise hidden and forced to N.
        If txtTrackingNo.TextBox1.Text = "Y" And txtBarcode.TextBox1.Text = "Y" Then
            txtUBCPuchOrderEntry.Visible = True
            Label22.Enabled = True
        Else
            txtUBCPuchOrderEntry.Visible = False
            txtUBCPuchOrderEntry.TextBox1.Text = "N"
            Label22.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Opens the unique barcode configuration modally. Focus then goes to the first of UBC purchase
    ''' order entry, date-wise or incoming date that is visible and enabled.
    ''' </summary>
    Private Sub cmdUniqueBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUniqueBarcode.Click
        EnterKey_NotValid = True
        frmConfigParamBCN.ShowDialog()
        frmConfigParamBCN.Dispose()
        If txtUBCPuchOrderEntry.Visible = True And txtUBCPuchOrderEntry.Enabled = True Then
            txtUBCPuchOrderEntry.Focus()
        ElseIf txtDatewise.Visible = True And txtDatewise.Enabled = True Then
            txtDatewise.Focus()
        Else
            txtIncomingDate.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter on the barcode box repeats the barcode visibility rules and, when barcode is Y, opens
    ''' the unique barcode dialog again. Unlike the Text_Change handler, it does not rebuild the
    ''' grid-setting list and does not wait for firstTimeActive.
    ''' </summary>
    Private Sub txtBarcode_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtBarcode.TextBox1.Text = "Y" Then
                EnterKey_NotValid = True
                cmdUniqueBarcode.Visible = True
                If txtTrackingNo.TextBox1.Text = "Y" Then
                    txtUBCPuchOrderEntry.Visible = True
                    Label22.Enabled = True
                Else
                    txtUBCPuchOrderEntry.Visible = False
                    txtUBCPuchOrderEntry.TextBox1.Text = "N"
                    Label22.Enabled = False
                End If
                cmdUniqueBarcode_Click(sender, e)
            Else
                cmdUniqueBarcode.Visible = False
                txtUBCPuchOrderEntry.Visible = False
                txtUBCPuchOrderEntry.TextBox1.Text = "N"
                Label22.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same name-box rule as the sale price handler, but only while sale price is Y;
    ''' with sale price N nothing changes here.
    ''' </summary>
    Private Sub txtPriceFld_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceFld.Text_Change
        If txtMaintSalePrice.TextBox1.Text = "Y" Then
            If txtPriceFld.TextBox1.Text = "1" Then
                Label29.Enabled = False
                txtSP1Name.Visible = False
                Label30.Enabled = False
                txtSP2Name.Visible = False
                Label31.Enabled = False
                txtSP3Name.Visible = False
                Label21.Enabled = False ' prompt sales price
                txtPromptSalePrice.Visible = False


            ElseIf txtPriceFld.TextBox1.Text = "2" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = False
                txtSP3Name.Visible = False
                Label21.Enabled = True ' prompt sales price
                txtPromptSalePrice.Visible = True

            ElseIf txtPriceFld.TextBox1.Text = "3" Then
                Label29.Enabled = True
                txtSP1Name.Visible = True
                Label30.Enabled = True
                txtSP2Name.Visible = True
                Label31.Enabled = True
                txtSP3Name.Visible = True
                Label21.Enabled = True ' prompt sales price
                txtPromptSalePrice.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clamps the price count to 1 through 3 on validation: "0" or empty text becomes 1, and "5"
    ''' becomes 3. After this, the count matches one of the three cases the name-box handlers cover.
    ''' </summary>
    Private Sub txtPriceFld_Text_Validate(ByVal sender As Object) Handles txtPriceFld.Text_Validate
        If Val(txtPriceFld.TextBox1.Text) < 1 Then
            txtPriceFld.TextBox1.Text = 1
        End If
        If Val(txtPriceFld.TextBox1.Text) > 3 Then
            txtPriceFld.TextBox1.Text = 3
        End If
    End Sub
    ''' <summary>
    ''' Writes all controls into udtInvParameterDet before opening the grid dialogs, so those
    ''' dialogs see the current choices. Unlike save, there is no name check and no UBC adjustment.
    ''' These writes stay in place even if the form is later closed with Esc.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParaConfig.Click
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = Val(txtNoOfParameter.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = Val(txtPriceFld.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = MasterYesNo2TrueFalse(txtRowWisePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = MasterYesNo2TrueFalse(txtMaintSalePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMRP = MasterYesNo2TrueFalse(txtMaintMRP.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDiscount = MasterYesNo2TrueFalse(txtParaDiscount.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainMarkup = MasterYesNo2TrueFalse(txtMarkup.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainNarration = MasterYesNo2TrueFalse(txtNarration.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnforceFullQty = MasterYesNo2TrueFalse(txtEnforceQty.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails = MasterYesNo2TrueFalse(txtSupplier.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = MasterYesNo2TrueFalse(txtBarcode.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainDateWise = MasterYesNo2TrueFalse(txtDatewise.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainIncomingDateWise = MasterYesNo2TrueFalse(txtIncomingDate.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = MasterYesNo2TrueFalse(txtEnableLotNumber.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevel = MasterYesNo2TrueFalse(txtCriticalLevel.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = TxtParamterConfig.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevelMC = MasterYesNo2TrueFalse(txtEnableMCWiseCriticalLevel.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.DisableDropDownList = MasterYesNo2TrueFalse(txtDisableDropDownList.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1 = txtSP1Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2 = txtSP2Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3 = txtSP3Name.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainCriticalLevelMC = MasterYesNo2TrueFalse(txtEnableMCWiseCriticalLevel.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParameterPromptSalePrice = MasterYesNo2TrueFalse(txtPromptSalePrice.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableUBCPurchaseOrderEntry = MasterYesNo2TrueFalse(txtUBCPuchOrderEntry.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoImagePath = txtImagePath.TextBox1.Text
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumberImage = MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = MasterYesNo2TrueFalse(txtTrackingNo.TextBox1.Text)
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNegativeWarning = txtParamNegWarnig.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoConfig = txtLotNoConfig.ListBox1.SelectedIndex
        GlobalConstant.ConfInventoryVij.udtInvParameterDet.ParameterNarration = txtNarrationName.TextBox1.Text
        ' Normal opens frmColumnConfig with GrdType "Parameter". Columner opens
        ' frmParameterColumnConfig for GrpCode -1, the same group the save check reads names from.
        ' Not Required opens nothing.
        If TxtParamterConfig.TextBox1.Text = "Normal" Then

            frmColumnConfig.GrdType = "Parameter"
            frmColumnConfig.ShowDialog()
            frmColumnConfig.Dispose()
        ElseIf TxtParamterConfig.TextBox1.Text = "Columner" Then
            EnterKey_NotValid = True
            frmParameterColumnConfig.GrpCode = -1
            frmParameterColumnConfig.ShowDialog()
            frmParameterColumnConfig.Dispose()
        End If
        txtParamNegWarnig.Focus()
    End Sub

    ''' <summary>
    ''' Hides the grid configuration button for Not Required and shows it for the other two choices.
    ''' It is skipped before the first activation because Load sets the button itself.
    ''' </summary>
    Private Sub txtParameterConfig_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtParamterConfig.Text_Change
        If firstTimeActive = False Then
            Exit Sub
        End If
        If TxtParamterConfig.TextBox1.Text = "Not Required" Then
            cmdParaConfig.Visible = False
        ElseIf TxtParamterConfig.TextBox1.Text = "Normal" Then
            cmdParaConfig.Visible = True
        ElseIf TxtParamterConfig.TextBox1.Text = "Columner" Then
            cmdParaConfig.Visible = True
        End If
    End Sub

    Private Sub txtParameterConfig_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtParamterConfig.Text_KeyDown

    End Sub

    ''' <summary>
    ''' Keeps the same dependency as Load. Row-wise price Y shows discount, markup and sale price; N
    ''' hides them, forces them to N and resets the price count to 1. If setting sale price to N
    ''' raises its Text_Change, the sale price handler also hides date-wise.
    ''' </summary>
    Private Sub txtRowWisePrice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRowWisePrice.Text_Change
        If txtRowWisePrice.TextBox1.Text = "Y" Then
            Label7.Enabled = True
            Label9.Enabled = True
            txtParaDiscount.Visible = True
            txtMarkup.Visible = True
            Label12.Enabled = True
            txtMaintSalePrice.Visible = True

        Else
            Label7.Enabled = False
            Label9.Enabled = False
            txtParaDiscount.Visible = False
            txtMarkup.Visible = False
            txtParaDiscount.TextBox1.Text = "N"
            txtMarkup.TextBox1.Text = "N"
            txtMaintSalePrice.TextBox1.Text = "N"
            txtPriceFld.TextBox1.Text = "1"
            Label12.Enabled = False
            txtMaintSalePrice.Visible = False
            Label5.Visible = False
            Label1.Visible = False
            txtPriceFld.Visible = False
        End If
    End Sub



    ''' <summary>
    ''' MC-wise critical level is offered only when critical level is Y. Turning critical level off
    ''' hides it but keeps its value, which save still copies.
    ''' </summary>
    Private Sub txtCriticalLevel_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCriticalLevel.Text_Change
        If txtCriticalLevel.TextBox1.Text = "Y" Then
            Label20.Enabled = True ' Maintain Critical level for MC
            txtEnableMCWiseCriticalLevel.Visible = True

        Else
            Label20.Enabled = False
            txtEnableMCWiseCriticalLevel.Visible = False

        End If
    End Sub

    Private Sub txtBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarcode.Load

    End Sub

    Private Sub TxtParamterConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtParamterConfig.Load

    End Sub

    Private Sub txtEnableLotNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableLotNumber.Load

    End Sub

    ''' <summary>
    ''' Hides every lot number control first, then shows the image option and lot number rule when
    ''' lot number is Y. The image path and browse button appear only when the image option is Y as
    ''' well.
    ''' </summary>
    Private Sub txtEnableLotNumber_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableLotNumber.Text_Change
        txtImagePath.Visible = False
        Button2.Visible = False
        KpTextBox1.Visible = False
        txtLotNoConfig.Visible = False
        Label23.Enabled = False
        If txtEnableLotNumber.TextBox1.Text = "Y" Then
            KpTextBox1.Visible = True
            txtLotNoConfig.Visible = True
            Label23.Enabled = True
            If KpTextBox1.TextBox1.Text = "Y" Then
                txtImagePath.Visible = True
                Button2.Visible = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the image path and browse button whenever the image option is Y; it does not check lot
    ''' number itself.
    ''' </summary>
    Private Sub KpTextBox1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox1.Text_Change
        txtImagePath.Visible = False
        Button2.Visible = False

        If KpTextBox1.TextBox1.Text = "Y" Then
            txtImagePath.Visible = True
            Button2.Visible = True


        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the lot number image folder, starting at the desktop. Cancelling keeps
    ''' the existing path.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fbd As New FolderBrowserDialog
        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtImagePath.TextBox1.Text = fbd.SelectedPath
        End If
        TxtParamterConfig.Focus()
    End Sub

    Private Sub txtNarration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNarration.Load
    End Sub

    Private Sub txtNarration_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Text_Change
        If txtNarration.TextBox1.Text = "Y" Then
            txtNarrationName.Visible = True
        Else

            txtNarrationName.Visible = False
        End If
    End Sub

    Private Sub txtTrackingNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTrackingNo.Load

    End Sub

    ''' <summary>
    ''' UBC purchase order entry needs both tracking number and barcode set to Y. In any other
    ''' combination it is hidden and forced to N.
    ''' </summary>
    Private Sub txtTrackingNo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTrackingNo.Text_Change
        If txtTrackingNo.TextBox1.Text = "Y" Then
            If txtBarcode.TextBox1.Text = "Y" Then
                txtUBCPuchOrderEntry.Visible = True
                Label22.Enabled = True
            Else
                txtUBCPuchOrderEntry.Visible = False
                txtUBCPuchOrderEntry.TextBox1.Text = "N"
                Label22.Enabled = False
            End If
        Else
            txtUBCPuchOrderEntry.Visible = False
            txtUBCPuchOrderEntry.TextBox1.Text = "N"
            Label22.Enabled = False
        End If
    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label22.Click

    End Sub
End Class
