''' <summary>
''' Copies each type-6 master's t5 value into the hsncode column of the gstsummary rows for that
''' item code, across a range the user picks: ALL, ONE, GROUP or SELECTED. The range list's change
''' handler shows only the input box the range needs, and the save routine later uses that
''' visibility to decide which box to validate. Saving asks for confirmation, builds a single
''' master1 query filtered by the range, then runs one update per returned row while moving a
''' progress bar. The SELECTED range reads the shared TempSelectedItem list, and pressing Enter on
''' SELECTED opens the selection dialog with master code 6.
''' </summary>
Public Class frmHSNUpdateUtility

    Private Sub frmHSNUpdateUtility_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 only calls save while the button is enabled, so it cannot start a second save while
        ' one is already running.
        If e.KeyCode = Keys.F2 And cmdSave.Enabled = True Then cmdSave_Click(sender, e)
    End Sub

    Private Sub frmHSNUpdateUtility_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtItemRange.ListBox1.Items.Add("ALL")
        txtItemRange.ListBox1.Items.Add("ONE")
        txtItemRange.ListBox1.Items.Add("GROUP")
        txtItemRange.ListBox1.Items.Add("SELECTED")
        txtItemRange.ListBox1.Text = "ALL"
        txtItemRange.TextBox1.Text = "ALL"
        ProgBar.Visible = False
        Label4.Visible = False
    End Sub

    Private Sub KpListDefault1_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemRange.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtItemRange.TextBox1.Text = txtItemRange.ListBox1.Text
            If txtItemRange.TextBox1.Text = "SELECTED" Then
                EnterKey_NotValid = True
                frmSelectMaster.tmpmastercode = 6
                frmSelectMaster.ShowDialog(Me)
                frmSelectMaster.Dispose()
                cmdSave.Focus()
            End If
        End If
    End Sub

    Private Sub KpListDefault1_Text_Change(sender As Object, e As EventArgs) Handles txtItemRange.Text_Change
        ' Visibility set here controls validation in cmdSave_Click: a hidden box is never checked.
        ' With ALL or SELECTED, both boxes are hidden.
        If txtItemRange.TextBox1.Text = "ONE" Then
            txtOneItem.Visible = True
            txtItemGrp.Visible = False
            Label3.Enabled = False
            Label2.Enabled = True
        ElseIf txtItemRange.TextBox1.Text = "GROUP" Then
            txtOneItem.Visible = False
            txtItemGrp.Visible = True
            Label3.Enabled = True
            Label2.Enabled = False
        ElseIf txtItemRange.TextBox1.Text = "ALL" Then
            txtOneItem.Visible = False
            txtItemGrp.Visible = False
            Label3.Enabled = False
            Label2.Enabled = False
        ElseIf txtItemRange.TextBox1.Text = "SELECTED" Then
            txtOneItem.Visible = False
            txtItemGrp.Visible = False
            Label3.Enabled = False
            Label2.Enabled = False
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Disabling comes first because the update loop calls DoEvents, so keys and clicks are
        ' still processed during the run. Each early exit below re-enables the button.
        cmdSave.Enabled = False
        YesNoClick = 0
        frmMsgYesNo.tmpYesNo = True
        frmMsgYesNo.tmpfocusNo = True
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Update HSN !"
        frmMsgYesNo.lblMsg.Text = "It Will Update Master HSN No. In Voucher GST Summary. Do You Want to Continue?"
        frmMsgYesNo.ShowDialog()
        frmMsgYesNo.Dispose()
        ' YesNoClick is shared state set by the dialog. A value of 0 or Escape counts as a cancel.
        If YesNoClick = Keys.Escape Or YesNoClick = 0 Then cmdSave.Enabled = True : Exit Sub

        ' The check only applies to the box shown for the current range. An empty, hidden box
        ' passes.
        If Len(txtOneItem.TextBox1.Text) <= 0 And txtOneItem.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "ERROR ! "
            frmMsgOk.lblMsg.Text = "Name Not be Empty "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtOneItem.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        If Len(txtItemGrp.TextBox1.Text) <= 0 And txtItemGrp.Visible = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "ERROR ! "
            frmMsgOk.lblMsg.Text = "Group Not be Empty "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtItemGrp.Focus()
            cmdSave.Enabled = True
            Exit Sub
        End If
        Dim i As Integer = 1
        Dim rs1 As ADODB.Recordset
        ProgBar.Visible = True
        Label4.Visible = True
        Dim SQL As String = ""
        SQL = "select code,name,t5 from master1 where mastertype=6 "
        If txtItemRange.TextBox1.Text = "ONE" Then
            ' ALL adds no filter, so every type-6 master is processed. ONE and GROUP turn the
            ' typed name into code lists through MasterName2Code, using types 6 and 5.
            SQL = SQL & " and code in (" & C_MS.MasterName2Code(txtOneItem.TextBox1.Text, 6, 0) & ")"
        ElseIf txtItemRange.TextBox1.Text = "GROUP" Then
            SQL = SQL & " and parentgrp in (" & C_MS.MasterName2Code(txtItemGrp.TextBox1.Text, 5, 0) & ")"
        ElseIf txtItemRange.TextBox1.Text = "SELECTED" Then
            SQL = SQL & " and code in (" & TempSelectedItem & ")"
        End If
        SQL = SQL & " Order by name"
        rs1 = New ADODB.Recordset
        rs1 = C_EQ.RunSqlQueryReturn(SQL, 1)
        Do While rs1.EOF = False
            Label4.Text = "Item Name : " & rs1.Fields("Name").Value
            ' i counts rows from 1. For example, the 3rd of 12 rows gives 3/12*100 = 25. With no
            ' rows the loop never runs, so RecordCount is never used as a divisor.
            ProgBar.Value = (CInt(i) / CInt(rs1.RecordCount) * 100)
            i = i + 1

            Application.DoEvents()
            If IsDBNull(rs1.Fields("t5").Value) = False Then
                ' Single quotes in t5 are doubled so the value stays inside the SQL string
                ' literal. The item code is inserted without quotes.
                C_EQ.RunSqlQueryExecute("update gstsummary set hsncode='" & Replace(CStr(rs1.Fields("t5").Value), "'", "''") & "' where itemcode=" & rs1.Fields("code").Value & "", 1, 0, "")
            Else
                ' A null t5 sets hsncode to an empty string, so any earlier value is cleared
                ' rather than left in place.
                C_EQ.RunSqlQueryExecute("update gstsummary set hsncode='' where itemcode=" & rs1.Fields("code").Value & "", 1, 0, "")
            End If

            rs1.MoveNext()
        Loop
        rs1.Close()
        ' The success message appears after the loop finishes, no matter how many rows were
        ' updated, and then the form closes.
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Done"
        frmMsgOk.lblMsg.Text = "HSN Update Sucessfully Done."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        txtItemGrp.Focus()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
