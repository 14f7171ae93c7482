' Creates a new voucher series or renames an existing one. Callers set ModMasterCode (above zero
' means edit), SeriesTag and Master_F3New before showing the form. In edit mode, loading fills the
' text box and SeriesTag from the stored record. Saving needs a non-blank name whose tag-prefixed
' form maps to no other record. It then either updates the name in master1 or calls
' SaveNewSeriesMaster, and passes the name back through Master_AltM or Master_F3.
Imports GALRAZO

Public Class frmVchSeries
    Public Master_F3New As Boolean
    Public ModMasterCode As Long = CLng(0)
    Public SeriesTag As String
    Public MasterType As Long  'the voucher type of a new series (its V1), as the series tree's node gives it
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Len(Trim(txtSeriesName.TextBox1.Text)) = 0 Then
            txtSeriesName.Focus()
            Exit Sub
        End If
        ' Looks up SeriesTag-name in lookup group 21; e.g. tag SAL and name Cash query SAL-Cash,
        ' and a returned code 7 blocks saving unless 7 is the record being edited.
        If C_MS.MasterSeriesIDName2Code(SeriesTag & "-" & txtSeriesName.TextBox1.Text, 21) > CLng(0) And ModMasterCode <> C_MS.MasterSeriesIDName2Code(SeriesTag & "-" & txtSeriesName.TextBox1.Text, 21) Then
            txtSeriesName.Focus()
            Exit Sub
        End If
        ' The buttons stay disabled until the save finishes, so a second click cannot start
        ' another save.
        cmdSave.Enabled = False : cmdQuit.Enabled = False
        SeriesTag = UCase(SeriesTag)
        If ModMasterCode > CLng(0) Then
            Master_AltM = txtSeriesName.TextBox1.Text
            ' Doubling single quotes keeps the name a valid SQL literal, so O'Neil is sent as
            ' 'O''Neil'.
            C_EQ.RunSqlQueryExecute("update master1 set name='" & txtSeriesName.TextBox1.Text.Replace("'", "''") & "' where code=" & ModMasterCode & "", 1, 0, "")
            Me.Close()
        Else
            SaveNewSeriesMaster(ModMasterCode, SeriesTag, txtSeriesName.TextBox1.Text)
        End If
        ' Hands the saved name back to the caller through Master_F3 and clears the flag.
        If Master_F3New = True Then
            Master_F3 = txtSeriesName.TextBox1.Text
            Master_F3New = False
            Me.Close()
        End If
        txtSeriesName.Focus()
        cmdSave.Enabled = True : cmdQuit.Enabled = True
        Me.Close()
    End Sub

    Private Sub frmVchSeries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdQuit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtSeriesName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSeriesName.Validated
        If Len(Trim(txtSeriesName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Series Name is Blank. "
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtSeriesName.Focus()
        End If
        ' Repeats the duplicate check from saving, but here it only warns and refocuses the box.
        If C_MS.MasterSeriesIDName2Code(SeriesTag & "-" & txtSeriesName.TextBox1.Text, 21) > CLng(0) And ModMasterCode <> C_MS.MasterSeriesIDName2Code(SeriesTag & "-" & txtSeriesName.TextBox1.Text, 21) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Voucher Series Name Already Exists."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            txtSeriesName.Focus()
        End If
    End Sub

    Private Sub frmVchSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ModMasterCode > CLng(0) Then 'it means Edit Existing configures entries
            ' The stored AliasName becomes SeriesTag, so later duplicate checks use the record's
            ' own tag.
            With LoadVchSeries(ModMasterCode)
                txtSeriesName.TextBox1.Text = .Name
                SeriesTag = .AliasName
            End With

        End If

    End Sub
End Class
