''' <summary>
''' Edits one predefined parameter record: its name, alias, yes/no flags for special alternate and
''' sub units, their conversion factors, and an optional HSN code. The caller sets the public fields
''' before showing the form. When ParaMasterCode is above zero, Load fills the controls from the
''' matching PreDefineParameter row. Save checks the name, deletes the old rows, writes the record
''' through both execute helpers, hands the name back through Master_F3 and Master_AltM, and closes.
''' KeyDown maps Escape, delete (F8 or Alt+D) and save (Ctrl+S, Alt+S or F2). The Validated handlers
''' warn about duplicate names and a name equal to its alias.
''' </summary>
Public Class frmParameterPreDefine
    ''' <summary>
    ''' Written as the first column of the rows sent through RunTmpSqlQueryExecute, and used to
    ''' clear earlier rows there. Save turns Nothing into "" so the Replace calls have a string.
    ''' </summary>
    Public FormID As String
    ''' <summary>
    ''' Chooses the heading for values 1 to 5, and goes into every lookup, select and insert.
    ''' </summary>
    Public ParameterSrno As Integer
    Public EnableHSN As Boolean
    ''' <summary>
    ''' Zero means a new record, which Save gives a code from ParaMaxCode. A positive value makes
    ''' Load read the record and enables the delete keys.
    ''' </summary>
    Public ParaMasterCode As Int64
    ''' <summary>
    ''' Goes into the name lookups and the insert, and is matched against ItemGrpCode on load.
    ''' </summary>
    Public ParaMasterGrpCode As Int64
    ''' <summary>
    ''' Applied on load as the maximum length of both the name and the alias.
    ''' </summary>
    Public ParaMaxWidthChr As Integer

    Private Sub Label7_Click(sender As System.Object, e As System.EventArgs) Handles Label7.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Val reads only the leading number, and invariant formatting keeps "." as the decimal mark in
    ''' the SQL text. For example "1.5kg" gives 1.5, "2,5" gives 2, and "" gives 0.
    ''' </summary>
    Private Function NumericLiteral(ByVal value As String) As String
        Return Val(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click

        ' A name of only spaces counts as blank. After the message the box is set to a single
        ' space and focus returns to it.
        If txtParameter.TextBox1.Text.Trim() = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid "
            frmMsgOk.lblMsg.Text = "Blank Parameter Name not Allowed. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtParameter.Focus()
            txtParameter.TextBox1.Text = " "
            Exit Sub
        End If

        ' A positive code means the name already exists for this serial and group. It is an error
        ' only when that code differs from ParaMasterCode, so the record being edited can keep its
        ' own name.
        If C_MS.MasterParaName2Code(txtParameter.TextBox1.Text.Replace("'", "''"), ParameterSrno, 0, ParaMasterGrpCode) > 0 And ParaMasterCode <> C_MS.MasterParaName2Code(txtParameter.TextBox1.Text.Replace("'", "''"), ParameterSrno, 0, ParaMasterGrpCode) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParameter.Focus()
            Exit Sub
        End If

        Dim rs As New ADODB.Recordset
        Dim MasterCode As Long
        ' Fetched on every save, but used only when the record is new.
        MasterCode = C_MS.ParaMaxCode()

        If FormID = Nothing Then FormID = ""

        ' For an existing record, its rows are removed by MasterCode before the insert below, so
        ' saving acts as a replace.
        If ParaMasterCode = 0 Then
            ParaMasterCode = MasterCode
        Else
            rs = C_EQ.RunSqlQueryExecute("Delete from  PreDefineParameter where MasterCode = " & ParaMasterCode, 1, 0, "")
        End If

        ' Clears every row for this FormID, so after the insert this form has only the row just
        ' saved there.
        rs = C_EQ.RunTmpSqlQueryExecute("Delete from  PreDefineParameter where  FormID = '" & FormID.Replace("'", "''") & "' ", 1)

        ' Each branch writes two rows. The first starts with the quoted FormID and the second does
        ' not; both then list code, serial, group, name, alias, flag, factor, flag, factor and
        ' HSN. Yes/no text goes through MasterYesNo2TrueFalse and the factors through
        ' NumericLiteral.
        If ParaMasterGrpCode = -1 Then
            rs = C_EQ.RunTmpSqlQueryExecute("Insert into  PreDefineParameter VALUES ('" & FormID.Replace("'", "''") & "' ," & ParaMasterCode & "," & ParameterSrno & "," & ParaMasterGrpCode & ",'" & Me.txtParameter.TextBox1.Text.Replace("'", "''") & "','" & Me.txtAlias.TextBox1.Text.Replace("'", "''") & "'," & MasterYesNo2TrueFalse(Me.txtSpcAltUnit.TextBox1.Text) & " ," & NumericLiteral(Me.txtConFactor.TextBox1.Text) & "," & MasterYesNo2TrueFalse(Me.txtSpcSubUnit.TextBox1.Text) & "," & NumericLiteral(Me.txtSubConFac.TextBox1.Text) & ",'" & Me.txtHSNNo.TextBox1.Text.Replace("'", "''") & "')", 1)
            rs = C_EQ.RunSqlQueryExecute("Insert into  PreDefineParameter VALUES (" & ParaMasterCode & "," & ParameterSrno & "," & ParaMasterGrpCode & ",'" & Me.txtParameter.TextBox1.Text.Replace("'", "''") & "','" & Me.txtAlias.TextBox1.Text.Replace("'", "''") & "'," & MasterYesNo2TrueFalse(Me.txtSpcAltUnit.TextBox1.Text) & " ," & NumericLiteral(Me.txtConFactor.TextBox1.Text) & "," & MasterYesNo2TrueFalse(Me.txtSpcSubUnit.TextBox1.Text) & "," & NumericLiteral(Me.txtSubConFac.TextBox1.Text) & ",'" & Me.txtHSNNo.TextBox1.Text.Replace("'", "''") & "')", 1, 0, "")
        Else
            rs = C_EQ.RunTmpSqlQueryExecute("Insert into  PreDefineParameter VALUES ('" & FormID.Replace("'", "''") & "' ," & ParaMasterCode & "," & ParameterSrno & "," & ParaMasterGrpCode & ",'" & Me.txtParameter.TextBox1.Text.Replace("'", "''") & "','" & Me.txtAlias.TextBox1.Text.Replace("'", "''") & "'," & MasterYesNo2TrueFalse(Me.txtSpcAltUnit.TextBox1.Text) & " ," & NumericLiteral(Me.txtConFactor.TextBox1.Text) & "," & MasterYesNo2TrueFalse(Me.txtSpcSubUnit.TextBox1.Text) & "," & NumericLiteral(Me.txtSubConFac.TextBox1.Text) & ",'" & Me.txtHSNNo.TextBox1.Text.Replace("'", "''") & "')", 1)
            rs = C_EQ.RunSqlQueryExecute("Insert into  PreDefineParameter VALUES (" & ParaMasterCode & "," & ParameterSrno & "," & ParaMasterGrpCode & ",'" & Me.txtParameter.TextBox1.Text.Replace("'", "''") & "','" & Me.txtAlias.TextBox1.Text.Replace("'", "''") & "'," & MasterYesNo2TrueFalse(Me.txtSpcAltUnit.TextBox1.Text) & " ," & NumericLiteral(Me.txtConFactor.TextBox1.Text) & "," & MasterYesNo2TrueFalse(Me.txtSpcSubUnit.TextBox1.Text) & "," & NumericLiteral(Me.txtSubConFac.TextBox1.Text) & ",'" & Me.txtHSNNo.TextBox1.Text.Replace("'", "''") & "')", 1, 0, "")
        End If
        ' Passes the saved name back to the code that opened this form.
        Master_F3 = txtParameter.TextBox1.Text
        Master_AltM = txtParameter.TextBox1.Text
        Me.Close()
    End Sub

    Private Sub frmParameterPreDefine_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form without saving.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf ((e.KeyCode = Keys.F8) Or (e.KeyCode = Keys.D And e.Alt)) And ParaMasterCode > 0 Then
            Dim strParty As Long = -1
            If ParaMasterCode > 0 Then
                If Not C_MS.GetParameterUsed(ParaMasterCode, ParameterSrno, strParty) Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Parameter ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Parameter ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' A result of 0, or 27 (the Escape key code), means the user declined.
                    If YesNoClick = 0 Or YesNoClick = 27 Then Exit Sub
                    C_MS.DeleteParameter(ParaMasterCode)
                    Me.Close()
                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Parameter"
                    frmMsgOk.lblMsg.Text = "Can't Delete. It is Already Used."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                End If
            End If
        ElseIf Not cmdSave.Enabled Then
        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled) Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmParameterPreDefine_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Any serial outside 1 to 5 keeps the label's designer text.
        If ParameterSrno = 1 Then
            lblParameterSrno.Text = "Predefine Parameter 1"
        End If
        If ParameterSrno = 2 Then
            lblParameterSrno.Text = "Predefine Parameter 2"
        End If
        If ParameterSrno = 3 Then
            lblParameterSrno.Text = "Predefine Parameter 3"
        End If
        If ParameterSrno = 4 Then
            lblParameterSrno.Text = "Predefine Parameter 4"
        End If
        If ParameterSrno = 5 Then
            lblParameterSrno.Text = "Predefine Parameter 5"
        End If
        txtParameter.TextMaxLength = ParaMaxWidthChr
        txtAlias.TextMaxLength = ParaMaxWidthChr
        ' The HSN box is shown and its label enabled only when the caller sets EnableHSN.
        If (EnableHSN = True) Then
            Label8.Enabled = True
            txtHSNNo.Visible = True
        Else
            Label8.Enabled = False
            txtHSNNo.Visible = False
        End If
        ' Each matching row overwrites the controls, so the last row wins, and with no row the
        ' controls keep their defaults. The flags are turned back into yes/no text, the reverse of
        ' the save.
        If ParaMasterCode > 0 Then
            Dim rsCombo As ADODB.Recordset
            rsCombo = New ADODB.Recordset
            rsCombo.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsCombo = C_EQ.RunSqlQueryReturn("SELECT * FROM PreDefineParameter where [ParameterSrno] = " & ParameterSrno & " and MasterCode = " & ParaMasterCode & "  and ItemGrpCode = " & ParaMasterGrpCode & "", 1)
            Do While rsCombo.EOF = False
                txtParameter.TextBox1.Text = rsCombo.Fields("Name").Value
                txtAlias.TextBox1.Text = rsCombo.Fields("Alias").Value

                txtSpcAltUnit.TextBox1.Text = MasterTrueFalse2YesNo(rsCombo.Fields("SpcAltConFac").Value)
                txtConFactor.TextBox1.Text = rsCombo.Fields("AltConFac").Value
                txtSpcSubUnit.TextBox1.Text = MasterTrueFalse2YesNo(rsCombo.Fields("SpcSubConFac").Value)
                txtSubConFac.TextBox1.Text = rsCombo.Fields("SubConFac").Value
                txtHSNNo.TextBox1.Text = rsCombo.Fields("HSNCode").Value
                rsCombo.MoveNext()
            Loop
        End If
    End Sub

    Private Sub txtSubConFac_Load(sender As System.Object, e As System.EventArgs) Handles txtSubConFac.Load

    End Sub

    Private Sub txtParameter_Load(sender As System.Object, e As System.EventArgs) Handles txtParameter.Load

    End Sub

    Private Sub txtParameter_Validated(sender As System.Object, e As System.EventArgs) Handles txtParameter.Validated
        ' Same duplicate test as in save, but here it only warns and refocuses; it does not block
        ' leaving the field.
        If C_MS.MasterParaName2Code(txtParameter.TextBox1.Text.Replace("'", "''"), ParameterSrno, 0, ParaMasterGrpCode) > 0 And ParaMasterCode <> C_MS.MasterParaName2Code(txtParameter.TextBox1.Text.Replace("'", "''"), ParameterSrno, 0, ParaMasterGrpCode) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParameter.Focus()
        End If
        ' An empty name is skipped, so two blank boxes do not raise this message.
        If txtAlias.TextBox1.Text = txtParameter.TextBox1.Text And Len(txtParameter.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtParameter.Focus()
        End If
    End Sub

    Private Sub txtAlias_Load(sender As System.Object, e As System.EventArgs) Handles txtAlias.Load

    End Sub

    Private Sub txtAlias_Validated(sender As System.Object, e As System.EventArgs) Handles txtAlias.Validated
        ' The alias is looked up with the same name lookup, so it cannot equal another record's
        ' name. An empty alias is skipped.
        If txtAlias.TextBox1.Text <> "" And C_MS.MasterParaName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), ParameterSrno, 0, ParaMasterGrpCode) > 0 And ParaMasterCode <> C_MS.MasterParaName2Code(txtAlias.TextBox1.Text.Replace("'", "''"), ParameterSrno, 0, ParaMasterGrpCode) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        ' Mirrors the name check, so the conflict is reported whichever box the user leaves last.
        If txtAlias.TextBox1.Text = txtParameter.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub
End Class
