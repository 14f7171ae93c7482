' Lets the user choose and order the fields of a master screen by moving rows between an available
' pair of lists (ListBox1 fieldname, ListBox3 TagName, stored as list 1) and a selected pair
' (ListBox2 fieldname, ListBox4 TagName, stored as list 2). Each pair is kept index-aligned: every
' move, reorder and bulk operation touches both boxes at the same position, so index N in one box
' always belongs with index N in its partner. Mastertype must be set before Load, since it picks
' which rows are read and filters the save. Saving writes each row's position back as SrNo
' together with its list number.
Imports ADODB
Public Class frmSelectMultipleMaster
    ''' <summary>
    ''' A value of 2 loads type 2 rows and any other value loads type 6 rows; the value is also used
    ''' unchanged as the type filter in every save update.
    ''' </summary>
    Public Mastertype As Integer
    Private Sub frmSelectMultipleMaster_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Reset before showing the shared dialog, so only a Yes in this dialog can leave it at
            ' 1 and close the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
            End If
            Exit Sub
        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            Exit Sub
        End If
    End Sub
    Private Sub frmSelectMultipleMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The form is sized from the global screen size and placed just below the top edge.
        Me.Height = CType(ScreenHeight - 112.0, Int32)
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        If Mastertype = 2 Then
            Acc_List()
            KpBackScreen1.lblTitle.Text = "Account Master Fields"
        Else
            Item_List()
            KpBackScreen1.lblTitle.Text = "Item Master Fields"
        End If
    End Sub
    Private Sub Acc_List()
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim strsql As String
        ' The two queries differ only in ordering: outside "Acc_Model", fieldname is cast to
        ' varchar before sorting.
        If KP_Model = "Acc_Model" Then
            strsql = "select fieldname,TagName from AccItemMultiConfig where list=1 and type=2 order by fieldname"
        Else
            strsql = "select fieldname,TagName from AccItemMultiConfig where list=1 and type=2 order by cast(fieldname as varchar)"
        End If
        rs = C_EQ.RunSqlQueryReturn(strsql, 1)
        ' The guard skips the loop when nothing matches. Each row is added to both boxes together,
        ' which sets up the index alignment that every later handler relies on.
        If rs.RecordCount > 0 Then
            Do While Not rs.EOF
                ListBox1.Items.Add(rs.Fields("fieldname").Value)
                ListBox3.Items.Add(rs.Fields("TagName").Value)
                rs.MoveNext()
            Loop
        End If
        rs.Close()
        ' Ordering by srno brings the selected list back in the order last saved.
        rs1 = C_EQ.RunSqlQueryReturn("select fieldname,TagName from AccItemMultiConfig where list=2 and type=2 order by srno", 1)
        If rs1.RecordCount > 0 Then
            Do While Not rs1.EOF
                ListBox2.Items.Add(rs1.Fields("fieldname").Value)
                ListBox4.Items.Add(rs1.Fields("TagName").Value)
                rs1.MoveNext()
            Loop
        End If
        rs1.Close()
    End Sub
    ''' <summary>
    ''' Mirrors Acc_List, but reads type 6 rows.
    ''' </summary>
    Private Sub Item_List()
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim strsql As String
        If KP_Model = "Acc_Model" Then
            strsql = "select fieldname,TagName from AccItemMultiConfig where list=1 and type=6 order by fieldname"
        Else
            strsql = "select fieldname,TagName from AccItemMultiConfig where list=1 and type=6 order by cast(fieldname as varchar)"
        End If
        rs = C_EQ.RunSqlQueryReturn(strsql, 1)
        If rs.RecordCount > 0 Then
            Do While Not rs.EOF
                ListBox1.Items.Add(rs.Fields("fieldname").Value)
                ListBox3.Items.Add(rs.Fields("TagName").Value)
                rs.MoveNext()
            Loop
        End If
        rs.Close()
        rs1 = C_EQ.RunSqlQueryReturn("select fieldname,TagName from AccItemMultiConfig where list=2 and type=6 order by srno", 1)
        If rs1.RecordCount > 0 Then
            Do While Not rs1.EOF
                ListBox2.Items.Add(rs1.Fields("fieldname").Value)
                ListBox4.Items.Add(rs1.Fields("TagName").Value)
                rs1.MoveNext()
            Loop
        End If
        rs1.Close()
    End Sub
    ''' <summary>
    ''' Moves the selected available field to the end of the selected list.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRight.Click
        If ListBox1.SelectedItem = Nothing Then
            Exit Sub
        End If
        Dim SelectedRow As Int32
        SelectedRow = ListBox1.SelectedIndex
        ' Selecting the same index in ListBox3 makes its SelectedItem the TagName paired with the
        ' chosen fieldname, so both halves of the pair move together.
        ListBox3.SelectedIndex = SelectedRow
        ListBox2.Items.Add(ListBox1.SelectedItem)
        ListBox4.Items.Add(ListBox3.SelectedItem)
        ListBox3.Items.Remove(ListBox3.SelectedItem)
        ListBox1.Items.Remove(ListBox1.SelectedItem)
    End Sub
    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The button is disabled while the updates run, and the form closes afterwards.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click
        CmdSave.Enabled = False
        Dim I As Int32
        For I = 0 To ListBox3.Items.Count - 1
            ' A row's position becomes its SrNo, counted from 1. For example, the third TagName in
            ' ListBox3 gets SrNo 3 and List 1. Quotes in the TagName are doubled so they stay
            ' inside the SQL literal.
            C_EQ.RunSqlQueryExecute("Update AccItemMultiConfig set [SrNo]=" & I + 1 & " ,[List]= 1 where TagName like '" & Replace(ListBox3.Items(I).ToString, "'", "''") & "' and type=" & Mastertype & " ", 1, 0, "")
        Next
        Dim J As Int32
        For J = 0 To ListBox4.Items.Count - 1
            ' Selected rows are numbered in the same way with List 2, so a later load of list 2
            ' ordered by srno shows them in this order.
            C_EQ.RunSqlQueryExecute("Update AccItemMultiConfig set [SrNo]=" & J + 1 & " ,[List]= 2 where TagName like '" & Replace(ListBox4.Items(J).ToString, "'", "''") & "' and type=" & Mastertype & " ", 1, 0, "")
        Next
        CmdSave.Enabled = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reverse of the right move: the selected pair goes back to the end of the available lists,
    ''' again keeping ListBox4 on the same index as ListBox2.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLeft.Click
        If ListBox2.SelectedItem = Nothing Then
            Exit Sub
        End If
        Dim SelectedRow As Int32
        SelectedRow = ListBox2.SelectedIndex
        ListBox4.SelectedIndex = SelectedRow
        ListBox1.Items.Add(ListBox2.SelectedItem)
        ListBox3.Items.Add(ListBox4.SelectedItem)
        ListBox2.Items.Remove(ListBox2.SelectedItem)
        ListBox4.Items.Remove(ListBox4.SelectedItem)
    End Sub
    ''' <summary>
    ''' Moves the selected row up one place in both selected boxes. Index 0 is skipped because it
    ''' cannot go higher.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ListBox2.SelectedItem = Nothing Then Exit Sub
        If (ListBox2.SelectedIndex > 0) Then
            ListBox4.SelectedIndex = ListBox2.SelectedIndex
            Dim CurrentrowIndex1 As Int32 = ListBox2.SelectedIndex - 1
            Dim CurrentrowIndex2 As Int32 = ListBox4.SelectedIndex - 1
            ' A copy is inserted one slot above, the entry at the selected index is removed, and
            ' the selection then follows the row to its new slot.
            ListBox2.Items.Insert(CurrentrowIndex1, ListBox2.SelectedItem)
            ListBox4.Items.Insert(CurrentrowIndex2, ListBox4.SelectedItem)
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
            ListBox4.Items.RemoveAt(ListBox4.SelectedIndex)
            ListBox2.SelectedIndex = CurrentrowIndex1
            ListBox4.SelectedIndex = CurrentrowIndex2
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected row down one place. The last row is skipped.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If ListBox2.SelectedItem = Nothing Then Exit Sub
        If ListBox2.SelectedIndex < (ListBox2.Items.Count - 1) Then
            ListBox4.SelectedIndex = ListBox2.SelectedIndex
            ' The copy is inserted at index+2, just after the next row, because the original still
            ' sits above it. For example, with the row at 1 in a list of four, the copy goes in at
            ' 3, the original at 1 is removed, and the copy ends at 2, which is why the new
            ' selection is CurrentrowIndex1 - 1.
            Dim CurrentrowIndex1 As Int32 = ListBox2.SelectedIndex + 2
            Dim CurrentrowIndex2 As Int32 = ListBox4.SelectedIndex + 2
            ListBox2.Items.Insert(CurrentrowIndex1, ListBox2.SelectedItem)
            ListBox4.Items.Insert(CurrentrowIndex2, ListBox4.SelectedItem)
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
            ListBox4.Items.RemoveAt(ListBox4.SelectedIndex)
            ListBox2.SelectedIndex = CurrentrowIndex1 - 1
            ListBox4.SelectedIndex = CurrentrowIndex2 - 1
        End If
    End Sub
    ''' <summary>
    ''' Appends every available pair, in order, to the end of the selected lists and then empties
    ''' the available lists. Items are copied as strings.
    ''' </summary>
    Private Sub CmdRightAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdRightAll.Click
        Dim I As Int32

        For I = 0 To ListBox1.Items.Count - 1
            ListBox2.Items.Add(ListBox1.Items(I).ToString)
            ListBox4.Items.Add(ListBox3.Items(I).ToString)
        Next I
        ListBox1.Items.Clear()
        ListBox3.Items.Clear()
    End Sub
    ''' <summary>
    ''' Returns every selected pair to the end of the available lists and empties the selected
    ''' lists.
    ''' </summary>
    Private Sub CmdLeftAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLeftAll.Click
        Dim I As Int32

        For I = 0 To ListBox2.Items.Count - 1
            ListBox1.Items.Add(ListBox2.Items(I).ToString)
            ListBox3.Items.Add(ListBox4.Items(I).ToString)
        Next I
        ListBox2.Items.Clear()
        ListBox4.Items.Clear()

    End Sub
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Dim SelectedRow As Int32
        ' While ListBox1 is visible, Up and Down move its selection within bounds. When it is
        ' hidden, the keys move focus backward or forward with SendKeys instead.
        If e.KeyCode = Keys.Up And ListBox1.Visible = True Then
            If ListBox1.SelectedIndex > 0 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex - 1
            End If
        ElseIf e.KeyCode = Keys.Up And ListBox1.Visible = False Then
            System.Windows.Forms.SendKeys.Send("+{TAB}")
            e.Handled = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Down And ListBox1.Visible = True Then
            If ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then
                ListBox1.SelectedIndex = ListBox1.SelectedIndex + 1
            End If
        ElseIf e.KeyCode = Keys.Down And ListBox1.Visible = False Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
        ' Enter moves the highlighted available field across, exactly as the right-arrow button
        ' does.
        If e.KeyCode = Keys.Enter Then
            If ListBox1.SelectedItem = Nothing Then
                Exit Sub
            End If
            SelectedRow = ListBox1.SelectedIndex
            ListBox3.SelectedIndex = SelectedRow
            ListBox2.Items.Add(ListBox1.SelectedItem)
            ListBox4.Items.Add(ListBox3.SelectedItem)
            ListBox3.Items.Remove(ListBox3.SelectedItem)
            ListBox1.Items.Remove(ListBox1.SelectedItem)
        End If
    End Sub
    ''' <summary>
    ''' Incremental search: each typed character is accepted only if the text plus that character is
    ''' still a prefix of some ListBox1 entry (FindString), and the first such entry is selected.
    ''' </summary>
    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter is ignored here because KeyDown already handles it.
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' With the caret at the start, the old text is cleared, so typing begins a fresh search.
        If txtSearch.SelectionStart = 0 Then
            txtSearch.Text = ""
        End If
        If e.KeyChar <> vbBack Then
            Dim idx As Int32 = ListBox1.FindString(txtSearch.Text & e.KeyChar)
            If (idx = ListBox.NoMatches) Then
                ' Replacing the character with Chr(0) drops it. For example, with entries
                ' "Address" and "Area" and text "A", typing "z" finds no match and nothing is
                ' added.
                e.KeyChar = Chr(0)
            Else
                ListBox1.SelectedIndex = idx
            End If
        Else
            ' Works out what the text will be after the backspace: the selected range is removed,
            ' or else the character before the caret. The list is then searched for that text. A
            ' miss gives NoMatches (-1), which clears the selection.
            Dim s As String = txtSearch.Text
            If txtSearch.SelectionLength > 0 Then
                s = s.Remove(txtSearch.SelectionStart, txtSearch.SelectionLength)
            ElseIf txtSearch.SelectionStart > 0 Then
                s = s.Remove(txtSearch.SelectionStart - 1, 1)
            End If
            ListBox1.SelectedIndex = ListBox1.FindString(s)
        End If
    End Sub
End Class
