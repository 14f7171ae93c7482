' Handles part of the job card form: voucher-number checks, clearing the form's temporary rows,
' job card status updates in tran1, and hotkeys on the Process BOM and item fields. F3 or Alt+C
' opens the master dialog in add mode, and Alt+M or Ctrl+M opens it on the current name to modify
' it. Each dialog is shown modally and disposed, and only then is the shared Master_F3 or
' Master_AltM value read; an empty value means no name came back. Pressing Enter on the item field
' loads that item's units and lays out the quantity boxes to match.
#Region " Options/Imports "
Imports ADODB
#End Region

Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Controls "
#End Region

    Private Sub txtProcessbom_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcessbom.Text_KeyDown
        '=============================================================================================
        '===                     PROCESS BOM 
        '=============================================================================================
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the add right for Process BOM masters, the key press is ignored and no
            ' dialog opens.
            If ConfUserControl.MasterDetails.ProcessBOM_Add = False Then Exit Sub
            frmProcessBOM.Master_F3New = True
            ' Clearing Master_F3 before the dialog lets the empty check after it tell whether a
            ' new name came back, rather than reusing an earlier value.
            Master_F3 = ""
            frmProcessBOM.KpBackScreen1.lblTitle.Text = "Process BOM Master - Add"
            frmProcessBOM.ShowDialog(Me)
            frmProcessBOM.Dispose()

            If Master_F3 = "" Then Exit Sub

            ' The list is replaced by the single returned name and index 0 is selected, so the
            ' list selection and the visible text show the same master.
            txtProcessbom.ListBox1.Items.Clear()
            txtProcessbom.ListBox1.Items.Add(Master_F3)
            txtProcessbom.ListBox1.SelectedIndex = 0
            txtProcessbom.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.ProcessBOM_Modify = False Then Exit Sub
            frmProcessBOM.KpBackScreen1.lblTitle.Text = "Modify Process BOM Master"
            ' The name now in the field is turned into its code so the dialog opens on that
            ' record; an unmatched name is passed on as whatever code MasterName2Code returns.
            frmProcessBOM.ModMasterCode = C_MS.MasterName2Code(txtProcessbom.TextBox1.Text, 208, 0)
            frmProcessBOM.ShowDialog(Me)
            frmProcessBOM.Dispose()
            ' An empty Master_AltM after the dialog closes leaves the field as it was.
            If Master_AltM = "" Then Exit Sub

            txtProcessbom.ListBox1.Items.Clear()
            txtProcessbom.ListBox1.Items.Add(Master_AltM)
            txtProcessbom.ListBox1.SelectedIndex = 0
            txtProcessbom.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub

    Private Sub txtVchNo_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.Text_Change
        ' The track ID follows the voucher number on every text change, so both always hold the
        ' same text.
        txtTrackID.TextBox1.Text = txtVchNo.TextBox1.Text
    End Sub
    Private Sub txtJobCardNo_Text_Validate(ByVal sender As System.Object) Handles txtVchNo.Text_Validate
        ' YesNoClick is reset to 0 before the message is shown, so unless the dialog changes it,
        ' focus goes back to the number field and EnterKey_NotValid is set.
        If Trim(txtVchNo.TextBox1.Text) = "" Then
            YesNoClick = 0
            Dim frmObj As New frmMsgOk
            frmObj.MsgImg.Image = My.Resources.AutoNo
            frmObj.lblTitle.Text = "Invalid Data !"
            frmObj.lblMsg.Text = "Job Card Number is Blank."
            frmObj.ShowDialog()
            frmObj.Dispose()
            If YesNoClick = 0 Then
                EnterKey_NotValid = True
                Me.txtVchNo.Focus()
                Exit Sub
            End If
        End If

        '------------- Duplicate
        Dim RetStr As String
        Dim tmpVchNo As String

        tmpVchNo = Me.txtVchNo.TextBox1.Text
        ' The duplicate check receives the number right-aligned in 20 characters, e.g. "45"
        ' becomes 18 spaces followed by "45"; text already 20 or more characters long is passed
        ' unchanged.
        tmpVchNo = tmpVchNo.PadLeft(20, " ")

        ' A non-empty RetStr means another voucher already uses this number; its text is shown as
        ' the message.
        RetStr = C_MS.GetCheckDuplicateVch(InventryVchtype, tmpSeriescode, tmpVchNo, ModVchCode, 0, CompanyInfoIxdatix.BooksFrom, False)
        If RetStr <> "" Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = RetStr
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Only an answer other than 0 or Escape lets the duplicate number stand; otherwise
            ' focus returns and the entry is marked not valid.
            If YesNoClick = 0 Or YesNoClick = vbEscape Then
                Me.txtVchNo.Focus()
                EnterKey_NotValid = True
                Exit Sub
            Else
            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Removes the tran1 rows with the given voucher code, which is appended to the SQL as a
    ''' number.
    ''' </summary>
    Private Function DeleteJobCard(ByVal tmpVchcode As Long) As Boolean
        Call C_EQ.RunSqlQueryExecute("Delete from Tran1 where Vchcode = " & tmpVchcode, 1)
    End Function

    ''' <summary>
    ''' Marks the voucher's tran1 rows as cancelled without deleting them; ActivateJobCard sets the
    ''' same flag back to false.
    ''' </summary>
    Private Function CancelJobCard(ByVal tmpVchcode As Long) As Boolean
        Call C_EQ.RunSqlQueryExecute("update tran1 set Cancelled=true  where Vchcode = " & tmpVchcode, 1)
    End Function

    ''' <summary>
    ''' Prepares the form for a new blank voucher by resetting the account references and the five
    ''' expense values, then deleting this form's rows from each temporary detail table, so no lines
    ''' from an earlier voucher carry over.
    ''' </summary>
    Private Sub NewBlankVchSetting()
        Dim con As New Recordset

        udtAccountRef = Nothing
        ' ReDim with 100 gives 101 empty slots, indices 0 to 100.
        ReDim udtAccountRef(100)
        udtPurAddExpense.ExpenseValue1 = 0
        udtPurAddExpense.ExpenseValue2 = 0
        udtPurAddExpense.ExpenseValue3 = 0
        udtPurAddExpense.ExpenseValue4 = 0
        udtPurAddExpense.ExpenseValue5 = 0

        ' Every delete is filtered on FormID, so rows saved under any other FormID stay in place.
        con = C_EQ.RunTmpSqlQueryExecute("delete from ExportBilling where  FormID = '" & FormID & "' ", 1)

        con = C_EQ.RunTmpSqlQueryExecute("delete from tran2 where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from LabourCharges where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from TrackFinishGoods where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from TrackFinishGoods2 where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from VchTransport where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from vchgatepassref where  FormID = '" & FormID & "' ", 1)

        con = C_EQ.RunTmpSqlQueryExecute("delete from JobCard where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from AddFldInfo where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from AdvanceGSTSummary where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from VchAccountCheck where  FormID = '" & FormID & "' ", 1)

        con = C_EQ.RunTmpSqlQueryExecute("delete from VchItemSerialNumer where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from vchOpenRefSetting where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from FGParameterDetails where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from VchItemMRPWiseDetails where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("delete from MasterBundle where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  BSunInfo where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  GSTSummary where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  TDS where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  TCS where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  TranCostCenter where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchMatIssRecRef where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef2 where  FormID = '" & FormID & "' ", 1)
        '------ bundle management
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where  FormID = '" & FormID & "' ", 1)
        '-----------------------------------------------------------------------------------------------
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & FormID & "' ", 1)
        con = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBundleParameterDetails where  FormID = '" & FormID & "' ", 1)
    End Sub
    Private Function ActivateJobCard(ByVal tmpVchcode As Long) As Boolean
        Call C_EQ.RunSqlQueryExecute("update tran1 set Cancelled=false  where Vchcode = " & tmpVchcode, 1)
    End Function
    ''' <summary>
    ''' Returns an empty string when SeriesCode is 0 or when no other voucher of this type and
    ''' series has the number. Otherwise it returns a message with the found number and its date in
    ''' dd-MM-yyyy form.
    ''' </summary>
    Private Function GetDuplicateVch(ByVal MasterVchType As Integer, ByVal SeriesCode As Long, ByVal VchNo As String, Optional ByRef ModVchcode As Long = 0, Optional ByRef TempDontallow As Long = 0) As String
        Dim mrecChk As New ADODB.Recordset
        Dim SqlStr As String
        GetDuplicateVch = ""
        If SeriesCode = 0 Then
            Exit Function
        End If

        ' The voucher whose code equals ModVchcode is excluded, so a voucher being edited does not
        ' match itself; with the default 0, every voucher is compared. The number is trimmed and
        ' its single quotes doubled, e.g. " A'1 " becomes 'A''1'. Sorting by code descending means
        ' the highest-coded match is reported.
        SqlStr = "Select top 1 dated,vchno from tran1 where Vchcode <> " & ModVchcode & " and [VchType] = " & MasterVchType & " and  [SeriesCode] = " & SeriesCode & " " & " " & " and VchNo = '" & Replace(Trim(VchNo), "'", "''") & "' " & " order by vchcode desc"
        mrecChk = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        If mrecChk.RecordCount > 0 Then
            GetDuplicateVch = "This Voucher No. : " & Trim(mrecChk.Fields("vchno").Value) & " , Dated : " & Format(mrecChk.Fields("dated").Value, "dd-MM-yyyy") & " already exist."
        End If


    End Function

    Private Sub txtItemToProduce_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemToProduce.MouseLeave
    End Sub


    Private Sub txtItemToProduce_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemToProduce.Text_KeyDown
        '======================================================================
        '   ITEM ...LIST
        '======================================================================
        If e.KeyCode = Keys.Enter Then
            ' The item master is loaded as of the date in the Nepali date field, using the code of
            ' the name selected in the list.
            vchData.VchDate = Me.txtDateNepali.TextDateBefore

            Dim udtItemDetails As MasterStuctures.udtMasterItem
            udtItemDetails = MasterStuctures.LoadItemMaster(C_MS.MasterName2Code(Me.txtItemToProduce.ListBox1.Text, 6, 0), "", False, 0, 9, vchData.VchDate, 0)

            Me.txtUnit.TextBox1.Text = C_MS.MasterCode2Name(udtItemDetails.MainUnit)

            Me.Item_Group = udtItemDetails.UnderGrp
            ' The alternate conversion text is built from the conversion type: 0 gives
            ' alternate/main, e.g. "Box/Pcs", and 1 gives main/alternate. Any other type keeps the
            ' previous text.
            If udtItemDetails.AltConType = 0 Then
                Me.Item_ConFTypeAU = udtItemDetails.AltUnitName & "/" & udtItemDetails.MainUnitName
            End If
            If udtItemDetails.AltConType = 1 Then
                Me.Item_ConFTypeAU = udtItemDetails.MainUnitName & "/" & udtItemDetails.AltUnitName
            End If

            ' Sub-unit conversion types 0 to 3 choose which unit pair is used and its order; any
            ' other value keeps the previous text.
            If udtItemDetails.subConType = 0 Then
                Me.Item_ConFTypeSU = udtItemDetails.SubUnitName & "/" & udtItemDetails.AltUnitName
            End If
            If udtItemDetails.subConType = 1 Then
                Me.Item_ConFTypeSU = udtItemDetails.AltUnitName & "/" & udtItemDetails.SubUnitName
            End If

            If udtItemDetails.subConType = 2 Then
                Me.Item_ConFTypeSU = udtItemDetails.SubUnitName & "/" & udtItemDetails.MainUnitName
            End If
            If udtItemDetails.subConType = 3 Then
                Me.Item_ConFTypeSU = udtItemDetails.MainUnitName & "/" & udtItemDetails.SubUnitName
            End If

            Me.Item_ConFAU = udtItemDetails.AltConFact
            Me.Item_ConFSU = udtItemDetails.SubConFact

            Me.lblMainQty.Text = udtItemDetails.MainUnitName
            Me.lblAltQty.Text = udtItemDetails.AltUnitName
            ' Each label and box is placed 5 pixels right of the control before it, e.g.
            ' txtMainQty at Left 100 with Width 80 puts lblAltQty at 185. Hidden controls keep
            ' their place in this chain.
            Me.lblAltQty.Left = Me.txtMainQty.Width + Me.txtMainQty.Left + 5
            Me.txtAltQty.Left = Me.lblAltQty.Width + Me.lblAltQty.Left + 5

            Me.lblSubQty.Text = udtItemDetails.SubUnitName
            Me.lblSubQty.Left = Me.txtAltQty.Width + Me.txtAltQty.Left + 5
            Me.txtSubQty.Left = Me.lblSubQty.Width + Me.lblSubQty.Left + 5

            ' The alternate quantity boxes are shown only when the item's alternate unit differs
            ' from its main unit.
            If udtItemDetails.MainUnit <> udtItemDetails.AltUnit Then
                Me.lblAltQty.Visible = True
                Me.txtAltQty.Visible = True
            Else
                Me.lblAltQty.Visible = False
                Me.txtAltQty.Visible = False
            End If

            ' The sub quantity boxes are compared with the alternate unit, not the main unit, when
            ' deciding whether to show them.
            If udtItemDetails.SubUnit <> udtItemDetails.AltUnit Then
                Me.lblSubQty.Visible = True
                Me.txtSubQty.Visible = True
            Else
                Me.lblSubQty.Visible = False
                Me.txtSubQty.Visible = False
            End If

            ' The parameter field appears only when both the inventory option and the item's own
            ' flag are on; otherwise it is hidden and forced to "N".
            If ConfInventoryVij.ParameterDetails = True And udtItemDetails.ParameterDet = True Then
                Me.txtEnableParameter.Visible = True
                Me.Label11.Enabled = True
            Else
                Me.txtEnableParameter.Visible = False
                Me.Label11.Enabled = False
                Me.txtEnableParameter.TextBox1.Text = "N"
            End If

        End If


        '=============================================================================================
        '===                     ITEM 
        '=============================================================================================
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' The add flow works as it does for Process BOM, but uses the item master form and the
            ' item add right.
            If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_F3 = "" Then Exit Sub

            txtItemToProduce.ListBox1.Items.Clear()
            txtItemToProduce.ListBox1.Items.Add(Master_F3)
            txtItemToProduce.ListBox1.SelectedIndex = 0
            txtItemToProduce.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The same name-to-code lookup as for Process BOM, but with master type 6, which is
            ' also used for the Enter lookup above.
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtItemToProduce.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If Master_AltM = "" Then Exit Sub

            txtItemToProduce.ListBox1.Items.Clear()
            txtItemToProduce.ListBox1.Items.Add(Master_AltM)
            txtItemToProduce.ListBox1.SelectedIndex = 0
            txtItemToProduce.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If
    End Sub

    Private Sub lblType2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblType2.Click
    End Sub

    ''' <summary>
    ''' When a grid cell gets focus, the selection is shown in silver and the process list is
    ''' hidden.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        Me.ListProcess.Visible = False
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub
End Class
