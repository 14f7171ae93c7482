''' <summary>
''' Edits the auto-alias settings for either inventory items or accounts, using one shared layout.
''' tmpItemAutoAlias picks which global settings structure is used, and both Load and Save read it,
''' so the caller must set it before the form is shown. Load copies the stored values into the text
''' boxes, turning booleans into Y/N text, fills defaults for pad character and total length, and
''' then sets which fields are visible. The two Text_Change handlers keep that visibility in step
''' while the user types. Save converts the Y/N text back and writes every field to the same
''' structure before closing.
''' </summary>
Public Class frmConfigItmAutoAlias
    ''' <summary>
    ''' True selects the inventory item settings and False the account settings. Because a Boolean
    ''' defaults to False, a form shown without setting this edits the account settings.
    ''' </summary>
    Public tmpItemAutoAlias As Boolean

    ''' <summary>
    ''' Closes without saving. Only cmdSave_Click writes to the global structures, so any edits made
    ''' on the form are discarded.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes every field back to the structure that Load read from, including fields hidden
    ''' because separate coding is not "N". The Y/N fields go through MasterYesNo2TrueFalse, and the
    ''' other fields are assigned straight from their text.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If tmpItemAutoAlias = True Then
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = GlobalConstant.MasterYesNo2TrueFalse(txtSeperateItemGrp.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Prefix = txtPrefix.TextBox1.Text
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Suffix = txtSuffix.TextBox1.Text
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.StartNumber = txtStartingNumber.TextBox1.Text
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.FixLength = GlobalConstant.MasterYesNo2TrueFalse(txtFixLength.TextBox1.Text)
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.TotalLength = txtTotalLength.TextBox1.Text
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.PaddingChr = txtPadChr.TextBox1.Text
            GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.AutoGenratedAlias_Item = GlobalConstant.MasterYesNo2TrueFalse(txtAllowAliasModify.TextBox1.Text)
        ElseIf tmpItemAutoAlias = False Then
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = GlobalConstant.MasterYesNo2TrueFalse(txtSeperateItemGrp.TextBox1.Text)
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Prefix = txtPrefix.TextBox1.Text
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Suffix = txtSuffix.TextBox1.Text
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.StartNumber = txtStartingNumber.TextBox1.Text
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.FixLength = GlobalConstant.MasterYesNo2TrueFalse(txtFixLength.TextBox1.Text)
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.TotalLength = txtTotalLength.TextBox1.Text
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.PaddingChr = txtPadChr.TextBox1.Text
            GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.AutoGenratedAlias_Account = GlobalConstant.MasterYesNo2TrueFalse(txtAllowAliasModify.TextBox1.Text)
        End If


        txtSeperateItemGrp.Focus()
        Me.Close()
    End Sub

    Private Sub frmConfigItmAutoAlias_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub
    Private Sub frmConfigItmAutoAlias_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' F2, Ctrl+S and Alt+S all save by calling the same handler as the Save button. Escape is
        ' checked first and only closes the form.
        If (e.KeyCode = Keys.F2) Or (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' When separate coding is exactly "N", prefix, suffix, starting number and fix length are
    ''' shown. Any other text, including "n" or an empty box, hides all six dependent fields and
    ''' disables their labels. For example, "N" with fix length "Y" shows all six fields, while "N"
    ''' with fix length "N" shows only four.
    ''' </summary>
    Private Sub KpTextBox5_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeperateItemGrp.Text_Change
        If txtSeperateItemGrp.TextBox1.Text = "N" Then
            Label5.Enabled = True
            Label1.Enabled = True
            Label2.Enabled = True
            Label3.Enabled = True
            txtPrefix.Visible = True
            txtSuffix.Visible = True
            txtStartingNumber.Visible = True
            txtFixLength.Visible = True
            ' Repeats the fix-length rule from KpTextBox4_Text_Change. This keeps total length and
            ' pad character consistent whichever of the two fields changed last.
            If txtFixLength.TextBox1.Text = "Y" Then
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
                Label7.Enabled = True
                Label6.Enabled = True
            Else
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
                Label7.Enabled = False
                Label6.Enabled = False
            End If
        Else
            Label5.Enabled = False
            Label1.Enabled = False
            Label2.Enabled = False
            Label3.Enabled = False
            txtPrefix.Visible = False
            txtSuffix.Visible = False
            txtStartingNumber.Visible = False
            txtFixLength.Visible = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
            Label7.Enabled = False
            Label6.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Toggles only total length and pad character, without checking separate coding. The outer
    ''' rule is applied again by the separate-coding handler and at the end of Load.
    ''' </summary>
    Private Sub KpTextBox4_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFixLength.Text_Change
        If txtFixLength.TextBox1.Text = "Y" Then
            Label7.Enabled = True
            Label6.Enabled = True
            txtTotalLength.Visible = True
            txtPadChr.Visible = True
        Else
            Label7.Enabled = False
            Label6.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
        End If
    End Sub

    Private Sub KpTextBox3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartingNumber.Load

    End Sub

    Private Sub frmConfigItmAutoAlias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The same eight fields are filled from either the inventory or the account structure.
        ' Only the title and the group label text differ between the two branches.
        If tmpItemAutoAlias = True Then
            lblTitle.Text = "Item Auto Alias"
            Label8.Text = "Seperate Coding for Each Item Group"
            txtSeperateItemGrp.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp)
            txtPrefix.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Prefix
            txtSuffix.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Suffix
            txtStartingNumber.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.StartNumber
            txtFixLength.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.FixLength)
            txtTotalLength.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.TotalLength
            txtPadChr.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.PaddingChr
            txtAllowAliasModify.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.AutoGenratedAlias_Item)
        Else
            lblTitle.Text = "Account Auto Alias"
            Label8.Text = "Seperate Coding for Each Account Group"
            txtSeperateItemGrp.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp)
            txtPrefix.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Prefix
            txtSuffix.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Suffix
            txtStartingNumber.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.StartNumber
            txtFixLength.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.FixLength)
            txtTotalLength.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.TotalLength
            txtPadChr.TextBox1.Text = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.PaddingChr
            txtAllowAliasModify.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.AutoGenratedAlias_Account)
        End If
        ' A pad character that is empty or only spaces becomes "0". Trim makes a value like "  "
        ' count as empty.
        If Len(Trim(txtPadChr.TextBox1.Text)) = 0 Then
            txtPadChr.TextBox1.Text = "0"
        End If
        ' Only the exact text "0" becomes "5". A value such as "00" or an empty box is left
        ' unchanged.
        If txtTotalLength.TextBox1.Text = "0" Then
            txtTotalLength.TextBox1.Text = "5"
        End If
        ' Visibility is worked out again here after every field holds its loaded value. Filling
        ' the boxes above may have fired the change handlers in an order that left fixed-length
        ' fields showing even when separate coding is "Y".
        If txtSeperateItemGrp.TextBox1.Text = "N" Then
            txtPrefix.Visible = True
            txtSuffix.Visible = True
            txtStartingNumber.Visible = True
            txtFixLength.Visible = True
            Label5.Enabled = True
            Label1.Enabled = True
            Label2.Enabled = True
            Label3.Enabled = True
            If txtFixLength.TextBox1.Text = "Y" Then
                txtTotalLength.Visible = True
                txtPadChr.Visible = True
                Label7.Enabled = True
                Label6.Enabled = True
            Else
                txtTotalLength.Visible = False
                txtPadChr.Visible = False
                Label7.Enabled = False
                Label6.Enabled = False
            End If
        Else
            txtPrefix.Visible = False
            txtSuffix.Visible = False
            txtStartingNumber.Visible = False
            txtFixLength.Visible = False
            Label5.Enabled = False
            Label1.Enabled = False
            Label2.Enabled = False
            Label3.Enabled = False
            txtTotalLength.Visible = False
            txtPadChr.Visible = False
            Label7.Enabled = False
            Label6.Enabled = False
        End If
        ' Focus starts on the first field, which controls whether the other settings are shown at
        ' all.
        txtSeperateItemGrp.Focus()
    End Sub

    ''' <summary>
    ''' A starting number of exactly "0" is replaced by "1". Setting the text here raises this event
    ''' again, but the second pass sees "1" and stops. Values such as "00" are not changed.
    ''' </summary>
    Private Sub txtStartingNumber_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartingNumber.Text_Change
        If txtStartingNumber.TextBox1.Text = "0" Then
            txtStartingNumber.TextBox1.Text = "1"
        End If
    End Sub
End Class
