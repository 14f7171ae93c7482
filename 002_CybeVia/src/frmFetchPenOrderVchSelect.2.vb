' A picker dialog that lists distinct values from the tempPendingRefDet table in a checked list
' and returns the ticked ones to its caller as a comma-separated SQL list in the shared
' TempPendOrderSelective. The shared txtPreFilterType sets the title, chooses which column is
' listed and decides how the chosen values are written out. Loading the form and clearing the
' filter both empty TempPendOrderSelective and rebuild the list through LoadTrackingid, so closing
' without saving leaves it empty. Saving fills it and closes the form. The filter button narrows
' the list by a substring match on t1, and the select-all button toggles every tick.
Partial Public Class frmFetchPenOrderVchSelect
    Inherits System.Windows.Forms.Form

    Private Sub frmFetchPenOrderVchSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 runs the same path as the save button, so the shortcut also writes
        ' TempPendOrderSelective and closes the form.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
    Private Sub frmFetchPenOrderVchSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbfltr.Enabled = False
        fltrvalue.Visible = False
        btnFltr.Visible = False
        fltrvalue.TextBox1.Text = ""

        ' Cleared up front so a caller sees an empty selection when the form is dismissed by
        ' Escape or the close label.
        TempPendOrderSelective = ""
        If txtPreFilterType = "Tracking ID" Then
            lblTitle.Text = "Select Tracking ID"
        ElseIf txtPreFilterType = "Open Job Card No" Then
            lblTitle.Text = "Select Job Card No"
        ElseIf txtPreFilterType = "Ref No" Then
            lblTitle.Text = "Select Ref No"
        ElseIf txtPreFilterType = "Item Name" Then
            lblTitle.Text = "Select Item Name"
        End If

        LoadTrackingid()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim tmpwhere As String = ""
        Dim chkitem As Object
        cmdSave.Enabled = False
        TempPendOrderSelective = ""
        If txtPreFilterType = "Tracking ID" Then
            ' The list starts with the placeholder '-1' so it is never empty, even with nothing
            ' ticked. Ticking A and O'B gives '-1','A','O''B', with each single quote doubled for
            ' the SQL literal.
            tmpwhere = "'-1'"
            For Each chkitem In CheckedListBox1.CheckedItems
                tmpwhere = tmpwhere & ",'" & Replace(chkitem.ToString, "'", "''") & "'"
            Next
        ElseIf txtPreFilterType = "Open Job Card No" Then
            tmpwhere = "'-1'"
            For Each chkitem In CheckedListBox1.CheckedItems
                tmpwhere = tmpwhere & ",'" & Replace(chkitem.ToString, "'", "''") & "'"
            Next
        ElseIf txtPreFilterType = "Ref No" Then
            tmpwhere = "'-1'"
            For Each chkitem In CheckedListBox1.CheckedItems
                tmpwhere = tmpwhere & ",'" & Replace(chkitem.ToString, "'", "''") & "'"
            Next
        ElseIf txtPreFilterType = "Item Name" Then
            ' Item names are turned into codes through C_MS.MasterName2Code and joined unquoted,
            ' for example -1,code,code. A filter type matching none of the branches leaves
            ' tmpwhere as an empty string.
            tmpwhere = "-1"
            For Each chkitem In CheckedListBox1.CheckedItems
                tmpwhere = tmpwhere & "," & C_MS.MasterName2Code(chkitem.ToString, 6, 0) & ""
            Next

        End If

        TempPendOrderSelective = tmpwhere

        cmdSave.Enabled = True
        Me.Close()
    End Sub

    Private Sub CmdSelectAll_Click(sender As Object, e As EventArgs) Handles CmdSelectAll.Click
        Dim i As Integer
        ' The caption is changed inside the loop, so with an empty list the caption does not
        ' toggle.
        If CmdSelectAll.Text = "Select All" Then
            For i = 0 To CheckedListBox1.Items.Count - 1
                CmdSelectAll.Text = "Unselect All"
                CheckedListBox1.SetItemChecked(i, True)
            Next i
        ElseIf CmdSelectAll.Text = "Unselect All" Then
            For i = 0 To CheckedListBox1.Items.Count - 1
                CmdSelectAll.Text = "Select All"
                CheckedListBox1.SetItemChecked(i, False)
            Next i
        End If
    End Sub

    Private Sub btnFltr_Click(sender As Object, e As EventArgs) Handles btnFltr.Click
        Dim Recordset As ADODB.Recordset
        Dim tmpsql As String
        Recordset = New ADODB.Recordset
        'Filter
        tmpsql = " Select t1 from tempPendingRefDet where t1 like '%" & Replace(fltrvalue.TextBox1.Text, "'", "''") & "%' order by t1"
        ' The query matches the typed text anywhere within t1, with its quotes doubled. It always
        ' searches t1, whatever the filter type is.
        Recordset = C_EQ.RunTmpSqlQueryReturn(tmpsql, 1)


        CheckedListBox1.Items.Clear()
        ' When nothing matches, the list stays empty, and the list's enabled state and the
        ' select-all button keep whatever they had before.
        If Recordset.RecordCount > 0 Then
            While Not Recordset.EOF
                CheckedListBox1.Items.Add(Recordset.Fields("t1").Value)
                Recordset.MoveNext()
            End While
            CheckedListBox1.Enabled = True
            CheckedListBox1.Focus()
            CmdSelectAll.Visible = True
        End If
        Recordset.Close()
    End Sub

    Private Sub btnfltrclr_Click(sender As Object, e As EventArgs) Handles btnfltrclr.Click
        lbfltr.Enabled = False
        fltrvalue.Visible = False
        btnFltr.Visible = False
        fltrvalue.TextBox1.Text = ""

        TempPendOrderSelective = ""
        If txtPreFilterType = "Tracking ID" Then
            lblTitle.Text = "Select Tracking ID"
        ElseIf txtPreFilterType = "Open Job Card No" Then
            lblTitle.Text = "Select Job Card No"
        ElseIf txtPreFilterType = "Ref No" Then
            lblTitle.Text = "Select Ref No"
        ElseIf txtPreFilterType = "Item Name" Then
            lblTitle.Text = "Select Item Name"
        End If

        ' Rebuilds the full unfiltered list and resets the select-all caption, just as loading the
        ' form does.
        LoadTrackingid()
    End Sub

    ' Lists the values of the pending references (tempPendingRefDet, filled by the pending order screen) to pick
    ' from: their reference numbers, item names, or else the t1 column the filter box searches.
    Private Sub LoadTrackingid()
        Dim Col As String = "t1"
        ' Tracking ID and Open Job Card No both list t1; only Ref No and Item Name pick another
        ' column.
        If txtPreFilterType = "Ref No" Then Col = "refno"
        If txtPreFilterType = "Item Name" Then Col = "itemname"
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("select distinct " & Col & " from tempPendingRefDet where " & Col & " is not null order by " & Col, 1)
        CheckedListBox1.Items.Clear()
        Do While Not Rs.EOF
            ' Appending "" turns a null field into an empty string, and empty values are skipped
            ' so blanks never become choices.
            If Len(Rs.Fields(Col).Value & "") > 0 Then CheckedListBox1.Items.Add(Rs.Fields(Col).Value & "")
            Rs.MoveNext()
        Loop
        Rs.Close()
        ' With no values, the list is disabled and select-all is hidden.
        CheckedListBox1.Enabled = CheckedListBox1.Items.Count > 0
        CmdSelectAll.Visible = CheckedListBox1.Items.Count > 0
        CmdSelectAll.Text = "Select All"
    End Sub
End Class
