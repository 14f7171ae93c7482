' Event handlers for an inventory voucher entry form. Choosing a BOM loads either a BOM or a
' process BOM master, then fills the quantity, unit and process fields from it. The Job ID, job
' due date and mode fields check their input and show modal message forms; those forms report
' their answer through the shared YesNoClick, Master_F3 and Master_AltM values. Barcodes and
' serial numbers are written to and read from per-form working tables keyed by FormID and the item
' row. tmpBomCode_beforeChange remembers the last BOM applied, so fields are only rebuilt when the
' selection really changes.
Imports ADODB            'ado functions and data sets
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.MasterService
Imports GALRAZO.MasterConfig
Imports GALRAZO.MasterStuctures
Imports GALRAZO.InventoryMasterUDT
Imports GALRAZO.InventoryMasterStructure
Imports GALRAZO.InventoryVoucherUDT
Imports GALRAZO.AccountVoucherUDT
Imports GALRAZO.AccountMasterUDT
Imports GALRAZO.CompInfo
Imports GALRAZO.VchStructures
Imports GALRAZO.GlobalConstant
Imports GALRAZO.NeValidationSystem
Imports GALRAZO.NeValidationSystemBase
Imports GALRAZO.ConfigInventoryVij

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub txtBomList_Validated(sender As Object, e As EventArgs) Handles txtBomList.Validated
        Dim TmpCode As Long = 0
        Dim TmpMaster As GALRAZO.MasterConfig.udtMasterBOM
        ' TmpCode is read after this call to pick the branch, so the lookup reports the kind of
        ' master it found through it. Nothing runs when the resolved code equals the remembered
        ' one, so revalidating the same BOM keeps any quantity the user has since edited.
        If tmpBomCode_beforeChange <> C_MS.MasterBOMName2Code(txtBomList.TextBox1.Text, TmpCode) Then
            If TmpCode = 15 Then
                ' Kind 15 is loaded as an ordinary BOM master by name.
                TmpMaster = C_MConfig.LoadBOMMaster(C_MS.MasterName2Code(txtBomList.TextBox1.Text, 15))
                tmpBomCode_beforeChange = TmpMaster.MasterCode
                ' The BOM's default quantity is copied only for the "Direct" type; other types
                ' keep the quantity already entered.
                If txtType2.TextBox1.Text = "Direct" Then
                    txtBomQty.TextBox1.Text = TmpMaster.Qty
                End If
                txtBomUnit.TextBox1.Text = C_MS.MasterCode2Name(TmpMaster.Unit)
                txtBomUnit.Enabled = False
                ' The job process field is shown only for voucher type 6 when both manufacturing
                ' and process management are enabled; otherwise it and the process BOM list stay
                ' hidden.
                If InventryVchtype = 6 And ConfInventoryVij.EnableManufactureFeatures And ConfInventoryVij.EnableProcessManagement Then
                    lblJobProcess.Visible = True
                    txtJobProcess.Visible = True
                    txtProcessBom.Visible = False
                Else
                    lblJobProcess.Visible = False
                    txtJobProcess.Visible = False
                    txtProcessBom.Visible = False
                End If
                txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(TmpMaster.ProcessMaster)
                ' The process comes from the BOM, so the field is locked to stop it being changed
                ' by hand.
                txtJobProcess.TextListLocked() = TextListLocked.LockTrue
            ElseIf TmpCode = 208 Then
                Dim mm As MasterStuctures.udtMasterProcessBOM
                ' Kind 208 is loaded as a process BOM. Its processes are offered in a separate
                ' list instead of one fixed process.
                mm = MasterStuctures.LoadProcessBOMMaster(C_MS.MasterBOMName2Code(txtBomList.TextBox1.Text), "")

                txtJobProcess.Visible = False
                txtJobProcess.TextListLocked() = TextListLocked.LockFalse
                txtProcessBom.Visible = True
                ' The process BOM list takes the job process field's place and tab slot, so the
                ' layout and tab order stay the same.
                txtProcessBom.Left = txtJobProcess.Left
                txtProcessBom.Top = txtJobProcess.Top
                txtProcessBom.Width = txtJobProcess.Width
                txtProcessBom.TabIndex = txtJobProcess.TabIndex
                Dim tmpRecSet As New Recordset
                ' Lists the names of every process linked to this process BOM in alphabetical
                ' order. MasterCode is numeric, so it is joined into the SQL without quoting.
                tmpRecSet = C_EQ.RunSqlQueryReturn("select name from master1 where code in(SELECT  processCode " & _
                                                   "FROM ProcessBomMaster where MasterCode = " & mm.MasterCode & " ) order by name")
                ' The list is cleared first so processes from a previously chosen BOM do not
                ' remain.
                txtProcessBom.ListBox1.Items.Clear()
                While Not tmpRecSet.EOF
                    txtProcessBom.ListBox1.Items.Add(tmpRecSet.Fields("name").Value)
                    tmpRecSet.MoveNext()
                End While
                tmpRecSet.Close()

                txtProcessBom.Focus()
                txtJobProcess.Visible = False

                ' Remembered here as well so that validating again with the same process BOM does
                ' nothing.
                tmpBomCode_beforeChange = mm.MasterCode
                If txtType2.TextBox1.Text = "Direct" Then
                    txtBomQty.TextBox1.Text = mm.Qty
                End If
                txtBomUnit.TextBox1.Text = C_MS.MasterCode2Name(mm.Unit)
                txtBomUnit.Enabled = False
            End If
        End If

    End Sub

    Private Sub lblType_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblType.Click

    End Sub

    Private Sub txtBomQty_Load(sender As Object, e As EventArgs) Handles txtBomQty.Load

    End Sub
    ''' <summary>
    ''' Builds a barcode (BCN) for one voucher item row from the inventory barcode settings and
    ''' stores it in the working table. Only automatic and semi-automatic modes, for item groups
    ''' with BCN enabled, set a length and prefix. In every other case both stay empty, and an empty
    ''' BCN is written.
    ''' </summary>
    Private Sub f4AutuBCN(ByRef tmpRow As Integer, ByRef ItemCode As Long)
        Dim tmpItemGrp As Long
        tmpItemGrp = C_MS.MasterCode2ParGrpCode(ItemCode)
        Dim udtItemGrp As GALRAZO.MasterStuctures.udtMasterItemGrp
        udtItemGrp = MasterStuctures.LoadItemGrpMaster(tmpItemGrp)
        If udtItemGrp.ParameterConfigType = ConfigParType._Parent Then tmpItemGrp = -1
        Dim tmpBCN As String
        Dim tmpBCNLength As Integer
        Dim tmpBCNPrifix As String
        Dim tmpBcnType As Boolean
        Dim tmpBCNT As Boolean

        If ModeBarcode_Manual = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And udtItemGrp.EnableBCN Then

        ElseIf ModeBarcode_Automatic = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And udtItemGrp.EnableBCN Then
            tmpBCNLength = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
            tmpBCNPrifix = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
            If BarcodeFormat_AlphaNumeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpBcnType = True
            If BarcodeFormat_Numeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpBcnType = False
        ElseIf ModeBarcode_Semi_Automatic = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMode And udtItemGrp.EnableBCN Then
            tmpBCNLength = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeLength
            tmpBCNPrifix = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodePrefix
            If BarcodeFormat_AlphaNumeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpBcnType = True
            If BarcodeFormat_Numeric = ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat Then tmpBcnType = False
            tmpBCNT = True


        End If

        Dim chars() As Char = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
        Dim Nchar() As Char = "0123456789".ToCharArray()
        ' Static keeps one Random for all calls, so quick repeated calls do not reseed and repeat
        ' the same sequence.
        Static rand As New Random()
        tmpBCN = String.Empty
        ' The random part fills the configured length minus the prefix length. For example, length
        ' 10 with prefix "AB" gives 8 random characters, and a prefix as long as the length gives
        ' none.
        While tmpBCN.Length < (tmpBCNLength - Len(tmpBCNPrifix))

            If tmpBcnType Then
                ' In alphanumeric mode a character is added only when a coin flip gives 0, so on
                ' average about twice as many passes run. Numeric mode adds a digit on every pass.
                If rand.Next(0, 2) = 0 Then tmpBCN = tmpBCN + chars(rand.Next(0, chars.Length))
            End If
            If Not tmpBcnType Then tmpBCN = tmpBCN + Nchar(rand.Next(0, Nchar.Length))

        End While

        ' Quotes are doubled before the value goes into the SQL. The row is matched on ItemSrno
        ' and FormID, so only this form's entry for that item is updated.
        C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set BCN = '" & Replace(tmpBCNPrifix & tmpBCN, "'", "''") & _
        "'  where ItemSrno = " & tmpRow & "  and FormID = '" & Replace(FormID, "'", "''") & "'")
        ' Lets the UI repaint when this runs for many rows in a row.
        Application.DoEvents()
    End Sub



    Private Sub cmdQuit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdQuit.MouseMove

    End Sub

    Private Sub txtSalesAccount_Validated(sender As Object, e As EventArgs) Handles txtSalesAccount.Validated
        ' Stores the sales account as a master code, looked up by name within master kind 2.
        vchData.STPTSaleAccount = C_MS.MasterName2Code(txtSalesAccount.TextBox1.Text, 2)
    End Sub

    Private Sub txtVchNo_Text_Change(sender As Object, e As EventArgs) Handles txtVchNo.Text_Change
        ' Only for a new voucher (ModVchCode 0): the Job ID follows the voucher number, and the
        ' process is reset to the name of master code 1443.
        If ModVchCode = 0 Then
            txtJobID.TextBox1.Text = txtVchNo.TextBox1.Text
            txtJobProcess.TextBox1.Text = C_MS.MasterCode2Name(1443)
        End If

    End Sub

    Private Sub txtJobID_Validated(sender As Object, e As EventArgs) Handles txtJobID.Validated
        Dim ErrString As String = ""
        ' A True return means the Job ID duplicates another; ErrString then holds the text shown
        ' to the user.
        If CheckVchItem_JobIDDuplicate(ErrString, vchData.Party, ModVchCode, InventryVchtype, txtJobID.TextBox1.Text, 1, txtType2.TextBox1.Text) Then 'Warning
            ' Setting 1 only warns. YesNoClick is reset first, so closing the dialog without an
            ' answer counts as No. No (0) or Escape (27) marks Enter as not valid and returns
            ' focus to the field.
            If ConfWarningVij.DuplicateJobId = 1 Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.tmpYesNo = True

                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = ErrString & ". Do you want to continue ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then CompInfo.EnterKey_NotValid = True : txtJobID.Focus() : Exit Sub
            End If
            ' Setting 2 blocks the entry: an OK-only message, Enter marked as not valid and focus
            ' sent back, with no option to continue.
            If ConfWarningVij.DuplicateJobId = 2 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = ErrString
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CompInfo.EnterKey_NotValid = True
                txtJobID.Focus()
            Else

            End If


        Else

        End If

    End Sub


    Private Sub txtJobProcess_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtJobProcess.Text_GotFocus
        EnterKey_GridList = False
        txtJobProcess.BringToFront()
    End Sub

    Private Sub txtJobProcess_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJobProcess.Text_KeyDown
        ' F3 or Alt+C adds a new process master, if the user has rights to add one. Master_F3 is
        ' cleared before the dialog opens, so an empty value afterwards means it was cancelled.
        If e.KeyCode = System.Windows.Forms.Keys.F3 Or (e.KeyCode = System.Windows.Forms.Keys.C And e.Alt = True) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add Then Exit Sub
            frmProcessMaster.Master_F3New = True
            Master_F3 = ""
            frmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            frmProcessMaster.ShowDialog(Me)
            frmProcessMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtJobProcess.ListBox1.Items.Clear()
            ' The list is reduced to the new name alone and it is selected, so the field accepts
            ' it at once.
            txtJobProcess.ListBox1.Items.Add(Master_F3)
            txtJobProcess.ListBox1.SelectedIndex = 0
            txtJobProcess.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            CompInfo.EnterKey_GridList = True

        End If
        ' Alt+M or Ctrl+M edits the process named in the field, if the user has rights to modify.
        ' The dialog returns the possibly renamed name in Master_AltM.
        If (e.Alt = True And e.KeyCode = System.Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = System.Windows.Forms.Keys.M) Then
            If Not NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify Then Exit Sub
            frmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            frmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, GALRAZO.MasterService.MasterNames.Process)
            frmProcessMaster.ShowDialog(Me)
            frmProcessMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtJobProcess.ListBox1.Items.Clear()
            txtJobProcess.ListBox1.Items.Add(Master_AltM)
            txtJobProcess.ListBox1.SelectedIndex = 0
            txtJobProcess.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    Private Sub ListMasterConsumed_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMastersConsumed.Text_GotFocus
        ' Brings the stock labels and the list's two inner parts to the front so overlapping
        ' controls do not cover them while the list is in use.
        lblStk.BringToFront()
        lblStk2.BringToFront()
        ListMastersConsumed.BringToFront()
        ListMastersConsumed.LBA.BringToFront()
        ListMastersConsumed.LBI.BringToFront()
    End Sub

    Private Sub txtMode_Validated(sender As Object, e As EventArgs) Handles txtMode.Validated
        ' A type 13 "Job Order" has no tax section, so the tax controls are hidden and their
        ' totals reset to 0.00.
        If InventryVchtype = 13 And txtType2.TextBox1.Text = "Job Order" Then
            lblSalePurType.Visible = False
            txtSaleType.Visible = False
            TaxList.Items.Clear()
            TaxList.Visible = False
            lblTotalsSGST.Visible = False
            lblTotalsIGST.Visible = False
            lblTotalTaxSummary.Visible = False
            lblTotalsSGST.Text = "0.00"
            lblTotalsIGST.Text = "0.00"
            lblTotalTaxSummary.Text = "0.00"
        End If
        ' Mode-dependent fields are rebuilt only when the mode differs from the value it had when
        ' the field got focus.
        If tmpGotFocusModeName <> txtMode.TextBox1.Text Then changeModeTypes()
        ' A hidden sale type still needs a value, so it is set to "I/GST-Exempt" and STypes is
        ' reloaded from it.
        If txtSaleType.Visible = False Then
            txtSaleType.TextBox1.Text = "I/GST-Exempt"
            STypes = C_MConfig.LoadSaleTypeMaster(C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 14), 0)
        End If
        ' For type 2 with job work out enabled, the choices for the second type list depend on the
        ' mode and its own setting: "Against Job Charges" for "Fixed Mode", "Against Job Work" for
        ' "Received after Job Work".
        If InventryVchtype = 2 And txtMode.TextBox1.Text = "Fixed Mode" And ConfInventoryVij.EnableJobWorkOutSite And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_EnablePurcRefForMR Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against Job Charges")
        End If

        If InventryVchtype = 2 And txtMode.TextBox1.Text = "Received after Job Work" And ConfInventoryVij.EnableJobWorkOutSite And ConfInventoryVij.udtInvJobworkOutDet.EnableJobWorkOut_Purchase Then
            txtType2.ListBox1.Items.Clear()
            txtType2.ListBox1.Items.Add("Direct")
            txtType2.ListBox1.Items.Add("Against Job Work")
        End If
    End Sub

    Private Sub txtMatCent2_Load(sender As Object, e As EventArgs) Handles txtMatCent2.Load

    End Sub

    Private Sub lblStk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStk.Click

    End Sub

    Private Sub TextBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles getFocus.MouseMove
        ' Shows the active control's name, left, top and width in getFocus as the mouse moves over
        ' it.
        getFocus.Text = Me.ActiveControl.Name & "     " & Me.ActiveControl.Left & "    " & Me.ActiveControl.Top & "    " & Me.ActiveControl.Width
    End Sub


    Private Sub txtJobDueDate2_Load(sender As Object, e As EventArgs) Handles txtJobDueDate2.Load

    End Sub
    Private Sub txtJobDueDate2_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtJobDueDate2.Text_Validvij

        ' "Error_1" is the control's report that the due date is earlier than the voucher date.
        ' The previous date is kept in tmpJobDueDate, and the message shows the allowed start
        ' date.
        If InValidEntry And errString = "Error_1" Then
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
        Else

        End If
    End Sub
    Private Sub txtJobDueDate2_Text_Valid(sender As Object, errString As String, InValidEntry As Boolean) Handles txtJobDueDate2.Text_Valid
        ' A valid due date passes the job work date change index to loadChanges.
        loadChanges(HeaderJobWorkDate_ChangeIndex)
    End Sub

    Private Sub txtJobDueDate2_Text_Validate(sender As Object) Handles txtJobDueDate2.Text_Validate

    End Sub

    Private Sub ListMasterConsumed_Load_2(sender As Object, e As EventArgs)

    End Sub

    Private Sub ListMasterConsumed_Text_KeyDown1(sender As Object, e As KeyEventArgs)

    End Sub

    ''' <summary>
    ''' Returns True after a warning when this item row has no serial number rows in the working
    ''' table for this form.
    ''' </summary>
    Public Function GetMismatchWarning_SerialNo(ByVal ItemMasterCode As Long, ByVal srno As Long) As Boolean
        Dim tmpitemRecSet As Recordset
        Dim tmpQuery As String
        Dim Warned As Boolean = False
        tmpitemRecSet = New ADODB.Recordset
        ' VchItemSN is matched to srno + 1, so srno is counted from zero while the stored numbers
        ' start at one.
        tmpQuery = "Select * from VchItemSerialNumer as ip" & _
            " where  FormID = '" & Replace(FormID, "'", "''") & "' and ItemCode =" & ItemMasterCode & " and VchItemSN=" & srno + 1 & " "
        tmpitemRecSet = C_EQ.RunTmpSqlQueryReturn(tmpQuery)
        If tmpitemRecSet.RecordCount <= 0 Then
            'Showing warning when only srno has from vch item
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Serial Number Qty. Missing"
            frmMsgOk.ShowDialog(Me)
            Warned = True
            frmMsgOk.Dispose()
        End If


        Return Warned
    End Function


End Class
