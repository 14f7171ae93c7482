' Lets the user create or edit a referenced master record from this form's lookup fields, then
' writes the result back into the field. F3 or Alt+C opens an add dialog, and Alt+M or Ctrl+M
' opens the account dialog for the name currently typed. Each dialog is modal and reports the
' saved name through the shared GlobalConstant.Master_F3 or Master_AltM strings, which this code
' then clears. The file also shows or hides the stock transfer field, redirects focus, opens a
' history report and fills the name on F7.
Imports ADODB

Partial Public Class frmMC
    Inherits System.Windows.Forms.Form

    Private Sub LM4_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles LM6.Text_KeyDown, LM5.Text_KeyDown, LM4.Text_KeyDown, LM3.Text_KeyDown, LM7.Text_KeyDown, LM8.Text_KeyDown, LM9.Text_KeyDown, LM10.Text_KeyDown, LM2.Text_KeyDown, LM1.Text_KeyDown, LM11.Text_KeyDown, LM16.Text_KeyDown, LM15.Text_KeyDown, LM14.Text_KeyDown, LM13.Text_KeyDown, LM18.Text_KeyDown, LM17.Text_KeyDown, LM12.Text_KeyDown, LM19.Text_KeyDown

        ' F2 matches this first branch and does nothing, so it can never reach the add dialog
        ' below.
        If e.KeyCode = Keys.F2 Then
        ElseIf GlobalConstant.MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString) > 1000 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            frmF3DefaultMaster.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens, so a value left over from an earlier
            ' dialog cannot be taken as a new record.
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Account Opt Feild - Add"

            frmF3DefaultMaster.CreateF3MasterCode = GlobalConstant.MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString)


            frmF3DefaultMaster.ShowDialog(Me)
            ' The form is disposed after each use, so the next ShowDialog works on a fresh
            ' instance.
            frmF3DefaultMaster.Dispose()
            ' An empty Master_F3 means the dialog returned no saved name, so the field is left
            ' unchanged.
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ' The list is replaced with the single returned name, which is then selected and
            ' shown. The user therefore lands on the new record without searching for it.
            LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
            LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Add(GlobalConstant.Master_F3)
            LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
            LM(Val(Mid(ActiveControl.Name, 4, 2))).TextBox1.Text = GlobalConstant.Master_F3
            ' Both shared return strings are reset, so the next dialog from any field starts from
            ' empty.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtSalesAcc_Load(sender As Object, e As EventArgs) Handles txtSalesAcc.Load

    End Sub

    Private Sub txtStkAccount_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStkAccount.Text_KeyDown
        ' Adding needs the Account_Add right. The Exit Sub leaves the whole handler, but the
        ' modify block below is for different keys anyway.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            txtStkAccount.ListBox1.Items.Clear()
            txtStkAccount.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtStkAccount.ListBox1.SelectedIndex = 0
            txtStkAccount.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
        ' Alt+M and Ctrl+M both open the account named in the field for editing, provided the user
        ' holds the Account_Modify right.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The displayed name is converted to a master code of type Account, so the dialog
            ' opens the matching record.
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtStkAccount.TextBox1.Text, MasterType.Account, 0)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' Master_AltM carries the saved name back from the modify dialog. If it is empty, the
            ' field stays as it was.
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtStkAccount.ListBox1.Items.Clear()
            txtStkAccount.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtStkAccount.ListBox1.SelectedIndex = 0
            txtStkAccount.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' This follows the same add and modify pattern as txtStkAccount, applied to the sales account
    ''' field.
    ''' </summary>
    Private Sub txtSalesAcc_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSalesAcc.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            txtSalesAcc.ListBox1.Items.Clear()
            txtSalesAcc.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtSalesAcc.ListBox1.SelectedIndex = 0
            txtSalesAcc.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtSalesAcc.TextBox1.Text, MasterType.Account, 0)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtSalesAcc.ListBox1.Items.Clear()
            txtSalesAcc.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtSalesAcc.ListBox1.SelectedIndex = 0
            txtSalesAcc.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' This follows the same add and modify pattern as txtStkAccount, applied to the purchase
    ''' account field.
    ''' </summary>
    Private Sub txtPurAccount_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPurAccount.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            txtPurAccount.ListBox1.Items.Clear()
            txtPurAccount.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPurAccount.ListBox1.SelectedIndex = 0
            txtPurAccount.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.txtPurAccount.TextBox1.Text, MasterType.Account, 0)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            txtPurAccount.ListBox1.Items.Clear()
            txtPurAccount.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtPurAccount.ListBox1.SelectedIndex = 0
            txtPurAccount.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

    Private Sub txtPurAccount_Load(sender As Object, e As EventArgs) Handles txtPurAccount.Load

    End Sub

    Private Sub txtAccStkYesNo_Text_Change(sender As Object, e As EventArgs) Handles txtAccStkYesNo.Text_Change
        ' Text equal to "Y" shows the stock transfer field and moves focus into it. Any other
        ' text, including empty, hides it.
        If txtAccStkYesNo.TextBox1.Text = "Y" Then
            txtStkTransfer.Visible = True
            txtStkTransfer.Focus()
        Else
            txtStkTransfer.Visible = False
        End If
    End Sub

    Private Sub txtEnableBinNo_Leave(sender As Object, e As EventArgs) Handles txtEnableBinNo.Leave
        ' Focus always jumps to txtAdd1 when this field is left, whichever control the user moved
        ' toward.
        txtAdd1.Focus()
    End Sub

    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim oFrmRptLst As New frmReportLst
        oFrmRptLst.NewMasterType = "Mastercodehistory"
        ' This form's ModMasterCode is the only filter added, so the report lists history for the
        ' master being edited.
        oFrmRptLst.ReportFilters.Add(ModMasterCode)
        oFrmRptLst.ShowDialog(Me)
        oFrmRptLst.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 only fills the name when the field is blank. Text made only of spaces counts as blank
        ' after Trim.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim oRs As New ADODB.Recordset
            oRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' The query returns the Name of the Area-type master with the highest code.
            oRs = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & MasterType.Area & " order by code desc ", 1)
            ' An empty result leaves the field untouched.
            If oRs.RecordCount > 0 Then
                txtName.TextBox1.Text = oRs.Fields("Name").Value
            End If
        End If
    End Sub

    Private Sub frmMC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Pending window messages are processed first, so the form accepts input only after its
        ' first display has been handled.
        Application.DoEvents()
        Me.Enabled = True
    End Sub
End Class
