' Re-Index Database: every table of the company's database and of its financial-year database has its indexes
' rebuilt (REINDEX), one table at a time with the progress bar. Esc / Cancel / X stop a run, otherwise close;
' F2 / OK run.
Partial Class frmReIndexTables
    Private Sub frmReIndexTables_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblMsg.Text = "Re-Index all tables of the company ?"
    End Sub

    Private Sub frmReIndexTables_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Button1_Click(sender, e)
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, lblClose.Click
        ' The visible progress bar is the running flag: during a run a click only sets
        ' tmpQuitProcess, which the loop reads after the current table finishes.
        If ProgBar.Visible Then tmpQuitProcess = True Else Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' DoEvents inside the loop lets F2 or OK arrive again, and this ignores them.
        If ProgBar.Visible Then Exit Sub
        Dim Tables As New List(Of Object())
        For Each Db As Integer In {0, 1}
            ' KP_Query is given database selector 0, then 1. Names like sqlite% are SQLite's
            ' internal tables, so they are left out.
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select name From sqlite_master where type = ? and name not like ? order by name", Db, "table", "sqlite%")
            Do While Not Rs.EOF
                Tables.Add(New Object() {Db, CStr(Rs.Fields("name").Value)}) : Rs.MoveNext()
            Loop
        Next
        tmpQuitProcess = False
        ' Maximum is at least 1, so an empty table list still gives a valid bar.
        ProgBar.Maximum = Math.Max(Tables.Count, 1) : ProgBar.Value = 0 : ProgBar.Visible = True : lblTotalVch.Visible = True
        For i As Integer = 0 To Tables.Count - 1
            lblMsg.Text = "Re-Index : " & Tables(i)(1)
            ' The name is bracket-quoted with any ] doubled, so a table named a]b becomes [a]]b].
            GlobalConstant.KP_Query("REINDEX [" & Replace(Tables(i)(1), "]", "]]") & "]", Tables(i)(0))
            ProgBar.Value = i + 1 : lblTotalVch.Text = (i + 1) & "/" & Tables.Count
            Application.DoEvents()
            If tmpQuitProcess Then Exit For
        Next
        ProgBar.Visible = False
        ' lblTotalVch holds the last finished count, e.g. "12/40 Tables Re-Indexed (Stopped)"
        ' after twelve of forty.
        lblMsg.Text = lblTotalVch.Text & " Tables Re-Indexed" & If(tmpQuitProcess, " (Stopped)", "")
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Re-Index Database !"
        frmMsgOk.lblMsg.Text = lblMsg.Text
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Me.Close()
    End Sub
End Class
