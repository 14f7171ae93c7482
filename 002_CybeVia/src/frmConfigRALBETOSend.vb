' Edits and stores one named RALBETO-send template, held as a row of the Master1 table. On load
' the form resets every field to defaults and lists all template names; pressing Enter in the name
' field reads the matching row into the fields, while F3, Alt+C or Button1 take a name from
' frmF3DefaultMaster through the shared Master_F3 value. Saving, by cmdSave or F2, asks for
' confirmation through frmMsgYesNo and CompInfo.YesNoClick. It then writes the fields back with an
' UPDATE on the row whose code and mastertype match. Each value field maps to a fixed column: P1,
' T1 to T8, V1, B1 and B2.
Imports GALRAZO
Imports CybeVia.GlobalConstant

Public Class frmConfigRALBETOSend
    ''' <summary>
    ''' Asks for confirmation and, unless the answer is 0 or 27, writes every field of the form into
    ''' the existing template row, then shows a confirmation and closes the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Reset before the dialog opens, so a dialog that closes without setting a value counts as
        ' a refusal rather than reusing an earlier answer.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this RALBETO Configuration ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
            cmdSave.Enabled = True
        Else
            cmdSave.Enabled = True
            Button3.Enabled = True

            Dim A As New GlobalConstant.MasterDetails
            ' The row key comes from the template name typed or picked in txtFormatName, looked up
            ' within the ralbetoSend master type, so the name must already match a stored
            ' template.
            A.Code = C_MS.MasterName2Code(txtFormatName.TextBox1.Text, MasterAttRec.ralbetoSend, 0)
            A.MasterType = GlobalConstant.MasterAttRec.ralbetoSend
            A.Name = txtFormatName.TextBox1.Text
            A.P1 = TextBox1.Text
            A.T1 = txtUserName.TextBox1.Text
            A.T2 = txtUserNameValue.TextBox1.Text
            A.T3 = txtPassword.TextBox1.Text
            A.T4 = txtPassValue.TextBox1.Text
            A.T5 = txtSenderId.TextBox1.Text
            A.T6 = txtSenderIdValue.TextBox1.Text
            A.T7 = txtMobile.TextBox1.Text
            A.T8 = txtMessage.TextBox1.Text
            ' Val reads the leading number and ignores the rest, so "160abc" gives 160 and an
            ' empty box gives 0.
            A.V1 = Val(txtNoChar.TextBox1.Text)
            ' The two flag boxes hold Y/N text, which is turned into the boolean values stored in
            ' B1 and B2.
            A.B1 = GlobalConstant.MasterYesNo2TrueFalse(txtShowEMail1.TextBox1.Text)
            A.B2 = GlobalConstant.MasterYesNo2TrueFalse(txtUploadPDF.TextBox1.Text)

            Dim sqlstr As String
            sqlstr = ("Update Master1 set v1 = " & A.V1 & "  ")
            ' Each text value has its single quotes doubled so it stays inside its quoted SQL
            ' literal; for example, O'Neil is written as O''Neil.
            sqlstr = sqlstr & (",T1 = '" & Replace(A.T1, "'", "''") & "',T2= '" & Replace(A.T2, "'", "''") & "',T3 = '" & Replace(A.T3, "'", "''") & "',T4 = '" & Replace(A.T4, "'", "''") & "',T5 = '" & Replace(A.T5, "'", "''") & "'")
            sqlstr = sqlstr & (",T6 = '" & Replace(A.T6, "'", "''") & "',T7= '" & Replace(A.T7, "'", "''") & "',T8 = '" & Replace(A.T8, "'", "''") & "',B1 = " & A.B1 & ",B2 = " & A.B2 & ",P1= '" & Replace(A.P1, "'", "''") & "'")
            ' The statement only changes a row that already has this code and mastertype; it never
            ' inserts one, so a name with no stored row leaves the table unchanged.
            sqlstr = sqlstr & (" where code =" & A.Code & " and  mastertype =" & A.MasterType & " ")
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryExecute(sqlstr, 1, 0, "")

            frmMsgOk.MsgImg.Image = My.Resources.save
            frmMsgOk.lblTitle.Text = "Save"
            frmMsgOk.lblMsg.Text = "Saved RALBETO Configuration."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Close()
            cmdSave.Enabled = True
            Button3.Enabled = True
            Me.Close()
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape asks before closing the form, and F2 runs the same save path as the save button.
    ''' </summary>
    Private Sub frmConfigRALBETOSend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"

            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Answers 1 and 27 close the form, and 0 keeps it open; any other value falls through
            ' to the close below and marks the key as handled.
            If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 1 Then
                Me.Close()
                Exit Sub
            End If
            If CompInfo.YesNoClick = 0 Then
                Exit Sub
            End If
            Me.Close()
            e.Handled = True
        End If
        If e.KeyCode = Keys.F2 Then
            ' The key arguments are passed on as the event arguments of the save handler, which
            ' does not read them.
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to the screen, colours the background control, resets every field to the same
    ''' defaults used when no template matches, and fills the name list.
    ''' </summary>
    Private Sub frmConfigRALBETOSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me
        ' The form fills the full screen width and sits 22 pixels from the top, with its height
        ' 112 pixels short of the screen height.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "RALBETO Configuration"
        TextBox1.Text = ""
        txtUserName.TextBox1.Text = ""
        txtUserNameValue.TextBox1.Text = ""
        txtPassword.TextBox1.Text = ""
        txtPassValue.TextBox1.Text = ""
        txtSenderId.TextBox1.Text = ""
        txtSenderIdValue.TextBox1.Text = ""
        txtMobile.TextBox1.Text = ""
        txtMessage.TextBox1.Text = ""
        ' The defaults are 160 for the character count and N for both flags; the Enter handler
        ' restores the same values when no template is found.
        txtNoChar.TextBox1.Text = "160"
        txtShowEMail1.TextBox1.Text = "N"
        txtUploadPDF.TextBox1.Text = "N"
        txtFormatName.ListBox1.Items.Clear()
        Dim Rs As New ADODB.Recordset
        ' The drop-down is filled with every template name of the RALBETO-send master type, sorted by
        ' name.
        Rs = GlobalConstant.C_EQ.RunSqlQueryReturn("Select name from master1 where mastertype=" & GlobalConstant.MasterAttRec.ralbetoSend & " order by name", 1)
        If Rs.RecordCount > 0 Then
            While Rs.EOF = False
                txtFormatName.ListBox1.Items.Add(Rs.Fields("name").Value)
                Rs.MoveNext()
            End While
        End If
        txtFormatName.ListBox1.Text = ""
        txtFormatName.TextBox1.Text = ""
        txtFormatName.Focus()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens the picker in new mode for this master type and clears the shared Master_F3 first,
        ' so an empty value afterwards means nothing was chosen.
        frmF3DefaultMaster.Master_F3New = True
        Master_F3 = ""
        frmF3DefaultMaster.lblTitle.Text = "Import Format Send RALBETO"
        frmF3DefaultMaster.CreateF3MasterCode = GlobalConstant.MasterAttRec.ralbetoSend
        frmF3DefaultMaster.ShowDialog(Me)
        frmF3DefaultMaster.Dispose()
        If GlobalConstant.Master_F3 = "" Then
        Else
            ' The list is reduced to the single chosen name, which is also written into the text
            ' box so that Enter or save uses it.
            txtFormatName.ListBox1.Items.Clear()
            txtFormatName.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtFormatName.ListBox1.SelectedIndex = 0
            txtFormatName.TextBox1.Text = GlobalConstant.Master_F3
            ' Cleared after use so that the next reader of the shared value does not pick up this
            ' choice.
            GlobalConstant.Master_F3 = ""
        End If
    End Sub

    Private Sub txtFormatName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormatName.Text_KeyDown
        ' F3 or Alt+C opens the same picker as Button1; if nothing is chosen, the handler stops
        ' before the Enter handling below.
        If e.KeyCode = Keys.F3 Or (e.Alt And e.KeyCode = Keys.C) Then
            frmF3DefaultMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Send RALBETO"
            frmF3DefaultMaster.CreateF3MasterCode = GlobalConstant.MasterAttRec.ralbetoSend
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            Else
                txtFormatName.ListBox1.Items.Clear()
                txtFormatName.ListBox1.Items.Add(GlobalConstant.Master_F3)
                txtFormatName.ListBox1.SelectedIndex = 0
                txtFormatName.TextBox1.Text = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            ' Enter takes the name currently selected in the list, so a name typed directly in the
            ' text box is replaced by the list text.
            txtFormatName.TextBox1.Text = txtFormatName.ListBox1.Text

            Dim Rs As New ADODB.Recordset
            Dim sSql1 As String
            sSql1 = "Select * from master1 where mastertype=" & MasterAttRec.ralbetoSend & " and code =" & C_MS.MasterName2Code(txtFormatName.TextBox1.Text, MasterAttRec.ralbetoSend, 0) & " order by name"
            Rs = C_EQ.RunSqlQueryReturn(sSql1, 1)
            If Rs.RecordCount > 0 Then
                ' Every matching row is copied in turn, so if more than one row shares the code,
                ' the fields end up showing the last one.
                While Rs.EOF = False

                    TextBox1.Text = Rs.Fields("P1").Value
                    txtUserName.TextBox1.Text = Rs.Fields("T1").Value
                    txtUserNameValue.TextBox1.Text = Rs.Fields("T2").Value
                    txtPassword.TextBox1.Text = Rs.Fields("T3").Value
                    txtPassValue.TextBox1.Text = Rs.Fields("T4").Value

                    txtSenderId.TextBox1.Text = Rs.Fields("T5").Value
                    txtSenderIdValue.TextBox1.Text = Rs.Fields("T6").Value
                    txtMobile.TextBox1.Text = Rs.Fields("T7").Value
                    txtMessage.TextBox1.Text = Rs.Fields("T8").Value
                    ' The numeric V1 column is shown as text, so a stored 160 appears as "160" and
                    ' is read back by Val on save.
                    txtNoChar.TextBox1.Text = Rs.Fields("V1").Value

                    ' Stored booleans are turned back into the Y/N text that the save path
                    ' expects.
                    txtShowEMail1.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(Rs.Fields("B1").Value)
                    txtUploadPDF.TextBox1.Text = GlobalConstant.MasterTrueFalse2YesNo(Rs.Fields("B2").Value)
                    Rs.MoveNext()
                End While
            Else
                ' No stored row has this code, so the fields return to the Load defaults and the
                ' name can be saved as a fresh entry only if such a row already exists.
                TextBox1.Text = ""
                txtUserName.TextBox1.Text = ""
                txtUserNameValue.TextBox1.Text = ""
                txtPassword.TextBox1.Text = ""
                txtPassValue.TextBox1.Text = ""
                txtSenderId.TextBox1.Text = ""
                txtSenderIdValue.TextBox1.Text = ""
                txtMobile.TextBox1.Text = ""
                txtMessage.TextBox1.Text = ""
                txtNoChar.TextBox1.Text = "160"
                txtShowEMail1.TextBox1.Text = "N"
                txtUploadPDF.TextBox1.Text = "N"
            End If


        End If
    End Sub

    Private Sub txtFormatName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormatName.Load

    End Sub
End Class
