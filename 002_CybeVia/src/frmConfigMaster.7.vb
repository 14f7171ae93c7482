' Builds footer text for account or item print layouts by letting the user pick field names from a
' list and insert them at the caret. A Y/other value in KpTextBox2 or KpTextBox9 shows or hides
' the editing box txtBottomAcc or TextBox1. The Alt + F shortcut fills ListDefault from
' PrintCategory for the current tab. Double-click or Enter then passes the chosen field to
' PrintFldAvlable, which edits the box. Both LoadDefault and PrintFldAvlable pick the box by the
' selected tab's caption together with that box being visible.
Partial Public Class frmConfigMaster
    Inherits System.Windows.Forms.Form

    Private Sub KpTextBox2_Load(sender As Object, e As EventArgs) Handles KpTextBox2.Load

    End Sub

    Private Sub KpTextBox2_Text_Change(sender As Object, e As EventArgs) Handles KpTextBox2.Text_Change
        ' AccountConfigInfo_Enable is set on every text change, before and regardless of the Y
        ' test.
        AccountConfigInfo_Enable = True
        ' Only an exact uppercase "Y" shows the box; "y", blank or any other text hides it.
        If KpTextBox2.TextBox1.Text = "Y" Then
            txtBottomAcc.Visible = True
        Else
            txtBottomAcc.Visible = False
        End If
    End Sub

    Private Sub KpTextBox9_Load(sender As Object, e As EventArgs) Handles KpTextBox9.Load

    End Sub

    Private Sub KpTextBox9_Text_Change(sender As Object, e As EventArgs) Handles KpTextBox9.Text_Change
        If KpTextBox9.TextBox1.Text = "Y" Then
            TextBox1.Visible = True
        Else
            TextBox1.Visible = False
        End If
    End Sub

    Sub LoadDefault()
        ' Clearing first keeps repeated Alt + F presses from stacking duplicate entries, and
        ' leaves the list empty when neither tab branch matches.
        ListDefault.Items.Clear()
        Dim i As Integer
        i = 0
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim AssemblyRecordset As New ADODB.Recordset
        AssemblyRecordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        If rs.State = 1 Then rs.Close()
        ' If the tab caption matches but its editing box is hidden, no branch runs and the list is
        ' not shown.
        If TabControl1.SelectedTab.Text = "Account" And txtBottomAcc.Visible = True Then

            ListDefault.Visible = True
            ListDefault.BringToFront()
            ListDefault.Focus()

            ' Grouping by FieldName lists each field name once even when PrintCategory holds
            ' several rows for it.
            rs.Open("select FieldName from PrintCategory where title='Party_Master' group by FieldName", KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF
                ListDefault.Items.Add(rs("FieldName").Value)
                i = i + 1
                rs.MoveNext()
            Loop
            ListDefault.Focus()
        ElseIf TabControl1.SelectedTab.Text = "Item" And TextBox1.Visible = True Then

            ListDefault.Visible = True
            ListDefault.BringToFront()
            ListDefault.Focus()

            rs.Open("select FieldName from PrintCategory where title='Item_Master'   group by FieldName", KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF
                ListDefault.Items.Add(rs("FieldName").Value)
                i = i + 1
                rs.MoveNext()
            Loop
            ListDefault.Focus()
        End If
        If rs.State = 1 Then rs.Close()
    End Sub
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' Only this exact shortcut caption opens the field list; sender is read late-bound.
        If sender.text = "Alt + F - Flds Avail" Then
            LoadDefault()

        End If

    End Sub

    Private Sub ListDefault_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ListDefault_DoubleClick(sender As Object, e As EventArgs) Handles ListDefault.DoubleClick
        If ListDefault.SelectedItem Is Nothing Then Exit Sub
        ' The name is wrapped as a token, so a selected "Name" inserts "{Name,15,L}".
        PrintFldAvlable("{" & ListDefault.SelectedItem.ToString & ",15,L}")
    End Sub

    Private Sub ListDefault_KeyDown(sender As Object, e As KeyEventArgs) Handles ListDefault.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' An empty string makes PrintFldAvlable only return focus and caret to the editing
            ' box, leaving the list visible.
            PrintFldAvlable("")
        End If


        If e.KeyCode = Keys.Enter AndAlso ListDefault.SelectedItem IsNot Nothing Then
            ' Enter inserts whatever MasterPrintFld2DefaultValue returns; an empty result behaves
            ' like Escape.
            PrintFldAvlable(C_MS.MasterPrintFld2DefaultValue(ListDefault.SelectedItem.ToString))
        End If
    End Sub

    ''' <summary>
    ''' Inserts SelectedFeild into the active editing box at its caret and places the caret just
    ''' after it, or with an empty string only refocuses the box.
    ''' </summary>
    Private Sub PrintFldAvlable(ByVal SelectedFeild As String)
        Dim curpos As Integer
        If SelectedFeild = "" Then
            If TabControl1.SelectedTab.Text = "Account" And txtBottomAcc.Visible = True Then

                ' The caret is read before Focus and written back after it, so the box keeps the
                ' same insertion point.
                curpos = txtBottomAcc.SelectionStart
                txtBottomAcc.Focus()
                txtBottomAcc.SelectionStart = curpos
                txtBottomAcc.SelectionLength = 0
                txtBottomAcc.ScrollToCaret()
            ElseIf TabControl1.SelectedTab.Text = "Item" And TextBox1.Visible = True Then

                curpos = TextBox1.SelectionStart
                TextBox1.Focus()

                TextBox1.SelectionStart = curpos
                TextBox1.SelectionLength = 0
                TextBox1.ScrollToCaret()
            End If

        Else
            If TabControl1.SelectedTab.Text = "Account" And txtBottomAcc.Visible = True Then

                ' Assigning Text below resets the caret, so its position must be saved first.
                curpos = txtBottomAcc.SelectionStart 'add the strings at where we left the cursor while adding at the end

                ' Text is inserted at the caret and any selected text is kept, not replaced.
                txtBottomAcc.Text = txtBottomAcc.Text.Insert(txtBottomAcc.SelectionStart, SelectedFeild)

                txtBottomAcc.Focus()

                ' With "AB", caret 1 and "{X,15,L}", the text becomes "A{X,15,L}B" and the caret
                ' moves to 1 + 8 = 9.
                curpos = curpos + Len(SelectedFeild)

                txtBottomAcc.SelectionStart = curpos

                txtBottomAcc.SelectionLength = 0

                txtBottomAcc.ScrollToCaret()


            ElseIf TabControl1.SelectedTab.Text = "Item" And TextBox1.Visible = True Then

                curpos = TextBox1.SelectionStart 'add the strings at where we left the cursor while adding at the end

                TextBox1.Text = TextBox1.Text.Insert(TextBox1.SelectionStart, SelectedFeild)

                TextBox1.Focus()

                curpos = curpos + Len(SelectedFeild)

                TextBox1.SelectionStart = curpos

                TextBox1.SelectionLength = 0

                TextBox1.ScrollToCaret()
            End If
            ' The list is hidden after any non-empty insertion request, even when neither box
            ' matched and nothing was inserted.
            ListDefault.Visible = False
        End If
    End Sub

    Private Sub txtEnable_Load(sender As Object, e As EventArgs) Handles txtEnable.Load

    End Sub


    Private Sub KpTextBox1_Load(sender As Object, e As EventArgs) Handles KpTextBox1.Load

    End Sub

    Private Sub KpTextBox11_Load(sender As Object, e As EventArgs) Handles KpTextBox11.Load

    End Sub

    Private Sub KpTextBox10_Load(sender As Object, e As EventArgs) Handles KpTextBox10.Load

    End Sub
End Class
