''' <summary>
''' Lets the user pick a price category for a voucher and reports which one was chosen. Load reads
''' one Configuration2 row and fills two lists with the same category names, picking the field block
''' from SalePurType, so callers set SalePurType and ItemMultiPriceLst before showing the form. The
''' first activation selects entry ItemMultiPriceLst in txtFindIDPostion and copies its text into
''' txtPriceCate. After that, edits in txtPriceCate are mirrored into txtFindIDPostion by text.
''' Saving (button or F2) stores the matching index in SaveItemMultiPriceLst, sets YesNoClick to 1
''' and closes.
''' </summary>
Public Class frmVchMultiPriceLst
    Public SalePurType As Integer
    ''' <summary>
    ''' Index in txtFindIDPostion to preselect when the form first activates; negative values are
    ''' treated as 0.
    ''' </summary>
    Public ItemMultiPriceLst As Integer
    ''' <summary>
    ''' Becomes True after the first activation, so later activations keep the user's choice and
    ''' text mirroring only starts then.
    ''' </summary>
    Public FirstTimeActive As Boolean
    ''' <summary>
    ''' Output for the caller, read from txtFindIDPostion's SelectedIndex at save time.
    ''' </summary>
    Public SaveItemMultiPriceLst As Integer
    Public MIMRType As String

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmVchMultiPriceLst_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Setup runs once per form instance.
        If FirstTimeActive = True Then
            Exit Sub
        End If
        If txtPriceCate.ListBox1.Visible = True Then
            txtPriceCate.Height = 98
        End If
        ' A negative index falls back to the first entry, e.g. -1 becomes 0.
        If ItemMultiPriceLst < 0 Then
            ItemMultiPriceLst = 0
            ' Selecting index 0 in an empty ListBox would throw, so the index is only set when
            ' items exist.
            If txtFindIDPostion.ListBox1.Items.Count > 0 Then
                txtFindIDPostion.ListBox1.SelectedIndex = ItemMultiPriceLst
            End If
            txtPriceCate.TextBox1.Text = txtFindIDPostion.ListBox1.Text
            txtPriceCate.ListBox1.Text = txtFindIDPostion.ListBox1.Text
        Else

            If txtFindIDPostion.ListBox1.Items.Count > 0 Then
                txtFindIDPostion.ListBox1.SelectedIndex = ItemMultiPriceLst
            End If
            txtPriceCate.TextBox1.Text = txtFindIDPostion.ListBox1.Text
            txtPriceCate.ListBox1.Text = txtFindIDPostion.ListBox1.Text
        End If
        txtPriceCate.ListBox1.Visible = False
        ' Collapses the control to its single-line height with the list hidden.
        txtPriceCate.Height = 24
        txtPriceCate.ListBox1.Sorted = True
        CompInfo.EnterKey_GridList = False

        FirstTimeActive = True
    End Sub

    Private Sub frmVchMultiPriceLst_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Setting ListBox.Text selects the item with that text, so the index read below matches
        ' the category shown in txtPriceCate.
        txtFindIDPostion.ListBox1.Text = txtPriceCate.ListBox1.Text
        txtFindIDPostion.TextBox1.Text = txtFindIDPostion.ListBox1.Text
        SaveItemMultiPriceLst = txtFindIDPostion.ListBox1.SelectedIndex
        ' Escape and lblClose close without touching YesNoClick, so the caller can tell a save
        ' from a cancel.
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub frmVchMultiPriceLst_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim AdoConfig As New Adodb.Recordset
        AdoConfig.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        AdoConfig = C_EQ.RunSqlQueryReturn("SELECT * FROM Configuration2 where Mastercode = 6 and mastertype = 5 ")
        Dim nVariableNo As Integer = 1
        Dim i As Integer = 0

        txtPriceCate.ListBox1.Items.Clear()
        txtFindIDPostion.ListBox1.Items.Clear()
        ' These type codes read the count from V2 and names from T1 onward; the next group reads
        ' V4 and T26 onward (offset 25). Any other type leaves both lists empty.
        If SalePurType = 12 Or SalePurType = 26 Or SalePurType = 9 Or SalePurType = 3 Or SalePurType = 11 Then
            If AdoConfig.RecordCount > 0 Then
                nVariableNo = AdoConfig.Fields("V2").Value
                ' Runs count plus one times, e.g. V2 = 3 reads T1 to T4; blank names are skipped.
                For i = 1 To nVariableNo + 1
                    If Len(AdoConfig.Fields("T" & i).Value) > 0 Then
                        txtFindIDPostion.ListBox1.Items.Add(AdoConfig.Fields("T" & i).Value)
                        txtPriceCate.ListBox1.Items.Add(AdoConfig.Fields("T" & i).Value)
                    End If
                Next
            End If
        ElseIf SalePurType = 13 Or SalePurType = 27 Or SalePurType = 2 Or SalePurType = 10 Or SalePurType = 4 Then
            If AdoConfig.RecordCount > 0 Then
                nVariableNo = AdoConfig.Fields("V4").Value
                For i = 1 To nVariableNo + 1
                    If Len(AdoConfig.Fields("T" & i + 25).Value) > 0 Then
                        txtFindIDPostion.ListBox1.Items.Add(AdoConfig.Fields("T" & i + 25).Value)
                        txtPriceCate.ListBox1.Items.Add(AdoConfig.Fields("T" & i + 25).Value)
                    End If
                Next
            End If
        End If
        ' Only txtPriceCate is sorted, so the two lists can differ in order and are linked by
        ' text, not by index.
        txtPriceCate.ListBox1.Sorted = True
    End Sub

    Private Sub txtPriceCate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceCate.Load

    End Sub

    Private Sub txtPriceCate_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceCate.Text_Change
        ' Text changes raised during Load and the first activation are ignored until
        ' FirstTimeActive is set.
        If FirstTimeActive = False Then
            Exit Sub
        End If
        txtFindIDPostion.ListBox1.Text = txtPriceCate.ListBox1.Text
        txtFindIDPostion.TextBox1.Text = txtFindIDPostion.ListBox1.Text
    End Sub

    Private Sub frmVchMultiPriceLst_RightToLeftChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.RightToLeftChanged

    End Sub
End Class
