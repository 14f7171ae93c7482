''' <summary>
''' Edits the TDS and TCS settings of one account, whose group and name the caller sets in
''' AccountGrp and AccountName before showing the form. Load copies the shared Account_ values into
''' the selector controls. It then shows or hides fields according to whether the group passes the
''' expense check or the bill-by-bill check, and according to the company and configuration enable
''' flags. The change handlers apply the same show and hide rules as the user edits. Saving writes
''' the selections back to the Account_ values and closes; closing by Escape or Label4 leaves those
''' values as they were at load.
''' </summary>
Public Class frmTDSTCSInfo
    ''' <summary>
    ''' Group code tested by getExpenseAccountGrp and getBillByBillAccountGrp in Load, in save and
    ''' in every change handler, so it must be set before the form loads.
    ''' </summary>
    Public AccountGrp As Int64
    ''' <summary>
    ''' Shown in Label1 when the form loads.
    ''' </summary>
    Public AccountName As String
    ''' <summary>
    ''' Escape closes without saving. F2 or Alt+S runs the same code as the Save button, but only
    ''' while cmdSave is enabled, so a disabled button also blocks the shortcut.
    ''' </summary>
    Private Sub frmTDSTCSInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Or (e.Alt = True And e.KeyCode = Keys.S) Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub
    Private Sub frmTDSTCSInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Label1.Text = AccountName
        ' Item order matters because save stores the ListBox index, not the text. Item 0 is
        ' "Domestic Company", and a stored 2 reloads as "Individual - Residents". Inserting or
        ' reordering items changes what every saved number means.
        txtPartyPayee.ListBox1.Items.Add("Domestic Company")
        txtPartyPayee.ListBox1.Items.Add("Partnership Firm")
        txtPartyPayee.ListBox1.Items.Add("Individual - Residents")
        txtPartyPayee.ListBox1.Items.Add("Individual - Non Residents")
        txtPartyPayee.ListBox1.Items.Add("Co-operative Society")
        txtPartyPayee.ListBox1.Items.Add("Govt. Body")
        txtPartyPayee.ListBox1.Items.Add("Foreign Company")
        txtPartyPayee.ListBox1.Items.Add("Body of Individuals")
        txtPartyPayee.ListBox1.Items.Add("Association of Persons")
        txtPartyPayee.ListBox1.Items.Add("Hindu Undivided Family")
        txtPartyPayee.ListBox1.Items.Add("Trust")
        txtPartyPayee.ListBox1.Items.Add("Others")
        ' Default shown before the stored index below replaces it.
        txtPartyPayee.ListBox1.Text = "Individual - Residents"
        txtPartyPayee.TextBox1.Text = "Individual - Residents"

        ' Same index rule for both section lists: 0 is Not Applicable, 1 is Applicable From Start,
        ' 2 is Applicable After Limit.
        txtTDS194Q.ListBox1.Items.Add("Not Applicable")
        txtTDS194Q.ListBox1.Items.Add("Applicable From Start")
        txtTDS194Q.ListBox1.Items.Add("Applicable After Limit")
        txtTDS194Q.ListBox1.Text = "Not Applicable"
        txtTDS194Q.TextBox1.Text = "Not Applicable"

        txtTCS206C.ListBox1.Items.Add("Not Applicable")
        txtTCS206C.ListBox1.Items.Add("Applicable From Start")
        txtTCS206C.ListBox1.Items.Add("Applicable After Limit")
        txtTCS206C.ListBox1.Text = "Not Applicable"
        txtTCS206C.TextBox1.Text = "Not Applicable"

        ' True/False values are shown as Y/N text through MasterTrueFalse2YesNo. The stored
        ' category code is shown as its master name.
        txtTDSApplicable.TextBox1.Text = MasterTrueFalse2YesNo(Account_TDSApplicable)
        LstTDSCategory.TextBox1.Text = C_MS.MasterCode2Name(Account_TDSCategory)
        txtZeroTDSRef.TextBox1.Text = MasterTrueFalse2YesNo(Account_ZeroTDSRef)
        txtTCSApplicable.TextBox1.Text = MasterTrueFalse2YesNo(Account_TCSApplicable)
        txtITRNotFiled.TextBox1.Text = MasterTrueFalse2YesNo(Account_ITRNotFiled)
        ' Each list is selected by its stored index, then its text is copied into TextBox1 so both
        ' halves of the selector agree. The visibility rules read only the TextBox1 text.
        txtTDS194Q.ListBox1.SelectedIndex = Account_TDS194Q
        txtTDS194Q.TextBox1.Text = txtTDS194Q.ListBox1.Text
        txtTCS206C.ListBox1.SelectedIndex = Account_TCS206C
        txtTCS206C.TextBox1.Text = txtTCS206C.ListBox1.Text
        txtPartyPayee.ListBox1.SelectedIndex = Account_PartyPayee
        txtPartyPayee.TextBox1.Text = txtPartyPayee.ListBox1.Text

        KpGroup1.TextControl = GlobalConstant.ConfTDSTCSVij.TDSCaption

        ' Expense groups use only TDS applicable and the TDS category, and every other field is
        ' hidden. The form closes when TDS is off in both the company info and the configuration.
        If C_MS.getExpenseAccountGrp(AccountGrp) = True Then
            If CompanyInfoIxdatix.EnableTDS = False And GlobalConstant.ConfTDSTCSVij.EnableTDS = False Then Me.Close()

            Label12.Visible = False
            txtZeroTDSRef.Visible = False
            Label10.Text = GlobalConstant.ConfTDSTCSVij.TDSCaption & " on Expense"
            Label9.Text = GlobalConstant.ConfTDSTCSVij.TDSCaption & " Category"

            Label11.Text = GlobalConstant.ConfTDSTCSVij.TDSCaption & " on Pymt./Purc. u/s 194Q"
            Label11.Visible = False
            txtTDS194Q.Visible = False
            KpGroup2.Visible = False
            Label3.Visible = False
            txtTCSApplicable.Visible = False
            Label6.Visible = False
            txtTCS206C.Visible = False
            Label7.Visible = False
            txtPartyPayee.Visible = False
            Label5.Visible = False
            txtITRNotFiled.Visible = False
            Label8.Visible = False

            ' Category is shown only while TDS applicable is Y, the same rule
            ' txtTDSApplicable_Text_Change applies later.
            If txtTDSApplicable.TextBox1.Text = "Y" Then
                Label9.Enabled = True
                LstTDSCategory.Visible = True
            Else
                Label9.Enabled = False
                LstTDSCategory.Visible = False
            End If
        ElseIf C_MS.getBillByBillAccountGrp(AccountGrp) = True Then
            Label10.Text = GlobalConstant.ConfTDSTCSVij.TDSCaption & " on Expense Booking"
            Label9.Text = GlobalConstant.ConfTDSTCSVij.TDSCaption & " Category"
            Label11.Text = GlobalConstant.ConfTDSTCSVij.TDSCaption & " on Pymt./Purc. u/s 194Q"
            Label9.Visible = False
            LstTDSCategory.Visible = False

            ' Zero TDS reference is shown only while TDS applicable is Y.
            If txtTDSApplicable.TextBox1.Text = "Y" Then
                Label12.Enabled = True
                txtZeroTDSRef.Visible = True
            Else
                Label12.Enabled = False
                txtZeroTDSRef.Visible = False
            End If
            ' Party type is shown when any TDS/TCS choice is active. It is hidden only when all
            ' four fields sit at N or Not Applicable. If a field holds any other text, for example
            ' empty, no branch matches and visibility stays as it was. The same block appears in
            ' three change handlers, so every copy must be kept in step.
            If txtTDSApplicable.TextBox1.Text = "Y" Or txtTCSApplicable.TextBox1.Text = "Y" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable From Start" Or txtTCS206C.TextBox1.Text = "Applicable From Start" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable After Limit" Or txtTCS206C.TextBox1.Text = "Applicable After Limit" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDSApplicable.TextBox1.Text = "N" And txtTDS194Q.TextBox1.Text = "Not Applicable" And txtTCSApplicable.TextBox1.Text = "N" And txtTCS206C.TextBox1.Text = "Not Applicable" Then
                txtPartyPayee.Visible = False
                Label7.Enabled = False
            End If

        End If

        ' Uses And, so each tax block is disabled only when both the company flag and the
        ' configuration flag are off; either one on keeps it. It runs after the group logic, so it
        ' overrides the visibility set above.
        If CompanyInfoIxdatix.EnableTDS = False And GlobalConstant.ConfTDSTCSVij.EnableTDS = False Then
            KpGroup1.Enabled = False
            Label10.Enabled = False
            txtTDSApplicable.Visible = False
            Label9.Enabled = False
            LstTDSCategory.Visible = False
            Label12.Enabled = False
            txtZeroTDSRef.Visible = False
            Label11.Enabled = False
            txtTDS194Q.Visible = False
        End If

        ' Same two-flag rule for the TCS block.
        If CompanyInfoIxdatix.EnableTCS = False And GlobalConstant.ConfTDSTCSVij.EnableTCS = False Then
            KpGroup2.Enabled = False
            Label3.Enabled = False
            txtTCSApplicable.Visible = False
            Label6.Enabled = False
            txtTCS206C.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Every Account_ value is reset first, so a group that passes neither check saves all False
    ''' and 0. Lists save their SelectedIndex; Y/N fields go through MasterYesNo2TrueFalse.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Account_TDSApplicable = False
        Account_ZeroTDSRef = False
        Account_TCSApplicable = False
        Account_ITRNotFiled = False
        Account_TDSCategory = 0
        Account_TDS194Q = 0
        Account_TCS206C = 0
        Account_PartyPayee = 0

        ' Expense groups keep only TDS applicable and category; the other values are forced back
        ' to their defaults.
        If C_MS.getExpenseAccountGrp(AccountGrp) = True Then
            Account_ZeroTDSRef = False
            Account_TCSApplicable = False
            Account_ITRNotFiled = False
            Account_TDS194Q = 0
            Account_TCS206C = 0
            Account_PartyPayee = 0

            Account_TDSApplicable = MasterYesNo2TrueFalse(txtTDSApplicable.TextBox1.Text)
            ' Category name is turned back into its code with the same lookup arguments the Alt+M
            ' handler uses.
            Account_TDSCategory = C_MS.MasterName2Code(LstTDSCategory.TextBox1.Text, 201, 0)
        End If

        ' A separate If, not ElseIf, so when a group passes both checks this block runs last and
        ' the category ends as 0.
        If C_MS.getBillByBillAccountGrp(AccountGrp) = True Then
            Account_TDSApplicable = MasterYesNo2TrueFalse(txtTDSApplicable.TextBox1.Text)
            Account_TDSCategory = 0
            Account_ZeroTDSRef = MasterYesNo2TrueFalse(txtZeroTDSRef.TextBox1.Text)
            Account_TCSApplicable = MasterYesNo2TrueFalse(txtTCSApplicable.TextBox1.Text)
            Account_ITRNotFiled = MasterYesNo2TrueFalse(txtITRNotFiled.TextBox1.Text)
            Account_TDS194Q = txtTDS194Q.ListBox1.SelectedIndex
            Account_TCS206C = txtTCS206C.ListBox1.SelectedIndex
            Account_PartyPayee = txtPartyPayee.ListBox1.SelectedIndex
        End If
        ' Closing after writing hands the updated Account_ values back to whoever showed the form.
        Me.Close()
    End Sub
   
    Private Sub txtTDSApplicable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTDSApplicable.Load

    End Sub
    ''' <summary>
    ''' Re-applies Load's per-group rules whenever TDS applicable changes, so the category,
    ''' zero-reference and party fields follow the edit.
    ''' </summary>
    Private Sub txtTDSApplicable_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTDSApplicable.Text_Change
        If C_MS.getExpenseAccountGrp(AccountGrp) = True Then
            If txtTDSApplicable.TextBox1.Text = "Y" Then
                Label9.Enabled = True
                LstTDSCategory.Visible = True
            Else
                Label9.Enabled = False
                LstTDSCategory.Visible = False
            End If
        End If

        If C_MS.getBillByBillAccountGrp(AccountGrp) = True Then
            If txtTDSApplicable.TextBox1.Text = "Y" Then
                Label12.Enabled = True
                txtZeroTDSRef.Visible = True
            Else
                Label12.Enabled = False
                txtZeroTDSRef.Visible = False
            End If
            If txtTDSApplicable.TextBox1.Text = "Y" Or txtTCSApplicable.TextBox1.Text = "Y" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable From Start" Or txtTCS206C.TextBox1.Text = "Applicable From Start" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable After Limit" Or txtTCS206C.TextBox1.Text = "Applicable After Limit" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDSApplicable.TextBox1.Text = "N" And txtTDS194Q.TextBox1.Text = "Not Applicable" And txtTCSApplicable.TextBox1.Text = "N" And txtTCS206C.TextBox1.Text = "Not Applicable" Then
                txtPartyPayee.Visible = False
                Label7.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Also handles GotFocus, so the party rule is re-checked when the TCS field is entered as well
    ''' as when it changes.
    ''' </summary>
    Private Sub txtTCSApplicable_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTCSApplicable.Text_GotFocus, txtTCSApplicable.Text_Change
        If C_MS.getBillByBillAccountGrp(AccountGrp) = True Then
            If txtTDSApplicable.TextBox1.Text = "Y" Or txtTCSApplicable.TextBox1.Text = "Y" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable From Start" Or txtTCS206C.TextBox1.Text = "Applicable From Start" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable After Limit" Or txtTCS206C.TextBox1.Text = "Applicable After Limit" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDSApplicable.TextBox1.Text = "N" And txtTDS194Q.TextBox1.Text = "Not Applicable" And txtTCSApplicable.TextBox1.Text = "N" And txtTCS206C.TextBox1.Text = "Not Applicable" Then
                txtPartyPayee.Visible = False
                Label7.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-runs the party type rule when the 194Q choice changes.
    ''' </summary>
    Private Sub txtTDS194Q_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTDS194Q.Text_Change
        If C_MS.getBillByBillAccountGrp(AccountGrp) = True Then
            If txtTDSApplicable.TextBox1.Text = "Y" Or txtTCSApplicable.TextBox1.Text = "Y" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable From Start" Or txtTCS206C.TextBox1.Text = "Applicable From Start" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable After Limit" Or txtTCS206C.TextBox1.Text = "Applicable After Limit" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDSApplicable.TextBox1.Text = "N" And txtTDS194Q.TextBox1.Text = "Not Applicable" And txtTCSApplicable.TextBox1.Text = "N" And txtTCS206C.TextBox1.Text = "Not Applicable" Then
                txtPartyPayee.Visible = False
                Label7.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Re-runs the party type rule when the 206C choice changes.
    ''' </summary>
    Private Sub txtTCS206C_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTCS206C.Text_Change
        If C_MS.getBillByBillAccountGrp(AccountGrp) = True Then
            If txtTDSApplicable.TextBox1.Text = "Y" Or txtTCSApplicable.TextBox1.Text = "Y" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable From Start" Or txtTCS206C.TextBox1.Text = "Applicable From Start" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDS194Q.TextBox1.Text = "Applicable After Limit" Or txtTCS206C.TextBox1.Text = "Applicable After Limit" Then
                txtPartyPayee.Visible = True
                Label7.Enabled = True
            ElseIf txtTDSApplicable.TextBox1.Text = "N" And txtTDS194Q.TextBox1.Text = "Not Applicable" And txtTCSApplicable.TextBox1.Text = "N" And txtTCS206C.TextBox1.Text = "Not Applicable" Then
                txtPartyPayee.Visible = False
                Label7.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes without saving, like Escape.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Close()
    End Sub
    Private Sub LstTDSCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstTDSCategory.Load

    End Sub
    ''' <summary>
    ''' F3 or Alt+C adds a category, and Alt+M or Ctrl+M modifies the current one. Each path first
    ''' checks the matching permission and exits silently without it.
    ''' </summary>
    Private Sub LstTDSCategory_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LstTDSCategory.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If Not ConfUserControl.MasterDetails.TDSCategory_Add Then Exit Sub
            frmTDS_TCS.Master_F3New = True
            ' Cleared before the dialog, so a non-empty value afterwards is taken as the name of a
            ' newly added category.
            Master_F3 = ""
            frmTDS_TCS.KpBackScreen1.lblTitle.Text = "TDS TCS Master - Add"

            frmTDS_TCS.ShowDialog(Me)
            frmTDS_TCS.Dispose()

            If Master_F3 = "" Then Exit Sub
            ' The list is replaced by the single new name and selected, so the field shows it.
            ' Master_F3 is cleared again for the next use.
            LstTDSCategory.ListBox1.Items.Clear()
            LstTDSCategory.ListBox1.Items.Add(Master_F3)
            LstTDSCategory.ListBox1.SelectedIndex = 0
            LstTDSCategory.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If Not ConfUserControl.MasterDetails.TDSCategory_Modify Then Exit Sub
            frmTDS_TCS.KpBackScreen1.lblTitle.Text = "Modify TDS TCS Master"
            ' The current name has each apostrophe doubled before the code lookup. The resulting
            ' code is handed to the dialog as ModMasterCode.
            frmTDS_TCS.ModMasterCode = C_MS.MasterName2Code(LstTDSCategory.TextBox1.Text.Replace("'", "''"), 201, 0)
            frmTDS_TCS.ShowDialog(Me)
            frmTDS_TCS.Dispose()

            ' An empty Master_AltM after the dialog leaves the field unchanged. Otherwise the list
            ' is replaced by that name, selected, and the value is cleared.
            If Master_AltM = "" Then Exit Sub
            LstTDSCategory.ListBox1.Items.Clear()
            LstTDSCategory.ListBox1.Items.Add(Master_AltM)
            LstTDSCategory.ListBox1.SelectedIndex = 0
            LstTDSCategory.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub
End Class
