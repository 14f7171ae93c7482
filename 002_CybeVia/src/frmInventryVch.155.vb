' Event handlers and helpers for the inventory voucher form. Validating the BOM field loads either
' a standard BOM (type 15) or a process BOM (type 208) and fills the quantity, unit and process
' controls from it. Validating the job ID checks for duplicates and either asks the user or
' blocks, depending on a warning setting. Validating the mode hides tax controls for job orders
' and rebuilds the type list for material receipts. f4AutuBCN builds a random barcode and writes
' it to a temporary item-parameter row keyed by item serial and FormID.
' GetMismatchWarning_SerialNo warns when a temporary serial-number row is absent.
#Region "Import"
Imports ADODB
Imports GALRAZO.MasterStuctures
Imports GALRAZO.GlobalConstant
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports GALRAZO.NewGlobalConstant
Imports System.Windows.Forms.DataVisualization.Charting

#End Region

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Which branch runs depends on BOMType after the name lookup. Each branch caches the loaded
    ''' master's code in tmpBomCode_beforeChange. Any other type does nothing and caches nothing, so
    ''' the next validation tries again.
    ''' </summary>
    Private Sub txtBomList_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBomList.Validated
        Dim BOMType As Long

        Dim BomMaster As MasterConfig.udtMasterBOM
        Dim ProcessMaster As udtMasterProcessBOM
        ' Leaving the field without changing the BOM exits here, so a quantity the user already
        ' edited is not overwritten by the master's quantity.
        If tmpBomCode_beforeChange = C_MS.MasterBOMName2Code(txtBomList.TextBox1.Text, BOMType) Then Exit Sub
        If BOMType = 15 Then
            ' The standard BOM is loaded by its name within master type 15.
            BomMaster = C_MConfig.LoadBOMMaster(C_MS.MasterName2Code(txtBomList.TextBox1.Text, 15))
            tmpBomCode_beforeChange = BomMaster.MasterCode
            ' The quantity is copied only for the "Direct" type; for other types the entered
            ' quantity is kept.
            If txtType2.TextBox1.Text = "Direct" Then txtBomQty.TextBox1.Text = BomMaster.Qty
            txtBomUnit.TextBox1.Text = C_MS.MasterCode2Name(BomMaster.Unit)
            ' The unit always comes from the BOM master and the field is disabled, so it cannot
            ' disagree with the BOM.
            txtBomUnit.Enabled = False
            ' The job process field is shown only for a job-work receive when both manufacture
            ' features and process management are enabled. The process BOM list is hidden in this
            ' branch either way.
            If InventryVchtype = vchtype.Jobwork_Receive And ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement Then
                lblJobProcess.Visible = True : txtJobProcess.Visible = True
                txtProcessBom.Visible = False
            Else
                lblJobProcess.Visible = False : txtJobProcess.Visible = False
                txtProcessBom.Visible = False
            End If
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(BomMaster.ProcessMaster)
            ' The process named in the BOM is locked into the field so it cannot be picked
            ' differently.
            txtJobProcess.TextListLocked = TextListLocked.LockTrue

        ElseIf BOMType = 208 Then
            ' For a process BOM the free-text process field is hidden and unlocked. txtProcessBom
            ' is placed at the same position, size and tab order so it takes that field's place.
            ProcessMaster = LoadProcessBOMMaster(C_MS.MasterBOMName2Code(txtBomList.TextBox1.Text), "")
            txtJobProcess.Visible = False
            txtJobProcess.TextListLocked = TextListLocked.LockFalse

            txtProcessBom.Visible = True
            txtProcessBom.Left = txtJobProcess.Left
            txtProcessBom.Top = txtJobProcess.Top
            txtProcessBom.Width = txtJobProcess.Width
            txtProcessBom.TabIndex = txtJobProcess.TabIndex

            Dim rstvar2 As Recordset = New Recordset
            ' Lists the names of the process masters linked to this process BOM through
            ' ProcessBomMaster, sorted by name.
            rstvar2 = C_EQ.RunSqlQueryReturn("select name from master1 where code in(SELECT  processCode FROM ProcessBomMaster where MasterCode = " & ProcessMaster.MasterCode & " ) order by name")

            ' Cleared first so processes from a previously chosen BOM do not remain in the list.
            txtProcessBom.ListBox1.Items.Clear()
            Do While rstvar2.EOF = False
                txtProcessBom.ListBox1.Items.Add((rstvar2.Fields("name").Value))
                rstvar2.MoveNext()
            Loop
            rstvar2.Close()

            txtProcessBom.Focus()
            txtJobProcess.Visible = False

            tmpBomCode_beforeChange = ProcessMaster.MasterCode
            If txtType2.TextBox1.Text = "Direct" Then txtBomQty.TextBox1.Text = ProcessMaster.Qty
            txtBomUnit.TextBox1.Text = C_MS.MasterCode2Name(ProcessMaster.Unit)
            txtBomUnit.Enabled = False

        Else

        End If

    End Sub

    Private Sub lblType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblType.Click

    End Sub

    Private Sub txtBomQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBomQty.Load

    End Sub

    ''' <summary>
    ''' Gives the item at serial tmpRow a barcode of total length BarcodeLength, made of
    ''' BarcodePrefix followed by random characters. The result is written to the temporary
    ''' VchItemParameterDetails table for this form.
    ''' </summary>
    Private Sub f4AutuBCN(ByRef tmpRow As Integer, ByRef ItemCode As Long)

        Dim ParCode As Long
        ParCode = C_MS.MasterCode2ParGrpCode(ItemCode)
        Dim udtMasterItemGrp As udtMasterItemGrp = LoadItemGrpMaster(ParCode)
        Dim tmpAlphaNumBarCode As Boolean
        Dim BC_Len As Integer
        Dim BC_Prefix As String
        If udtMasterItemGrp.ParameterConfigType = GlobalConstant.ParameterConfigType.Group Then
            ParCode = -1
        Else
        End If

        ' In manual mode, or when the item group has barcodes disabled, BC_Len stays 0, so the
        ' loop below never runs.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Manual And udtMasterItemGrp.EnableBCN Then

        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Automatic And udtMasterItemGrp.EnableBCN Then

            ' The automatic and semi-automatic branches read the same settings in the same way.
            BC_Len = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
            BC_Prefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix

            ' If the format is neither alphanumeric nor numeric, tmpAlphaNumBarCode stays False
            ' and digits are used.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_AlphaNumeric Then tmpAlphaNumBarCode = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_Numeric Then tmpAlphaNumBarCode = False
            'automatic Bcn

        ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode = GlobalConstant.ModeBarcode_Semi_Automatic And udtMasterItemGrp.EnableBCN Then
            BC_Len = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
            BC_Prefix = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_AlphaNumeric Then tmpAlphaNumBarCode = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = GlobalConstant.BarcodeFormat_Numeric Then tmpAlphaNumBarCode = False

        End If

        Dim chars As Char() = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
        Dim numChars As Char() = "0123456789".ToCharArray()
        ' Static keeps one Random for all calls, so rapid repeated calls do not reseed from the
        ' same clock and produce the same sequence.
        Static random As New Random()
        Dim tmpBarCode As String = String.Empty

        ' The random part fills whatever the prefix leaves: a length of 12 with prefix "AB" gives
        ' 10 random characters. A prefix as long as the length or longer gives none. In
        ' alphanumeric mode a coin flip decides whether a character is appended on each pass, so
        ' the loop takes about twice as many passes but still stops at the target length.
        Do While tmpBarCode.Length < BC_Len - Len(BC_Prefix)
            ' Pick a random character from the array
            If tmpAlphaNumBarCode Then If random.Next(0, 2) = 0 Then tmpBarCode &= chars(random.Next(0, chars.Length))

            ' The numeric path appends one digit on every pass.
            If Not tmpAlphaNumBarCode Then
                tmpBarCode &= numChars(random.Next(0, numChars.Length))
            End If
            ' Append it to the end of the BarcodeNumbers
        Loop


        ' The prefix and FormID have their quotes doubled. The random part only ever contains
        ' letters and digits.
        C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set BCN = '" & Replace(BC_Prefix, "'", "''") & "" & tmpBarCode & "'  where ItemSrno = " & tmpRow & "  and FormID = '" & Replace(FormID, "'", "''") & "'")

        ' Lets the UI repaint when this is called repeatedly for many rows.
        Application.DoEvents()
    End Sub

    Private Sub cmdQuit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdQuit.MouseMove

    End Sub

    Private Sub txtSalesAccount_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSalesAccount.Validated
        ' Stores the code of the named account from master type 2 into the voucher data.
        vchData.STPTSaleAccount = C_MS.MasterName2Code(txtSalesAccount.TextBox1.Text, 2)
    End Sub
    Private Sub txtVchNo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.Text_Change
        ' Only for a new voucher (ModVchCode 0), the job ID mirrors the voucher number and the job
        ' process is reset to master 1443's name. A voucher being modified keeps its stored
        ' values.
        If ModVchCode = 0 Then
            txtJobID.TextBox1.Text = txtVchNo.TextBox1.Text
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(1443)
        End If
    End Sub

    Private Sub txtJobID_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobID.Validated

        Dim DupError As String = ""

        ' The message shown to the user is DupError.
        If CheckVchItem_JobIDDuplicate(DupError, vchData.Party, ModVchCode, InventryVchtype, txtJobID.TextBox1.Text, , txtType2.TextBox1.Text) Then
            ' With setting 1 the user is asked with No focused. YesNoClick is reset first, so
            ' closing the dialog without a choice counts as No. No or Esc (27) marks the Enter key
            ' as not valid and returns focus to the job ID.
            If GlobalConstant.ConfWarningVij.DuplicateJobId = 1 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = DupError & ". Do you want to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                If YesNoClick = 0 Or YesNoClick = 27 Then
                    EnterKey_NotValid = True
                    txtJobID.Focus()
                    Exit Sub
                Else
                End If

            End If


            ' With setting 2 the duplicate is reported and always blocked. Any other setting lets
            ' duplicates through silently.
            If GlobalConstant.ConfWarningVij.DuplicateJobId = 2 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()

                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = DupError


                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                EnterKey_NotValid = True
                txtJobID.Focus()

            Else
            End If

        Else
        End If

    End Sub


    Private Sub txtJobProcess_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobProcess.Text_GotFocus
        ' Grid-list Enter handling is switched off on focus and switched back on only after a
        ' process is added with F3.
        EnterKey_GridList = False
        txtJobProcess.BringToFront()
    End Sub

    Private Sub txtJobProcess_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJobProcess.Text_KeyDown
        ' F3 or Alt+C opens the Process Master in add mode if the user may add. Master_F3 is
        ' cleared before the dialog, so an empty value afterwards means nothing was added and the
        ' field is left alone.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If Not ConfUserControl.MasterDetails.ProcessMaster_Add Then Exit Sub
            FrmProcessMaster.Master_F3New = True
            Master_F3 = ""
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtJobProcess.ListBox1.Items.Clear()
            txtJobProcess.ListBox1.Items.Add(Master_F3)
            txtJobProcess.ListBox1.SelectedIndex = 0

            txtJobProcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If
        ' Alt+M or Ctrl+M opens the current process, looked up by name in master type 206, for
        ' modification if the user may modify. An empty Master_AltM afterwards leaves the field
        ' unchanged.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.ProcessMaster_Modify Then Exit Sub
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            FrmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206)
            FrmProcessMaster.ShowDialog(Me)
            FrmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtJobProcess.ListBox1.Items.Clear()
            txtJobProcess.ListBox1.Items.Add(Master_AltM)
            txtJobProcess.ListBox1.SelectedIndex = 0

            txtJobProcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Raises the stock labels and the list with its parts above neighbouring controls so the
    ''' dropdown is not hidden behind them.
    ''' </summary>
    Private Sub ListMasterConsumed_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMastersConsumed.Text_GotFocus

        lblStk.BringToFront()
        lblStk2.BringToFront()
        ListMastersConsumed.BringToFront()
        ListMastersConsumed.LBA.BringToFront()
        ListMastersConsumed.LBI.BringToFront()
    End Sub

    Private Sub txtMode_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMode.Validated
        ' A stock journal of type "Job Order" carries no sale type or tax, so those controls are
        ' hidden and the tax totals reset to zero.
        If InventryVchtype = vchtype.Stock_Journal And txtType2.TextBox1.Text = "Job Order" Then
            lblSalePurType.Visible = False
            txtSaleType.Visible = False
            TaxList.Items.Clear()
            TaxList.Visible = False

            lblTotalsSGST.Visible = False
            lblTotalsIGST.Visible = False
            lblTotalTaxSummary.Visible = False
            lblTotalsSGST.Text = "0.00" : lblTotalsIGST.Text = "0.00" : lblTotalTaxSummary.Text = "0.00"
        End If
        ' Mode-dependent changes run only when the mode differs from the value it had on focus.
        If tmpGotFocusModeName <> txtMode.TextBox1.Text Then changeModeTypes()
        ' When the sale type is hidden it is forced to "I/GST-Exempt" and loaded from master type
        ' 14, so STypes is always set even though the user cannot choose it.
        If txtSaleType.Visible = False Then
            txtSaleType.TextBox1.Text = "I/GST-Exempt"
            STypes = C_MConfig.LoadSaleTypeMaster(C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 14))
        End If
        ' For a material receipt with job-work-out enabled, each mode offers its own second option
        ' in the type list, alongside "Direct".
        If InventryVchtype = vchtype.Material_Receipt And txtMode.TextBox1.Text = "Fixed Mode" And ConfInventoryVij.EnableJobWorkOutSite And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against Job Charges")
        End If
        If InventryVchtype = vchtype.Material_Receipt And txtMode.TextBox1.Text = "Received after Job Work" And ConfInventoryVij.EnableJobWorkOutSite And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_Purchase Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against Job Work")
        End If
    End Sub

    Private Sub txtMatCent2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMatCent2.Load

    End Sub

    Private Sub lblStk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStk.Click

    End Sub

    Private Sub TextBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles getFocus.MouseMove
        ' Shows the active control's name, left, top and width in getFocus when the mouse moves
        ' over it.
        getFocus.Text = Me.ActiveControl.Name & "     " & Me.ActiveControl.Left & "    " & Me.ActiveControl.Top & "    " & Me.ActiveControl.Width
    End Sub

    Private Sub txtJobDueDate2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobDueDate2.Load

    End Sub

    Private Sub txtJobDueDate2_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtJobDueDate2.Text_Validvij
        ' "Error_1" is the case of a due date earlier than the voucher date. The previous date is
        ' kept in tmpJobDueDate, and the message shows the start date converted by
        ' SetDate_2_RomanNepali.
        If InValidEntry = True And errString = "Error_1" Then
            InValidEntry = False
            YesNoClick = 0
            tmpJobDueDate = txtJobDueDate2.TextDateBefore
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Job Due date can't be Less than Vch. date . " & SetDate_2_RomanNepali(txtJobDueDate2.TextDateStart) & "."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtJobDueDate2.Visible = True
            txtJobDueDate2.Focus()

        End If

    End Sub
    Private Sub txtJobDueDate2_Text_Valid(ByVal sender As System.Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtJobDueDate2.Text_Valid
        ' Once the date is accepted, the header job-work date change is applied through
        ' loadChanges.
        loadChanges(HeaderJobWorkDate_ChangeIndex)
    End Sub

    Private Sub txtJobDueDate2_Text_Validate(ByVal sender As System.Object) Handles txtJobDueDate2.Text_Validate

    End Sub

    Private Sub txtParty_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParty.Load

    End Sub

    Private Sub ListMasterConsumed_Load_2(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ListMasterConsumed_Text_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    ''' <summary>
    ''' Returns True, after showing a warning, when the temporary serial table has no row for this
    ''' item and form at position srno + 1. srno is zero-based: 0 checks VchItemSN 1. A record count
    ''' of zero or less counts as missing.
    ''' </summary>
    Public Function GetMismatchWarning_SerialNo(ByVal ItemMasterCode As Long, ByVal srno As Long) As Boolean
        GetMismatchWarning_SerialNo = False
        Dim rstReadVchSN As Recordset
        Dim Sql As String
        rstReadVchSN = New Recordset

        Sql = "Select * from VchItemSerialNumer as ip where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and VchItemSN=" & srno + 1 & " "

        rstReadVchSN = C_EQ.RunTmpSqlQueryReturn(Sql)

        If rstReadVchSN.RecordCount <= 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Serial Number Qty. Missing"

            frmMsgOk.ShowDialog(Me)
            GetMismatchWarning_SerialNo = True
            frmMsgOk.Dispose()
        Else
        End If

    End Function


End Class
