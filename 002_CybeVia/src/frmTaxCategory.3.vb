' Lets a tax category master be viewed and edited: it opens the account master dialog from the
' stock account field, fills the form and its rate grid from one stored record, and steps to the
' previous or next record. The shared field ModMasterCode selects the record, so PageUp_MasterPrv
' and PageDown_MasterNext first replace it from a name lookup and then call ModifyMaster_Load,
' which reads it. Master_F3 and Master_AltM are read after the account dialog closes as the
' account name to place in the stock account field, and an empty value means nothing is applied.
Imports ADODB
Imports ADODB.ConnectionStateEnum
Imports ADODB.CursorTypeEnum
Imports ADODB.CursorLocationEnum
Imports ADODB.LockTypeEnum
Partial Public Class frmTaxCategory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' F3 or Alt+C opens the account dialog in add mode, and Alt+M or Ctrl+M opens it in modify
    ''' mode; the two key sets do not overlap, so at most one block runs per key press.
    ''' </summary>
    Private Sub txtStkAccount_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStkAccount.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the add right the whole handler returns, so the modify check below is
            ' skipped too; that is harmless because the keys differ.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            My.Forms.frmAccount.Master_F3New = True
            ' Cleared before the dialog opens so that a value left from an earlier use is not
            ' taken as a newly added account.
            Master_F3 = ""
            My.Forms.frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            My.Forms.frmAccount.ShowDialog(Me)
            ' Disposing the default instance makes the next use of My.Forms.frmAccount build a new
            ' form, so the title and mode set here start from a fresh instance.
            My.Forms.frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the single returned name and that item is selected, so the
            ' list selection and the visible text show the same account.
            Me.txtStkAccount.ListBox1.Items.Clear()
            Me.txtStkAccount.ListBox1.Items.Add(Master_F3)
            Me.txtStkAccount.ListBox1.SelectedIndex = 0
            Me.txtStkAccount.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Both return values end up empty, so a later dialog in either mode starts clean.
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            My.Forms.frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The dialog is told which account to edit by turning the name currently in the field
            ' into its code.
            My.Forms.frmAccount.ModMasterCode = C_MS.MasterName2Code(Me.txtStkAccount.TextBox1.Text, 2, 0)
            My.Forms.frmAccount.ShowDialog(Me)
            My.Forms.frmAccount.Dispose()
            ' An empty Master_AltM after the dialog closes means nothing is copied into the field.
            If Master_AltM = "" Then Exit Sub
            Me.txtStkAccount.ListBox1.Items.Clear()
            Me.txtStkAccount.ListBox1.Items.Add(Master_AltM)
            Me.txtStkAccount.ListBox1.SelectedIndex = 0
            Me.txtStkAccount.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' A code of 0 means no record is loaded, so there is nothing to step back from.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        If ModMasterCode = 0 Then Exit Sub
        Dim CrntModMastercode As Integer
        'save current modmastercode
        CrntModMastercode = ModMasterCode
        'get previous modmastercode
        Me.ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(Me.txtName.TextBox1.Text, "TaxCategory").Replace("'", "''"), 25, 0)
        'if prvmodmastercode=0 then use the current one
        'since first record doesn't have any previous one
        If ModMasterCode = 0 Then
            ' The old code is restored so the form keeps showing the record it already had.
            ModMasterCode = CrntModMastercode
            With My.Forms.frmMsgOk
                .MsgImg.Image = My.Resources.Resources.cry
                .lblTitle.Text = "Previous Voucher "
                .lblMsg.Text = "No More Records Found."
                .ShowDialog(Me)
                .Dispose()
            End With
        Else
            If ModMasterCode = 0 Then Me.ModMasterCode = C_MS.MasterName2Code(LoadPrvMasterCode(Me.txtName.TextBox1.Text, "TaxCategory").Replace("'", "''"), 25, 0)
            ' Reloads every field and the grid from the new ModMasterCode.
            Call ModifyMaster_Load()
        End If
    End Sub

    ''' <summary>
    ''' Reads the tax category whose code is in ModMasterCode and copies each stored value into the
    ''' form's fields, the rate grid and the visibility of the cess controls, then shows the audit
    ''' line when enabled.
    ''' </summary>
    Private Sub ModifyMaster_Load()

        Dim udtMaster As GALRAZO.MasterConfig.udtMasterTaxCategory
        udtMaster = C_MConfig.LoadTaxCategory(ModMasterCode)

        Dim i As Integer
        Me.txtStkAccount.TextBox1.Text = "Stock"
        ' The stored Type is used as a list index, and the text box then copies the list's text so
        ' both show the same entry.
        Me.txtType.ListBox1.SelectedIndex = udtMaster.Type
        Me.txtType.TextBox1.Text = Me.txtType.ListBox1.Text
        Me.txtName.TextBox1.Text = udtMaster.Name
        ' Rates are shown through KPCurrencyFormat, and the flags below are shown as the Y/N text
        ' that later checks on this form compare against.
        Me.txtIGSTRate.TextBox1.Text = KPCurrencyFormat(udtMaster.TaxIGST)
        Me.txtCGSTRate.TextBox1.Text = KPCurrencyFormat(udtMaster.TaxCGST)
        Me.txtSGSTRate.TextBox1.Text = KPCurrencyFormat(udtMaster.TaxSGST)
        Me.txtOnMRP.TextBox1.Text = MasterTrueFalse2YesNo(udtMaster.TaxOnMRP)
        Me.txtChangeTax.TextBox1.Text = MasterTrueFalse2YesNo(udtMaster.TaxChange)
        Me.txtTaxMRP.TextBox1.Text = udtMaster.TaxMRPName
        Me.txtBasisAmt.TextBox1.Text = udtMaster.BasisAmt
        Me.txtBasisIGST.TextBox1.Text = udtMaster.BasisIGST
        Me.txtBasisCGST.TextBox1.Text = udtMaster.BasisCGST
        Me.txtBasisSGST.TextBox1.Text = udtMaster.BasisSGST
        Me.txtStkAccount.TextBox1.Text = C_MS.MasterCode2Name(udtMaster.StockAccount)
        Me.txtCalTaxOn.TextBox1.Text = udtMaster.CalTaxOn
        Me.txtBasisAppOn.TextBox1.Text = MasterConstant2String(udtMaster.BasisAppOn)
        Me.txtBasisCondition.ListBox1.Text = MasterConstant2String(udtMaster.BasisCondition)
        Me.txtBasisCondition.TextBox1.Text = MasterConstant2String(udtMaster.BasisCondition)
        Me.txtSpecifyCess.TextBox1.Text = MasterTrueFalse2YesNo(udtMaster.EnableCess)
        Me.txtSpecifyACess.TextBox1.Text = MasterTrueFalse2YesNo(udtMaster.EnableACess)
        Me.txtCessPer.TextBox1.Text = KPCurrencyFormat(udtMaster.SpecifyCessRate)
        Me.txtACessPer.TextBox1.Text = KPCurrencyFormat(udtMaster.SpecifyACessRate)

        ' CessBasis values 0 to 3 map to the four basis labels; any other value leaves whatever
        ' text the field already held. The same mapping follows for the list and for additional
        ' cess.
        If udtMaster.CessBasis = 0 Then Me.lstCessBasis.TextBox1.Text = "Percentage"
        If udtMaster.CessBasis = 1 Then Me.lstCessBasis.TextBox1.Text = "Per Main Unit"
        If udtMaster.CessBasis = 2 Then Me.lstCessBasis.TextBox1.Text = "Per Alt Unit"
        If udtMaster.CessBasis = 3 Then Me.lstCessBasis.TextBox1.Text = "Per Sub Unit"

        If udtMaster.CessBasis = 0 Then Me.lstCessBasis.ListBox1.Text = "Percentage"
        If udtMaster.CessBasis = 1 Then Me.lstCessBasis.ListBox1.Text = "Per Main Unit"
        If udtMaster.CessBasis = 2 Then Me.lstCessBasis.ListBox1.Text = "Per Alt Unit"
        If udtMaster.CessBasis = 3 Then Me.lstCessBasis.ListBox1.Text = "Per Sub Unit"

        If udtMaster.ACessBasis = 0 Then Me.lstACessBasis.TextBox1.Text = "Percentage"
        If udtMaster.ACessBasis = 1 Then Me.lstACessBasis.TextBox1.Text = "Per Main Unit"
        If udtMaster.ACessBasis = 2 Then Me.lstACessBasis.TextBox1.Text = "Per Alt Unit"
        If udtMaster.ACessBasis = 3 Then Me.lstACessBasis.TextBox1.Text = "Per Sub Unit"

        If udtMaster.ACessBasis = 0 Then Me.lstACessBasis.ListBox1.Text = "Percentage"
        If udtMaster.ACessBasis = 1 Then Me.lstACessBasis.ListBox1.Text = "Per Main Unit"
        If udtMaster.ACessBasis = 2 Then Me.lstACessBasis.ListBox1.Text = "Per Alt Unit"
        If udtMaster.ACessBasis = 3 Then Me.lstACessBasis.ListBox1.Text = "Per Sub Unit"

        ' The rate grid is shown only when the stored flag converts to "Y".
        KpTextBox1.TextBox1.Text = MasterTrueFalse2YesNo(udtMaster.EnableGrid)
        If KpTextBox1.TextBox1.Text = "Y" Then
            KpGridW1.Visible = True
        Else
            KpGridW1.Visible = False
        End If

        ' ZeroTaxType values 0 to 4 each select a label; any other value leaves the previous text
        ' in place.
        If udtMaster.ZeroTaxType = 0 Then
            Me.txtZeroTax.TextBox1.Text = "Exempt"
        ElseIf udtMaster.ZeroTaxType = 1 Then
            Me.txtZeroTax.TextBox1.Text = "Zero Rated"
        ElseIf udtMaster.ZeroTaxType = 2 Then
            Me.txtZeroTax.TextBox1.Text = "Nil Rated"
        ElseIf udtMaster.ZeroTaxType = 3 Then
            Me.txtZeroTax.TextBox1.Text = "Non GST"
        ElseIf udtMaster.ZeroTaxType = 4 Then
            Me.txtZeroTax.TextBox1.Text = "Taxable"
        End If

        ' Every cell is emptied first so rows from a previously loaded record do not stay on
        ' screen when the new record has fewer entries.
        For r As Integer = 0 To KpGridW1.Grid.Rows.Count - 1
            For c As Integer = 0 To KpGridW1.Grid.Columns.Count - 1
                KpGridW1.Grid.Rows(r).Cells(c).Value = ""
            Next
        Next
        ' Entries are read from index 0 through UBound-1 and stop at the first one whose WEF is
        ' Date.MinValue. For example, with UBound 3 and an empty date at index 1, only grid row 0
        ' is filled. The grid must already have a row for each entry read.
        If IsArray(udtMaster.Info) = True Then
            For i = 0 To UBound(udtMaster.Info) - 1
                If udtMaster.Info(i).WEF = Date.MinValue Then Exit For
                ' The effective date is written as day-month-year text.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_wef).Value = Strings.Format(udtMaster.Info(i).WEF, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(udtMaster.Info(i).IGSTPer)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(udtMaster.Info(i).CGSTPer)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(udtMaster.Info(i).SGSTPer)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessReq).Value = MasterTrueFalse2YesNo(udtMaster.Info(i).CessReq)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessReq).Value = MasterTrueFalse2YesNo(udtMaster.Info(i).ACessReq)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessPer).Value = KPCurrencyFormat(udtMaster.Info(i).CessPer)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessPer).Value = KPCurrencyFormat(udtMaster.Info(i).ACessPer)

                If udtMaster.Info(i).CessBasis = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_CessBasis).Value = "Percentage"
                If udtMaster.Info(i).CessBasis = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_CessBasis).Value = "Per Main Unit"
                If udtMaster.Info(i).CessBasis = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_CessBasis).Value = "Per Alt Unit"
                If udtMaster.Info(i).CessBasis = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_CessBasis).Value = "Per Sub Unit"

                If udtMaster.Info(i).ACessBasis = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessBasis).Value = "Percentage"
                If udtMaster.Info(i).ACessBasis = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessBasis).Value = "Per Main Unit"
                If udtMaster.Info(i).ACessBasis = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessBasis).Value = "Per Alt Unit"
                If udtMaster.Info(i).ACessBasis = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessBasis).Value = "Per Sub Unit"

                KpGridW1.Grid.Rows(i).Cells(GrdTag_Price).Value = KPCurrencyFormat(udtMaster.Info(i).PriceBaseTaxPrice)


                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer1).Value = KPCurrencyFormat(udtMaster.Info(i).PriceBaseTaxIGST)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer1).Value = KPCurrencyFormat(udtMaster.Info(i).PriceBaseTaxCGST)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer1).Value = KPCurrencyFormat(udtMaster.Info(i).PriceBaseTaxSGST)

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = MasterConstant2String(udtMaster.Info(i).TaxType)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceBasedTax).Value = MasterTrueFalse2YesNo(udtMaster.Info(i).PriceBaseTaxReq)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Basis).Value = MasterConstant2String(udtMaster.Info(i).PriceBaseTaxBasis)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Operator).Value = MasterConstant2String(udtMaster.Info(i).PriceBaseTaxOperator)

                ' Dependent cells are filled first and then blanked when their flag is "N", so a
                ' row shows cess, additional cess or price-based details only when that option is
                ' on.
                If (KpGridW1.Grid.Rows(i).Cells(GrdTag_CessReq).Value = "N") Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CessPer).Value = ""
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CessBasis).Value = ""
                End If

                If (KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessReq).Value = "N") Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessPer).Value = ""
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AcessBasis).Value = ""
                End If
                If (KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceBasedTax).Value = "N") Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Basis).Value = ""
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Operator).Value = ""
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Price).Value = ""

                    KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer1).Value = ""
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer1).Value = ""
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer1).Value = ""

                End If
                ' When IGST, CGST and SGST are all above zero, the tax type cell is cleared. For
                ' example, 18, 9 and 9 blank it, while an IGST of 0 keeps it.
                If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value) > 0 And Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value) > 0 And Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value) > 0 Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = ""
                End If
            Next
        End If

        ' Cess controls and grid columns follow the record's cess flag. Additional cess can appear
        ' only when cess is on and either the company setting or the GST configuration enables it,
        ' and the columns ending in 1 stay hidden in every branch.
        If Me.txtSpecifyCess.TextBox1.Text = "Y" Then
            Me.txtCessPer.Visible = True
            Me.Label9.Visible = True
            Me.lstCessBasis.Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessReq).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessPer).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessBasis).Visible = True
            KpGridW1.Grid.Columns(GrdTag_CessPer1).Visible = False

            If CompanyInfoIxdatix.EnableACess Or GlobalConstant.ConfGSTVij.EnableAddCess Then

                Me.Label8.Enabled = True
                Me.txtSpecifyACess.Visible = True
                If Me.txtSpecifyACess.TextBox1.Text = "Y" Then
                    Me.txtACessPer.Visible = True
                    Me.Label10.Visible = True
                    Me.lstACessBasis.Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = True
                    KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False

                Else
                    Me.txtACessPer.Visible = False
                    Me.Label10.Visible = False
                    Me.lstACessBasis.Visible = False
                    KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = False
                    KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False

                End If

            Else
                ' When additional cess is not enabled, the flag is forced to "N" so the form never
                ' shows "Y" for an option it hides.
                Me.txtSpecifyACess.TextBox1.Text = "N"
                Me.Label8.Enabled = False
                Me.txtSpecifyACess.Visible = False
                Me.txtACessPer.Visible = False
                Me.Label10.Visible = False
                Me.lstACessBasis.Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = False
                KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = False
                KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False


            End If

        Else
            Me.txtCessPer.Visible = False
            Me.Label9.Visible = False
            Me.lstCessBasis.Visible = False

            KpGridW1.Grid.Columns(GrdTag_CessReq).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessPer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessBasis).Visible = False
            KpGridW1.Grid.Columns(GrdTag_CessPer1).Visible = False


            Me.Label8.Enabled = False
            Me.txtSpecifyACess.Visible = False
            Me.txtACessPer.Visible = False
            Me.Label10.Visible = False
            Me.lstACessBasis.Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessReq).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessPer).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AcessBasis).Visible = False
            KpGridW1.Grid.Columns(GrdTag_ACessPer1).Visible = False


        End If


        ' The audit line appears only when both user detail and the data check list are enabled;
        ' otherwise the label is hidden.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            '   (1=Item)Method(1=add,2=modify)
            Me.LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim recAuditCheck As New Recordset
            recAuditCheck.CursorLocation = adUseClient
            ' The record's code is put straight into the query text to find who added it.
            recAuditCheck = C_EQ.RunSqlQueryReturn("select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & "")
            ' When no add entry exists, nothing is appended and the label keeps just "(".
            If recAuditCheck.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & recAuditCheck.Fields("username").Value & "  " & recAuditCheck.Fields("entrydate").Value
            End If
            recAuditCheck.Close()
            ' The label starts as the single character "(", so a length above 5 means an "Added
            ' By" part was appended, and only then is a separator placed before the modify part.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            ' Ordering by entrydate1 descending with top 1 picks only the most recent
            ' modification.
            recAuditCheck = C_EQ.RunSqlQueryReturn("select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc")
            If recAuditCheck.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & recAuditCheck.Fields("username").Value & "  " & recAuditCheck.Fields("entrydate").Value
            End If
            recAuditCheck.Close()
            ' The closing bracket is added even when neither query found a row, giving "()".
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            Me.LblCheckListDetail.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' A code of 0 means no record is loaded, so there is nothing to step forward from.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        Dim CrntModMastercode As Integer
        'save current modmastercode
        CrntModMastercode = ModMasterCode
        'get next modmastercode
        Me.ModMasterCode = C_MS.MasterName2Code(LoadNextMasterCode(Me.txtName.TextBox1.Text, "TaxCategory").Replace("'", "''"), 25, 0)
        'if nextmodmastercode is unchanged then there is no next one
        'since last voucher don't have any ahead one
        If CrntModMastercode = ModMasterCode Then
            With My.Forms.frmMsgOk
                .MsgImg.Image = My.Resources.Resources.cry
                .lblTitle.Text = "Next Voucher "
                .lblMsg.Text = "No More Records Found."
                .ShowDialog(Me)
                .Dispose()
            End With
        Else
            ' Reloads every field and the grid from the new ModMasterCode.
            Call ModifyMaster_Load()
        End If
    End Sub

End Class
