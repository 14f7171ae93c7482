' Validates the voucher approval setup edited in a grid on this form and then writes it to the
' database. The save button handler walks the filled grid rows several times, in this order:
' per-row field checks, a lookup of selected users in a temporary userapproval table, duplicate
' checks between pairs of rows, a confirmation prompt, and a check that no row names the same user
' as both verifier and approver. Any failure shows frmMsgOk, moves the grid's current cell to the
' offending row and returns before anything is written. Only when every check passes does it
' delete the stored rows for the current MasterVchApprovalType. It then inserts one
' UserApprovalConfig row per grid row and one UserApproval row per listed user, clears the
' temporary table and closes the form. SqlNumber turns cell text into the numeric literals placed
' into these statements.
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.GlobalConstant
Imports GALRAZO.MasterService
Imports CybeVia.NewGlobalConstant
Partial Public Class MasterVchApproval
    Inherits Form

    ''' <summary>
    ''' Every pass stops at the first row whose type cell is empty, so only the block of rows packed
    ''' from the top is checked or saved. Each check follows the same pattern: fill frmMsgOk, show
    ''' it modally, dispose it, put the current cell on the failing row and Exit Sub. Only the first
    ''' failure found is reported.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Reused for each existence lookup in the save pass. It is closed before every
        ' reassignment and once more after the pass.
        Dim rsComp As New ADODB.Recordset

        ' First pass: checks each row on its own, in grid order, with messages giving a 1-based
        ' row number.
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Comparing to Nothing treats an empty type cell as the end of the list.
            If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_MasterVchType).Value = Nothing Then
                Exit For
            ElseIf KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprReq).Value = "N" Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Approval Required Should be Enable. Row No. " & i + 1
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprReq)
                KpGridW1.Focus()
                Exit Sub
            ElseIf KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerReq).Value = "Y" Then
                ' Verification set to "Y" needs a non-blank verifier name; a cell holding only
                ' spaces counts as blank through Trim.
                If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerUser).Value = Nothing Or Len(Trim(KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerUser).Value)) = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "User For Verification Is Blank. Row No. " & i + 1
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                    ' The cursor lands on the verification-required cell rather than on the user
                    ' cell.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerReq)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If

            ' This is a separate If, not part of the chain above, so it runs for every row that
            ' passed that chain: approval "Y" needs a non-blank approver name.
            If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprReq).Value = "Y" Then
                If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprUser).Value = Nothing Or Len(Trim(KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprUser).Value)) = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "User For Approval Is Blank. Row No. " & i + 1
                    frmMsgOk.ShowDialog()
                    frmMsgOk.Dispose()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprReq)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
        Next
        ' Runs only after every row has passed the field checks above, and before the lookups
        ' against the temporary userapproval table.
        CheckUserValidation()

        ' Second pass: only rows configured as "Selected" are checked, and rows set to "All" skip
        ' it.
        Dim RsSU As New ADODB.Recordset
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Stops at the first empty type cell, as in the first pass.
            If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_MasterVchType).Value = Nothing Then
                Exit For
            Else
                If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Config).Value = "Selected" Then
                    ' User code lists are separated by ';'. For "3;7;", Split gives "3", "7" and
                    ' "", and the loops below run to UBound - 1, so they visit only "3" and "7".
                    Dim VU As String() = Split(KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerUserCode).Value, ";")
                    Dim AU As String() = Split(KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprUserCode).Value, ";")
                    ' The type text picks the code matched against v3: 2 for "Accounts" and 6 for
                    ' "Items". These are the same codes the save pass assigns when
                    ' MasterVchApprovalType is 1. Rows of any other type skip this pass.
                    If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_MasterVchType).Value = "Accounts" Then
                        For j As Integer = 0 To UBound(VU) - 1
                            ' Code entries equal to 0 are skipped and never looked up.
                            If VU(j) <> 0 Then
                                ' Looks in the temporary userapproval table, through
                                ' RunTmpSqlQueryReturn, for this user under voucher code 2 with
                                ' the verification flag v4 at -1. Any hit rejects the row, and the
                                ' message names the user through UserCode2Name.
                                RsSU = C_EQ.RunTmpSqlQueryReturn("select * from userapproval where v20=" & SqlNumber(VU(j)) & " and v3=2 and v4=-1", 1)
                                If RsSU.RecordCount > 0 Then
                                    frmMsgOk.MsgImg.Image = My.Resources.cry
                                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                                    frmMsgOk.lblMsg.Text = C_MS.UserCode2Name(VU(j)) & " Is Not Allowed in 'Selected And All' In Account Verification."
                                    frmMsgOk.ShowDialog()
                                    frmMsgOk.Dispose()
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerReq)
                                    KpGridW1.Focus()
                                    Exit Sub
                                End If
                            End If
                        Next
                        ' Same lookup for each approver code, testing the approval flag v5 instead
                        ' of v4.
                        For ApprUserSearch As Integer = 0 To UBound(AU) - 1
                            If AU(ApprUserSearch) <> 0 Then
                                RsSU = C_EQ.RunTmpSqlQueryReturn("select * from userapproval where v20=" & SqlNumber(AU(ApprUserSearch)) & " and v3=2 and v5=-1", 1)
                                If RsSU.RecordCount > 0 Then
                                    frmMsgOk.MsgImg.Image = My.Resources.cry
                                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                                    frmMsgOk.lblMsg.Text = C_MS.UserCode2Name(AU(ApprUserSearch)) & " Is Not Allowed in 'Selected And All' In Account Approval."
                                    frmMsgOk.ShowDialog()
                                    frmMsgOk.Dispose()
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprReq)
                                    KpGridW1.Focus()
                                    Exit Sub
                                End If
                            End If
                        Next
                    ElseIf KpGridW1.Grid.Rows(i).Cells(Grd_Tag_MasterVchType).Value = "Items" Then
                        For VerUserSearch As Integer = 0 To UBound(VU) - 1
                            If VU(VerUserSearch) <> 0 Then
                                ' Identical to the Accounts verifier lookup except for v3=6.
                                RsSU = C_EQ.RunTmpSqlQueryReturn("select * from userapproval where v20=" & SqlNumber(VU(VerUserSearch)) & " and v3=6 and v4=-1", 1)
                                If RsSU.RecordCount > 0 Then
                                    frmMsgOk.MsgImg.Image = My.Resources.cry
                                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                                    frmMsgOk.lblMsg.Text = C_MS.UserCode2Name(VU(VerUserSearch)) & " Is Not Allowed in 'Selected And All' In Item Verification."
                                    frmMsgOk.ShowDialog()
                                    frmMsgOk.Dispose()
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerReq)
                                    KpGridW1.Focus()
                                    Exit Sub
                                End If
                            End If
                        Next
                        For ApprUserSearch As Integer = 0 To UBound(AU) - 1
                            If AU(ApprUserSearch) <> 0 Then
                                RsSU = C_EQ.RunTmpSqlQueryReturn("select * from userapproval where v20=" & SqlNumber(AU(ApprUserSearch)) & " and v3=6 and v5=-1", 1)
                                If RsSU.RecordCount > 0 Then
                                    frmMsgOk.MsgImg.Image = My.Resources.cry
                                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                                    frmMsgOk.lblMsg.Text = C_MS.UserCode2Name(AU(ApprUserSearch)) & " Is Not Allowed in 'Selected And All' In Item Approval."
                                    frmMsgOk.ShowDialog()
                                    frmMsgOk.Dispose()
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprReq)
                                    KpGridW1.Focus()
                                    Exit Sub
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        Next

        ' Third pass compares each filled row (loc_cmd) with every filled row below it (loc_col).
        ' A failure is reported against the lower row, using its serial number loc_col + 1.
        For loc_cmd As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_MasterVchType).Value = Nothing Then
                Exit For
            Else
                ' Starting at loc_cmd + 1 compares each pair once and never compares a row with
                ' itself.
                For loc_col As Integer = loc_cmd + 1 To KpGridW1.Grid.RowCount - 1
                    If KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_MasterVchType).Value = Nothing Then
                        Exit For
                    Else
                        ' All three duplicate checks below apply only to rows of the same type;
                        ' rows of different types never conflict.
                        If KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_MasterVchType).Value = KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_MasterVchType).Value Then
                            ' Same type with equal Config and Config1 values counts as a duplicate
                            ' condition. For example, two "Accounts" rows that are both "Selected"
                            ' with the same Config1 text are rejected at the second row.
                            If KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_Config).Value = KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_Config).Value And KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_Config1).Value = KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_Config1).Value Then
                                frmMsgOk.MsgImg.Image = My.Resources.cry
                                frmMsgOk.lblTitle.Text = "Invalid Data !"
                                frmMsgOk.lblMsg.Text = "Duplicate Condition Not Allowed. Srno : " & loc_col + 1 & "."
                                frmMsgOk.ShowDialog()
                                frmMsgOk.Dispose()
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_Config)
                                KpGridW1.Focus()
                                Exit Sub
                            End If

                            ' Applies only when both rows require verification.
                            If KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_VerReq).Value = "Y" And KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_VerReq).Value = "Y" Then
                                ' Identical code strings are rejected at once, without splitting;
                                ' otherwise the lists are compared entry by entry below.
                                If KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_VerUserCode).Value = KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_VerUserCode).Value Then
                                    frmMsgOk.MsgImg.Image = My.Resources.cry
                                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                                    frmMsgOk.lblMsg.Text = "Duplicate User For Verification Not Allowed. Srno : " & loc_col + 1 & "."
                                    frmMsgOk.ShowDialog()
                                    frmMsgOk.Dispose()
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_VerReq)
                                    KpGridW1.Focus()
                                    Exit Sub
                                Else
                                    Dim UserCode_VerUser_CMD() As String = Split(KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_VerUserCode).Value, ";")
                                    Dim UserCode_VerUser_COL() As String = Split(KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_VerUserCode).Value, ";")
                                    ' The nested loops compare every non-zero code of the upper
                                    ' row with every non-zero code of the lower row. Example:
                                    ' "3;5;" against "5;8;" finds "5" in both and rejects the
                                    ' lower row.
                                    For i As Integer = 0 To UBound(UserCode_VerUser_CMD) - 1
                                        If UserCode_VerUser_CMD(i) = 0 Then
                                            Continue For
                                        Else
                                            For j As Integer = 0 To UBound(UserCode_VerUser_COL) - 1
                                                ' The inner loop also skips 0 entries, so a 0
                                                ' present in both lists never counts as a shared
                                                ' user.
                                                If UserCode_VerUser_COL(j) = 0 Then
                                                    Continue For
                                                Else
                                                    ' This compares two strings, so codes must match as
                                                    ' text: "05" and "5" count as different users.
                                                    If UserCode_VerUser_COL(j) = UserCode_VerUser_CMD(i) Then
                                                        frmMsgOk.MsgImg.Image = My.Resources.cry
                                                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                                                        frmMsgOk.lblMsg.Text = "Duplicate User For Verification Not Allowed. Srno : " & loc_col + 1 & "."
                                                        frmMsgOk.ShowDialog()
                                                        frmMsgOk.Dispose()
                                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_VerReq)
                                                        KpGridW1.Focus()
                                                        Exit Sub
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            End If

                            ' Same two-step test for the approver code lists, applied to rows that
                            ' both require approval.
                            If KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_ApprReq).Value = "Y" And KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_ApprReq).Value = "Y" Then
                                If KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_ApprUserCode).Value = KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_ApprUserCode).Value Then
                                    frmMsgOk.MsgImg.Image = My.Resources.cry
                                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                                    frmMsgOk.lblMsg.Text = "Duplicate User For Approval Not Allowed. Srno : " & loc_col + 1 & "."
                                    frmMsgOk.ShowDialog()
                                    frmMsgOk.Dispose()
                                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_ApprReq)
                                    KpGridW1.Focus()
                                    Exit Sub
                                Else
                                    Dim UserCode_ApprUser_CMD() As String = Split(KpGridW1.Grid.Rows(loc_cmd).Cells(Grd_Tag_ApprUserCode).Value, ";")
                                    Dim UserCode_ApprUser_COL() As String = Split(KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_ApprUserCode).Value, ";")
                                    For i As Integer = 0 To UBound(UserCode_ApprUser_CMD) - 1
                                        ' Zero approver codes are skipped on both sides, as in the
                                        ' verifier comparison.
                                        If UserCode_ApprUser_CMD(i) = 0 Then
                                            Continue For
                                        Else
                                            For j As Integer = 0 To UBound(UserCode_ApprUser_COL) - 1
                                                If UserCode_ApprUser_COL(j) = 0 Then
                                                    Continue For
                                                Else
                                                    If UserCode_ApprUser_COL(j) = UserCode_ApprUser_CMD(i) Then
                                                        frmMsgOk.MsgImg.Image = My.Resources.cry
                                                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                                                        frmMsgOk.lblMsg.Text = "Duplicate User For Approval Not Allowed. Srno : " & loc_col + 1 & "."
                                                        frmMsgOk.ShowDialog()
                                                        frmMsgOk.Dispose()
                                                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(loc_col).Cells(Grd_Tag_ApprReq)
                                                        KpGridW1.Focus()
                                                        Exit Sub
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next

        ' The prompt appears only after every check has passed, so cancelling here leaves the
        ' stored setup unchanged.
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Configuration ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' YesNoClick values 0 and 27 both count as cancel; any other value goes on to save. The
        ' save button is re-enabled before returning.
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
            cmdSave.Enabled = True : Exit Sub
        End If

        ' Fourth pass: within one row, no non-zero verifier code may also appear in that row's
        ' approver list. Example: verifiers "4;9;" and approvers "9;" give approver entries "9"
        ' and "". Index j covers 0 only, "9" matches the second verifier, and the save stops with
        ' a warning.
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_MasterVchType).Value = Nothing Then
                Exit For
            Else
                Dim VerUser_LoopPerpose As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerUserCode).Value
                Dim AppUser_LoopPerpose As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprUserCode).Value

                Dim UserCode_Verifier_Split_LoopPerpose = Split(VerUser_LoopPerpose, ";")
                Dim UserCode_Approver_Split_LoopPerpose = Split(AppUser_LoopPerpose, ";")
                For Split_Var_I As Integer = 0 To UBound(UserCode_Verifier_Split_LoopPerpose) - 1
                    For Split_Var_J As Integer = 0 To UBound(UserCode_Approver_Split_LoopPerpose) - 1
                        ' Only the verifier side is tested for 0. A 0 approver entry can match
                        ' only a 0 verifier, and those are already skipped.
                        If UserCode_Verifier_Split_LoopPerpose(Split_Var_I) <> 0 Then
                            If UserCode_Verifier_Split_LoopPerpose(Split_Var_I) = UserCode_Approver_Split_LoopPerpose(Split_Var_J) Then
                                frmMsgOk.MsgImg.Image = My.Resources.cry
                                frmMsgOk.lblTitle.Text = "Warning "
                                frmMsgOk.lblMsg.Text = "Same User is not allowed in verication or Approval. Except Super User."
                                frmMsgOk.ShowDialog(Me)
                                frmMsgOk.Dispose()
                                ' Returns before any delete, like the earlier checks.
                                cmdSave.Enabled = True : Exit Sub
                            End If
                        End If
                    Next
                Next

            End If
        Next
        ' These are declared outside the row loop, so each keeps its last assigned value into the
        ' next row: a type or configuration text that matches no branch below reuses the previous
        ' row's code. VariableCode is assigned only when MasterVchApprovalType is not 1, so it
        ' stays 0 for type 1.
        Dim VchType As Integer = 0
        Dim VariableType As Integer = 0
        Dim VariableCode As Long = 0

        ' Delete first, then insert: the grid becomes the complete stored setup for this
        ' MasterVchApprovalType, and rows of other types are untouched. Because UserApproval is
        ' emptied here too, the lookups in the save pass can only find rows written earlier in
        ' this same save.
        C_EQ.RunSqlQueryExecute("Delete from UserApprovalConfig where V1=" & MasterVchApprovalType & "", 0, 0, "")
        C_EQ.RunSqlQueryExecute("Delete from UserApproval where V1=" & MasterVchApprovalType & "", 0, 0, "")
        ' Save pass: writes one UserApprovalConfig row for each filled grid row. It then writes
        ' one UserApproval row per listed user for that row's voucher code, or updates the row
        ' already there.
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(Grd_Tag_MasterVchType).Value = Nothing Then
                Exit For
            Else
                ' Every cell is read as text. Yes/no cells go through MasterYesNo2TrueFalse and
                ' numeric cells through SqlNumber when the row is built.
                Dim MasterVoucher As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_MasterVchType).Value
                Dim VoucherSeries As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VoucherSeries).Value
                Dim Configuration As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Config).Value
                Dim VerificationRequired As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerReq).Value
                Dim ApprovalRequired As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprReq).Value
                Dim AllowTransaction As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_AllowTran).Value
                Dim AllowPrinting As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_AllowPrinting).Value
                Dim UnApprovedVoucherPosting As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_PostUnAppVch).Value
                Dim ConfigurationAllowCondition As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_AllowCondition).Value
                Dim CValue As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Condition1).Value
                Dim CHaving1 As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Condition1Having1).Value
                Dim CHaving2 As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Condition1Having2).Value
                Dim JoiningCondition As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_JoinYN).Value
                Dim ORAndCondition As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ORAnd).Value
                Dim CValue2 As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Condition2).Value
                Dim CHaving1_2 As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Condition2Having1).Value
                Dim CHaving2_2 As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Condition2Having2).Value
                Dim Configuration2 As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_Config1).Value
                Dim VerUser As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerUser).Value
                Dim VerUserCode As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_VerUserCode).Value
                Dim ApprUser As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprUser).Value
                Dim ApprUsercode As String = KpGridW1.Grid.Rows(i).Cells(Grd_Tag_ApprUserCode).Value

                ' Type 1 knows only "Accounts" (2) and "Items" (6). The other setup maps each
                ' voucher name to its own code and also resolves the voucher series name through
                ' MasterName2Code.
                If MasterVchApprovalType = 1 Then
                    If MasterVoucher = "Accounts" Then VchType = 2
                    If MasterVoucher = "Items" Then VchType = 6
                Else
                    If MasterVoucher = "Sale Quotation" Then VchType = 26
                    If MasterVoucher = "Sale Order" Then VchType = 12
                    If MasterVoucher = "Delivery Note" Then VchType = 11
                    If MasterVoucher = "Sales" Then VchType = 9
                    If MasterVoucher = "Sale Return" Then VchType = 3

                    If MasterVoucher = "Purchase Quotation" Then VchType = 27
                    If MasterVoucher = "Purchase Order" Then VchType = 13
                    If MasterVoucher = "Material Receipt Note" Then VchType = 4
                    ' Purchase shares code 2 with Accounts. The two stay apart through V1, the
                    ' MasterVchApprovalType written with every row, since they are set only in
                    ' different branches.
                    If MasterVoucher = "Purchase" Then VchType = 2
                    If MasterVoucher = "Purchase Return" Then VchType = 10

                    If MasterVoucher = "Receipt" Then VchType = 14
                    If MasterVoucher = "Payment" Then VchType = 19
                    If MasterVoucher = "Journal" Then VchType = 16
                    If MasterVoucher = "Contra" Then VchType = 15
                    If MasterVoucher = "Debit Note" Then VchType = 17
                    If MasterVoucher = "Credit Note" Then VchType = 18

                    If MasterVoucher = "Stock Transfer" Then VchType = 5
                    If MasterVoucher = "Stock Journal" Then VchType = 8

                    If MasterVoucher = "Indent" Then VchType = 31
                    If MasterVoucher = "Work Order" Then VchType = 30

                    ' The series lookup uses the VchType just chosen, so it must follow the name
                    ' mapping above.
                    VariableCode = C_MS.MasterName2Code(VoucherSeries, 21, VchType)
                End If

                ' Only "All" and "Selected" set VariableType, to 0 and 1, and the value is stored
                ' in V7.
                If Configuration = "All" Then VariableType = 0
                If Configuration = "Selected" Then VariableType = 1

                Dim SQLCMD As String
                ' Each Galaxy pairs a column name with a value that is already SQL text. Numbers
                ' come from SqlNumber or integer variables. Strings are wrapped in single quotes
                ' with each embedded quote doubled, so A'B is written as 'A''B'.
                Dim row_Insert As New List(Of Galaxy)
                row_Insert.Add(New Galaxy("V1", MasterVchApprovalType))
                ' V2 keeps the grid order as a 1-based serial, the same number shown as Srno in
                ' the duplicate messages.
                row_Insert.Add(New Galaxy("V2", i + 1))
                row_Insert.Add(New Galaxy("V3", VchType))
                row_Insert.Add(New Galaxy("V4", MasterYesNo2TrueFalse(VerificationRequired)))
                row_Insert.Add(New Galaxy("V5", MasterYesNo2TrueFalse(ApprovalRequired)))
                row_Insert.Add(New Galaxy("V6", MasterYesNo2TrueFalse(AllowTransaction)))
                row_Insert.Add(New Galaxy("V7", VariableType))
                row_Insert.Add(New Galaxy("V8", VariableCode))
                row_Insert.Add(New Galaxy("V9", MasterYesNo2TrueFalse(AllowPrinting)))
                row_Insert.Add(New Galaxy("V10", MasterYesNo2TrueFalse(UnApprovedVoucherPosting)))
                row_Insert.Add(New Galaxy("V11", MasterYesNo2TrueFalse(ConfigurationAllowCondition)))
                row_Insert.Add(New Galaxy("V12", SqlNumber(CValue)))
                row_Insert.Add(New Galaxy("V13", SqlNumber(CHaving1)))
                row_Insert.Add(New Galaxy("V14", SqlNumber(CHaving2)))
                row_Insert.Add(New Galaxy("V15", SqlNumber(JoiningCondition)))
                row_Insert.Add(New Galaxy("V16", SqlNumber(ORAndCondition)))
                row_Insert.Add(New Galaxy("V17", SqlNumber(CValue2)))
                row_Insert.Add(New Galaxy("V18", SqlNumber(CHaving1_2)))
                row_Insert.Add(New Galaxy("V19", SqlNumber(CHaving2_2)))
                ' The config row carries no single user, so V20 is 0. The user names and codes go
                ' into T1 to T5 as the raw ';'-separated cell text.
                row_Insert.Add(New Galaxy("V20", 0))
                row_Insert.Add(New Galaxy("T1", "'" & Replace(VerUser, "'", "''") & "'"))
                row_Insert.Add(New Galaxy("T2", "'" & Replace(ApprUser, "'", "''") & "'"))
                row_Insert.Add(New Galaxy("T3", "'" & Replace(Configuration2, "'", "''") & "'"))
                row_Insert.Add(New Galaxy("T4", "'" & Replace(VerUserCode, "'", "''") & "'"))
                row_Insert.Add(New Galaxy("T5", "'" & Replace(ApprUsercode, "'", "''") & "'"))
                ' Text columns T6 to T20 are written as empty strings.
                row_Insert.Add(New Galaxy("T6", "''"))
                row_Insert.Add(New Galaxy("T7", "''"))
                row_Insert.Add(New Galaxy("T8", "''"))
                row_Insert.Add(New Galaxy("T9", "''"))
                row_Insert.Add(New Galaxy("T10", "''"))
                row_Insert.Add(New Galaxy("T11", "''"))
                row_Insert.Add(New Galaxy("T12", "''"))
                row_Insert.Add(New Galaxy("T13", "''"))
                row_Insert.Add(New Galaxy("T14", "''"))
                row_Insert.Add(New Galaxy("T15", "''"))
                row_Insert.Add(New Galaxy("T16", "''"))
                row_Insert.Add(New Galaxy("T17", "''"))
                row_Insert.Add(New Galaxy("T18", "''"))
                row_Insert.Add(New Galaxy("T19", "''"))
                row_Insert.Add(New Galaxy("T20", "''"))

                ' Column names and values are emitted in the same list order, so position pairs
                ' each name with its value, giving INSERT INTO UserApprovalConfig (V1,V2,...,T20)
                ' values ( ... ).
                SQLCMD = " INSERT INTO UserApprovalConfig ("
                For l As Integer = 0 To row_Insert.Count - 1
                    If l > 0 Then SQLCMD += ","
                    SQLCMD += row_Insert(l).ColumnName
                Next
                SQLCMD += ") values ( "
                For l As Integer = 0 To row_Insert.Count - 1
                    If l > 0 Then SQLCMD += ","
                    SQLCMD += row_Insert(l).ColumnValue
                Next
                SQLCMD += " )"
                C_EQ.RunSqlQueryExecute(SQLCMD, 0, 0, "")
                ' For each verifier code, this updates the user's existing UserApproval row for
                ' this V1 and V3 or inserts a new one. A user who appears in several rows with the
                ' same voucher code therefore ends with a single row.
                If VerificationRequired = "Y" Then
                    ' Unlike the validation passes, 0 entries are not skipped here. The loop bound
                    ' still leaves out the element after the last ';'.
                    Dim VerUsercoma = Split(VerUserCode, ";")
                    For VerCodeAuto As Integer = 0 To UBound(VerUsercoma) - 1
                        ' This lookup reads the stored UserApproval table through
                        ' RunSqlQueryReturn, not the temporary table checked earlier.
                        SQLCMD = "select * from UserApproval where V20=" & SqlNumber(VerUsercoma(VerCodeAuto)) & " and V1=" & MasterVchApprovalType & " and V3=" & VchType & " "
                        ' The previous lookup's recordset is closed before the variable is
                        ' reassigned.
                        If rsComp.State = ADODB.ObjectStateEnum.adStateOpen Then rsComp.Close()
                        rsComp = C_EQ.RunSqlQueryReturn(SQLCMD, 0)
                        SQLCMD = ""
                        ' A hit means an earlier grid row with the same voucher code already wrote
                        ' this user. Only v4 is updated, and the other columns keep the values
                        ' that earlier row wrote.
                        If rsComp.RecordCount > 0 Then
                            SQLCMD = "update UserApproval set v4=" & MasterYesNo2TrueFalse(VerificationRequired) & " where V20=" & SqlNumber(VerUsercoma(VerCodeAuto)) & " and V1=" & MasterVchApprovalType & " and V3=" & VchType & " "
                            C_EQ.RunSqlQueryExecute(SQLCMD, 0, 0, "")
                        Else
                            ' A new verifier row takes its settings from this grid row, with V2
                            ' and V5 at 0, V20 holding the user code and T1 the name from
                            ' UserCode2Name.
                            Dim row_Insert_VerUser As New List(Of Galaxy)
                            row_Insert_VerUser.Add(New Galaxy("V1", MasterVchApprovalType))
                            row_Insert_VerUser.Add(New Galaxy("V2", 0))
                            row_Insert_VerUser.Add(New Galaxy("V3", VchType))
                            row_Insert_VerUser.Add(New Galaxy("V4", MasterYesNo2TrueFalse(VerificationRequired)))
                            row_Insert_VerUser.Add(New Galaxy("V5", 0))
                            row_Insert_VerUser.Add(New Galaxy("V6", MasterYesNo2TrueFalse(AllowTransaction)))
                            row_Insert_VerUser.Add(New Galaxy("V7", VariableType))
                            row_Insert_VerUser.Add(New Galaxy("V8", VariableCode))
                            row_Insert_VerUser.Add(New Galaxy("V9", MasterYesNo2TrueFalse(AllowPrinting)))
                            row_Insert_VerUser.Add(New Galaxy("V10", MasterYesNo2TrueFalse(UnApprovedVoucherPosting)))
                            row_Insert_VerUser.Add(New Galaxy("V11", MasterYesNo2TrueFalse(ConfigurationAllowCondition)))
                            row_Insert_VerUser.Add(New Galaxy("V12", SqlNumber(CValue)))
                            row_Insert_VerUser.Add(New Galaxy("V13", SqlNumber(CHaving1)))
                            row_Insert_VerUser.Add(New Galaxy("V14", SqlNumber(CHaving2)))
                            row_Insert_VerUser.Add(New Galaxy("V15", SqlNumber(JoiningCondition)))
                            row_Insert_VerUser.Add(New Galaxy("V16", SqlNumber(ORAndCondition)))
                            row_Insert_VerUser.Add(New Galaxy("V17", SqlNumber(CValue2)))
                            row_Insert_VerUser.Add(New Galaxy("V18", SqlNumber(CHaving1_2)))
                            row_Insert_VerUser.Add(New Galaxy("V19", SqlNumber(CHaving2_2)))
                            ' The code goes through SqlNumber, so non-numeric text is stored as 0.
                            row_Insert_VerUser.Add(New Galaxy("V20", SqlNumber(VerUsercoma(VerCodeAuto))))
                            row_Insert_VerUser.Add(New Galaxy("T1", "'" & Replace(C_MS.UserCode2Name(VerUsercoma(VerCodeAuto)), "'", "''") & "'"))
                            row_Insert_VerUser.Add(New Galaxy("T2", "'" & Replace(Configuration2, "'", "''") & "'"))
                            row_Insert_VerUser.Add(New Galaxy("T3", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T4", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T5", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T6", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T7", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T8", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T9", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T10", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T11", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T12", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T13", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T14", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T15", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T16", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T17", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T18", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T19", "''"))
                            row_Insert_VerUser.Add(New Galaxy("T20", "''"))
                            SQLCMD = " INSERT INTO UserApproval ("
                            For l As Integer = 0 To row_Insert_VerUser.Count - 1
                                If l > 0 Then SQLCMD += ","
                                SQLCMD += row_Insert_VerUser(l).ColumnName
                            Next
                            SQLCMD += ") values ( "
                            For l As Integer = 0 To row_Insert_VerUser.Count - 1
                                If l > 0 Then SQLCMD += ","
                                SQLCMD += row_Insert_VerUser(l).ColumnValue
                            Next
                            SQLCMD += " )"
                            C_EQ.RunSqlQueryExecute(SQLCMD, 0, 0, "")
                        End If
                    Next
                End If

                ' Approvers follow the same update-or-insert steps but set v5. Same-row overlap
                ' was rejected in the fourth pass, so a hit comes from an earlier grid row with
                ' this voucher code. That means one stored row can end with both v4 and v5 set.
                If ApprovalRequired = "Y" Then
                    Dim ApprUsercoma = Split(ApprUsercode, ";")
                    For ApprCodeAuto As Integer = 0 To UBound(ApprUsercoma) - 1
                        SQLCMD = "select * from UserApproval where V20=" & SqlNumber(ApprUsercoma(ApprCodeAuto)) & " and V1=" & MasterVchApprovalType & " and V3=" & VchType & " "
                        If rsComp.State = ADODB.ObjectStateEnum.adStateOpen Then rsComp.Close()
                        rsComp = C_EQ.RunSqlQueryReturn(SQLCMD, 0)
                        SQLCMD = ""
                        If rsComp.RecordCount > 0 Then
                            SQLCMD = "update UserApproval set v5=" & MasterYesNo2TrueFalse(ApprovalRequired) & " where V20=" & SqlNumber(ApprUsercoma(ApprCodeAuto)) & " and V1=" & MasterVchApprovalType & " and V3=" & VchType & " "
                            C_EQ.RunSqlQueryExecute(SQLCMD, 0, 0, "")
                        Else
                            ' Mirrors the verifier insert: V5 carries this row's approval setting
                            ' and V20 holds the approver code.
                            Dim row_Insert_AppUser As New List(Of Galaxy)
                            row_Insert_AppUser.Add(New Galaxy("V1", MasterVchApprovalType))
                            row_Insert_AppUser.Add(New Galaxy("V2", 0))
                            row_Insert_AppUser.Add(New Galaxy("V3", VchType))
                            ' Like the verifier insert, V4 here is written as 0 rather than the
                            ' row's verification setting.
                            row_Insert_AppUser.Add(New Galaxy("V4", 0))
                            row_Insert_AppUser.Add(New Galaxy("V5", MasterYesNo2TrueFalse(ApprovalRequired)))
                            row_Insert_AppUser.Add(New Galaxy("V6", MasterYesNo2TrueFalse(AllowTransaction)))
                            row_Insert_AppUser.Add(New Galaxy("V7", VariableType))
                            row_Insert_AppUser.Add(New Galaxy("V8", VariableCode))
                            row_Insert_AppUser.Add(New Galaxy("V9", MasterYesNo2TrueFalse(AllowPrinting)))
                            row_Insert_AppUser.Add(New Galaxy("V10", MasterYesNo2TrueFalse(UnApprovedVoucherPosting)))
                            row_Insert_AppUser.Add(New Galaxy("V11", MasterYesNo2TrueFalse(ConfigurationAllowCondition)))
                            row_Insert_AppUser.Add(New Galaxy("V12", SqlNumber(CValue)))
                            row_Insert_AppUser.Add(New Galaxy("V13", SqlNumber(CHaving1)))
                            row_Insert_AppUser.Add(New Galaxy("V14", SqlNumber(CHaving2)))
                            row_Insert_AppUser.Add(New Galaxy("V15", SqlNumber(JoiningCondition)))
                            row_Insert_AppUser.Add(New Galaxy("V16", SqlNumber(ORAndCondition)))
                            row_Insert_AppUser.Add(New Galaxy("V17", SqlNumber(CValue2)))
                            row_Insert_AppUser.Add(New Galaxy("V18", SqlNumber(CHaving1_2)))
                            row_Insert_AppUser.Add(New Galaxy("V19", SqlNumber(CHaving2_2)))
                            row_Insert_AppUser.Add(New Galaxy("V20", SqlNumber(ApprUsercoma(ApprCodeAuto))))
                            row_Insert_AppUser.Add(New Galaxy("T1", "'" & Replace(C_MS.UserCode2Name(ApprUsercoma(ApprCodeAuto)), "'", "''") & "'"))
                            row_Insert_AppUser.Add(New Galaxy("T2", "'" & Replace(Configuration2, "'", "''") & "'"))
                            row_Insert_AppUser.Add(New Galaxy("T3", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T4", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T5", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T6", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T7", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T8", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T9", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T10", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T11", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T12", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T13", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T14", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T15", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T16", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T17", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T18", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T19", "''"))
                            row_Insert_AppUser.Add(New Galaxy("T20", "''"))
                            SQLCMD = " INSERT INTO UserApproval ("
                            For l As Integer = 0 To row_Insert_AppUser.Count - 1
                                If l > 0 Then SQLCMD += ","
                                SQLCMD += row_Insert_AppUser(l).ColumnName
                            Next
                            SQLCMD += ") values ( "
                            For l As Integer = 0 To row_Insert_AppUser.Count - 1
                                If l > 0 Then SQLCMD += ","
                                SQLCMD += row_Insert_AppUser(l).ColumnValue
                            Next
                            SQLCMD += " )"
                            C_EQ.RunSqlQueryExecute(SQLCMD, 0, 0, "")
                        End If
                    Next
                End If
            End If
        Next
        ' Closes the last lookup's recordset if it is still open.
        If rsComp.State = ADODB.ObjectStateEnum.adStateOpen Then rsComp.Close()
        ' Empties the whole temporary userapproval table, not only rows for this setup, once the
        ' save has finished.
        C_EQ.RunTmpSqlQueryExecute("Delete from UserApproval", 1)
        frmMsgOk.MsgImg.Image = My.Resources.save
        ' Lets pending window messages run before the modal success box opens.
        Application.DoEvents()
        frmMsgOk.lblTitle.Text = "Save"
        frmMsgOk.lblMsg.Text = "Saved Successfully."
        frmMsgOk.ShowDialog()
        frmMsgOk.Dispose()
        ' The form closes only after a successful save; every failure path above leaves it open.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns any cell value into number text for SQL. Convert.ToString maps Nothing to an empty
    ''' string, and Val reads the leading numeric characters, giving 0 when there are none. The
    ''' invariant culture keeps '.' as the decimal mark whatever the machine's locale. Examples:
    ''' "12" gives "12", "7abc" gives "7", "" gives "0", and "2.5" gives "2.5".
    ''' </summary>
    Private Function SqlNumber(ByVal Value As Object) As String
        Return Val(Convert.ToString(Value)).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function


End Class
