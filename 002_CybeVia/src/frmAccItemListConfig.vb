''' <summary>
''' Lets the user pick which field names go in the first list and which go in the second for one
''' configuration type, stored in the accitemlistconfig table. Load fills ListBox1 and ListBox2 from
''' the table. The move buttons, the search box and Enter shift names between the two boxes. Save
''' then rewrites every row for that type from what the boxes hold. Mastertype must be set before
''' the form loads, because Load picks its query from it and Save uses it as the type key.
''' </summary>
Public Class frmAccItemListConfig
    ''' <summary>
    ''' A value of 2 loads the type=2 rows; any other value loads the type=6 rows. Save always
    ''' writes under this value.
    ''' </summary>
    Public Mastertype As Integer
    Private Sub frmAccItemListConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' The shared flag is reset first so a stale 1 from an earlier dialog cannot close this
            ' form; only a 1 seen after the dialog returns quits.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance makes the next use of frmMsgYesNo build a fresh
            ' dialog.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then

        End If
    End Sub
    Private Sub frmAccItemListConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.KpBackScreen1.frm = Me

        ' Fills the screen width and sits 22 px from the top, leaving 112 px of height; a 768 px
        ' screen gives a 656 px form.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0
        Me.KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        Me.KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        Me.KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        Me.KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        If Mastertype = 2 Then
            Acc_List()
        Else
            Item_List()

        End If
    End Sub

    Private Sub Acc_List()
        Dim rs, rs1 As New ADODB.Recordset
        ' The list column decides the target box (1 goes to ListBox1, 2 to ListBox2), and srno
        ' keeps the saved order.
        rs = C_EQ.RunSqlQueryReturn("select fieldname from accitemlistconfig where list=1 and type=2 order by srno")
        If rs.RecordCount > 0 Then
            While rs.EOF = False
                ListBox1.Items.Add(rs.Fields("fieldname").Value)
                rs.MoveNext()
            End While
        End If
        rs1 = C_EQ.RunSqlQueryReturn("select fieldname from accitemlistconfig where list=2 and type=2 order by srno")
        If rs1.RecordCount > 0 Then
            While rs1.EOF = False
                ListBox2.Items.Add(rs1.Fields("fieldname").Value)
                rs1.MoveNext()
            End While
        End If
    End Sub

    Private Sub Item_List()
        Dim rs, rs1 As New ADODB.Recordset
        ' Same as Acc_List, but it reads the type=6 rows.
        rs = C_EQ.RunSqlQueryReturn("select fieldname from accitemlistconfig where list=1 and type=6 order by srno")
        If rs.RecordCount > 0 Then
            While rs.EOF = False
                ListBox1.Items.Add(rs.Fields("fieldname").Value)
                rs.MoveNext()
            End While
        End If
        rs1 = C_EQ.RunSqlQueryReturn("select fieldname from accitemlistconfig where list=2 and type=6 order by srno")
        If rs1.RecordCount > 0 Then
            While rs1.EOF = False
                ListBox2.Items.Add(rs1.Fields("fieldname").Value)
                rs1.MoveNext()
            End While
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRight.Click
        If ListBox1.SelectedItem = Nothing Then Exit Sub
        ' The item is added before it is removed, because Remove works by value on the item that
        ' is still selected.
        ListBox2.Items.Add(ListBox1.SelectedItem)
        ListBox1.Items.Remove(ListBox1.SelectedItem)
    End Sub

    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        Dim rs As New ADODB.Recordset
        ' All rows for this type are deleted first, so the save replaces the whole setup and srno
        ' is rebuilt from each item's position. For example, ListBox1 [A,B] and ListBox2 [C] give
        ' srno 1 and 2 with list 1, then srno 1 with list 2.
        rs = C_EQ.RunSqlQueryExecute("delete from AccItemListConfig where type=" & Mastertype & "")
        ' The button stays disabled while the delete and inserts run, so a second click cannot
        ' start an overlapping rewrite.
        CmdSave.Enabled = False

        For i = 0 To ListBox1.Items.Count - 1
            ' Single quotes are doubled so a field name with an apostrophe stays inside the SQL
            ' string literal.
            rs = C_EQ.RunSqlQueryExecute("insert into AccItemListConfig values (" & i + 1 & ",'" & ListBox1.Items.Item(i).ToString.Replace("'", "''") & "' , 1," & Mastertype & " )")
        Next
        For j = 0 To ListBox2.Items.Count - 1
            rs = C_EQ.RunSqlQueryExecute("insert into AccItemListConfig values (" & j + 1 & ",'" & ListBox2.Items.Item(j).ToString.Replace("'", "''") & "' , 2," & Mastertype & " )")
        Next
        CmdSave.Enabled = True
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLeft.Click
        If ListBox2.SelectedItem = Nothing Then Exit Sub
        ListBox1.Items.Add(ListBox2.SelectedItem)
        ListBox2.Items.Remove(ListBox2.SelectedItem)
    End Sub

    Private Sub CmdRightAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRightAll.Click
        ' Copies every item as text, then clears the source in one step instead of removing items
        ' while looping.
        For i = 0 To ListBox1.Items.Count - 1
            ListBox2.Items.Add(ListBox1.Items.Item(i).ToString)
        Next
        ListBox1.Items.Clear()
    End Sub

    Private Sub CmdLeftAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLeftAll.Click
        For i = 0 To ListBox2.Items.Count - 1
            ListBox1.Items.Add(ListBox2.Items.Item(i).ToString)
        Next
        ListBox2.Items.Clear()
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        ' When ListBox1 is visible, Up and Down move its selection within its bounds; when it is
        ' hidden, they move focus back or forward.
        If e.KeyCode = Keys.Up And ListBox1.Visible = True Then
            If ListBox1.SelectedIndex > 0 Then ListBox1.SelectedIndex -= 1
        ElseIf e.KeyCode = Keys.Up And ListBox1.Visible = False Then
            SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If

        If e.KeyCode = Keys.Down And ListBox1.Visible = True Then
            If ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then ListBox1.SelectedIndex += 1
        ElseIf e.KeyCode = Keys.Down And ListBox1.Visible = False Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
        ' Enter moves the selected item across, the same as CmdRight.
        If e.KeyCode = Keys.Enter Then
            If ListBox1.SelectedItem = Nothing Then Exit Sub
            ListBox2.Items.Add(ListBox1.SelectedItem)
            ListBox1.Items.Remove(ListBox1.SelectedItem)
        End If
    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter is skipped here because KeyDown already handled it.
        If Asc(e.KeyChar) = Keys.Enter Then
        Else
            ' With the caret at the start, typing begins a new search instead of extending the old
            ' text.
            If txtSearch.SelectionStart = 0 Then
                txtSearch.Text = ""
            End If
            If Not e.KeyChar = vbBack Then
                ' KeyPress runs before the text changes, so the new character is added by hand.
                ' FindString selects the first item that starts with the text, or gives -1 when
                ' none does; in that case the typed character is overwritten.
                ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text & e.KeyChar)
                If ListBox1.SelectedIndex = -1 Then
                    e.KeyChar = ""
                End If
            Else
                ' Backspace searches with the text as it stands before the deletion is applied.
                ListBox1.SelectedIndex = ListBox1.FindString(txtSearch.Text)
            End If
        End If

    End Sub
End Class
