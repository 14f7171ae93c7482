Partial Public Class frmJobCardTrack
    ' Open job cards (required, not closed) of the chosen process saved on other vouchers, whose
    ' number starts with Filter; each row's Tag is "vchcode;job card no;process" as
    ' PenJobRefList_KeyDown reads it.
    Private Sub LoadJobCardRef(ByVal Filter As String)
        PenJobRefList.Items.Clear()
        PenJobRefList.Columns.Clear()
        PenJobRefList.View = View.Details
        PenJobRefList.FullRowSelect = True
        PenJobRefList.GridLines = True
        PenJobRefList.Columns.Add("Job Card No.", 200, HorizontalAlignment.Left)
        PenJobRefList.Columns.Add("Vch. No.", 200, HorizontalAlignment.Left)
        PenJobRefList.Columns.Add("Dated", 120, HorizontalAlignment.Left)
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select j.Vchcode, j.JobCardNo, t.VchNo, t.Dated From JobCard as j left join Tran1 as t on t.vchcode = j.Vchcode" &
            " where j.JobCardType <> 0 and j.Status = 0 and j.JobCardProcess = ? and j.Vchcode <> ? and cast(j.JobCardNo as text) like ? order by j.JobCardNo", 1,
            C_MS.MasterName2Code(txtJobProcess.TextBox1.Text, 206, 0), Vchcode, Trim(Filter) & "%")
        Do While Not Rs.EOF
            Dim Row As New ListViewItem(New String() {Rs.Fields("JobCardNo").Value & "", Rs.Fields("VchNo").Value & "",
                If(IsDBNull(Rs.Fields("Dated").Value), "", Format(Rs.Fields("Dated").Value, "dd-MM-yyyy"))})
            Row.Tag = Rs.Fields("Vchcode").Value & ";" & Rs.Fields("JobCardNo").Value & ";" & txtJobProcess.TextBox1.Text
            PenJobRefList.Items.Add(Row)
            Rs.MoveNext()
        Loop
    End Sub

    ' Down (or Enter while the list is open) moves into the open job card list on its first row.
    Private Sub txtJobCardNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And PenJobRefList.Visible And PenJobRefList.Items.Count > 0 Then
            PenJobRefList.Items(0).Selected = True
            PenJobRefList.Focus()
            e.Handled = True
        End If
    End Sub

    ' The number box is brought above the job card list and its text selected for retyping.
    Private Sub txtJobCardNo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        txtJobCardNo.BringToFront()
        txtJobCardNo.SelectAll()
    End Sub
End Class
