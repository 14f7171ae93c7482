Option Strict On
Public Class FrmPortAdressDetails
    ''' <summary>
    ''' Zero means a new port entry; a positive value is the code of the record being edited, which
    ''' is loaded into the fields and excluded from the duplicate-name check.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ''' <summary>
    ''' When set, a successful save stores the new name in Master_F3 and clears this flag.
    ''' </summary>
    Public Master_F3New As Boolean

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Trim makes a whitespace-only code count as blank, so nothing is saved.
        If Trim(txtPortCode.TextBox1.Text).Length = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Port Code is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtPortCode.Focus()
            Exit Sub
        End If

        Dim ls_Msg As String

        ' Looks up the name under master type 212 with single quotes doubled. It is a conflict
        ' only when the code found differs from the record being edited: editing code 15 and the
        ' name resolves to 15 passes, but resolving to 20 is rejected.
        If C_MS.MasterName2Code(txtPortCode.TextBox1.Text.Replace("'", "''"), 212, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtPortCode.TextBox1.Text.Replace("'", "''"), 212, 0) Then
            ls_Msg = "Port Code Already Exists."
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ls_Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPortCode.Focus()
            Exit Sub
        End If
        Dim udtMaster As New MasterStuctures.udtMasterPortCode
        With udtMaster
            .MasterCode = ModMasterCode
            .Name = txtPortCode.TextBox1.Text
            .AliasName = ""
            .PrintName = txtPortCode.TextBox1.Text
            ' A group of "0" gives ParentGrp 0, so no group is added to MC1 below.
            .Group = "0"
            .Add1 = txtAdd1.TextBox1.Text
            .Add2 = txtAdd2.TextBox1.Text
            .Add3 = txtAdd3.TextBox1.Text
            .Add4 = txtAdd4.TextBox1.Text
            .Place = txtPlace.TextBox1.Text
            .Pincode = txtPincode.TextBox1.Text
            ' The state is kept as the string form of its code under master type 56, not its name.
            ' It is converted back with CDbl into V1.
            .State = CStr(C_MS.MasterName2Code(txtState.TextBox1.Text.Replace("'", "''"), 56, 0))

            ' Copies the port fields into the generic master record that SaveAllMaster takes. The
            ' address lines and place go to T1–T5, the pincode to T6, and the state code to V1.
            Dim udtNew As New GlobalConstant.MasterDetails
            With udtNew
                .Code = udtMaster.MasterCode
                .Name = udtMaster.Name
                .AliasName = udtMaster.AliasName
                .PrintName = udtMaster.PrintName
                .ParentGrp = CLng(udtMaster.Group)

                .V1 = CDbl(udtMaster.State)
                .T1 = udtMaster.Add1
                .T2 = udtMaster.Add2
                .T3 = udtMaster.Add3
                .T4 = udtMaster.Add4
                .T5 = udtMaster.Place
                .T6 = udtMaster.Pincode

                ' Builds a comma list that starts with -1, adds the group and state codes if they
                ' are nonzero, and ends with -10. For example, a state code of 7 gives "-1,7,-10".
                Dim ls_Module As String = "-1,"
                If Not (.ParentGrp = 0) Then ls_Module = ls_Module & CStr(.ParentGrp) & ","
                If Not (.V1 = 0) Then ls_Module = ls_Module & CStr(.V1) & ","
                ls_Module = ls_Module & "-10"
                .MC1 = ls_Module
            End With

            MasterStuctures.SaveAllMaster(udtNew, 212, CurrentUser)
            ' An edited record reports its name through Master_AltM, while an F3-triggered new
            ' entry reports it through Master_F3. Every branch closes the form.
            If ModMasterCode > 0 Then
                Master_AltM = udtNew.Name
                Me.Close()
            ElseIf Master_F3New Then
                Master_F3 = udtNew.Name
                Master_F3New = False
                Me.Close()
            Else
                If ModMasterCode > 0 Then
                    Me.Close()
                Else
                    Me.Close()
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' In edit mode, the fields are filled when the port code control loads.
    ''' </summary>
    Private Sub txtPortCode_Load(sender As Object, e As System.EventArgs) Handles txtPortCode.Load
        If ModMasterCode > 0 Then
            ModifyMaster_Load()

        End If
    End Sub
    Private Sub ModifyMaster_Load()
        With MasterStuctures.LoadPortCodeMaster(ModMasterCode)
            txtPortCode.TextBox1.Text = .Name
            txtAdd1.TextBox1.Text = .Add1
            txtAdd2.TextBox1.Text = .Add2
            txtAdd3.TextBox1.Text = .Add3
            txtAdd4.TextBox1.Text = .Add4
            txtPlace.TextBox1.Text = .Place
            txtPincode.TextBox1.Text = .Pincode
            ' The state is stored as a code and shown as its name.
            txtState.TextBox1.Text = C_MS.MasterCode2Name(.State)
        End With

    End Sub

    ''' <summary>
    ''' Repeats the save checks when focus leaves the port code box, but does not stop anything. The
    ''' blank check runs only while refreshTest is True, and the duplicate case does not set
    ''' EnterKey_NotValid.
    ''' </summary>
    Private Sub txtPortCode_Validated(sender As Object, e As System.EventArgs) Handles txtPortCode.Validated
        If Trim(txtPortCode.TextBox1.Text).Length = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Port Code is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtPortCode.Focus()
        End If
        Dim ls_Msg As String

        If C_MS.MasterName2Code(txtPortCode.TextBox1.Text.Replace("'", "''"), 212, 0) > 0 And ModMasterCode <> C_MS.MasterName2Code(txtPortCode.TextBox1.Text.Replace("'", "''"), 212, 0) Then
            ls_Msg = "Port Code Already Exists."
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ls_Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPortCode.Focus()
        End If
    End Sub

    Private Sub FrmPortAdressDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape does nothing while saving is disabled.
            If cmdSave.Enabled = False Then Exit Sub
            ' Both hand-back names are cleared before the prompt, so they stay cleared even if the
            ' user chooses not to quit.
            Master_F3 = ""
            Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving and without clearing Master_F3 or Master_AltM.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
