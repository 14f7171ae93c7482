''' <summary>
''' A picker form that lists user names whose SuperUser value is 0 in a checked list. On load it
''' checks the users whose codes are in the shared TempSelectedUserCode. On confirm, by Button1 or
''' F2, it writes the checked names and codes back to TempSelectedUser and TempSelectedUserCode.
''' Both strings are semicolon-separated and begin with an entry for code 0.
''' </summary>
Public Class frmSelectUser

    ''' <summary>
    ''' Set after the first activation, so focus moves to Button1 only once and not each time the
    ''' form is reactivated.
    ''' </summary>
    Private Firstactive As Boolean

    Private Sub frmSelectUser_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Firstactive = True Then Exit Sub
        Button1.Focus()
        Firstactive = True
    End Sub

    Private Sub frmSelectUser_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 confirms the selection just as clicking Button1 does.
        If e.KeyCode = Keys.F2 Then Button1_Click(sender, e)
    End Sub

    Private Sub frmSelectUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CheckedListBox1.Items.Clear()
        Dim RcSelect As ADODB.Recordset
        Dim sql As String
        Dim tmp As String

        sql = "select name,SuperUser from usercontrol where SuperUser = 0 "

        RcSelect = New ADODB.Recordset
        CheckedListBox1.Items.Clear()
        RcSelect = C_EQ.RunSqlQueryReturn(sql, 0)

        While RcSelect.EOF = False
            CheckedListBox1.Items.Add(RcSelect.Fields("name").Value)
            If RcSelect.Fields("SuperUser").Value = -1 Then
                CheckedListBox1.SetItemChecked(CheckedListBox1.Items.IndexOf(RcSelect.Fields("name").Value), True)
            ElseIf RcSelect.Fields("SuperUser").Value = 1 Then
                CheckedListBox1.SetItemChecked(CheckedListBox1.Items.IndexOf(RcSelect.Fields("name").Value), True)
            End If
            RcSelect.MoveNext()
        End While

        If Len(Trim(TempSelectedUserCode)) > 0 Then
            Dim TempArr As Object = Split(TempSelectedUserCode, ";")
            ' The loop skips index 0 (the leading code 0 entry) and the empty last element left by
            ' the trailing semicolon; "0;5;7;" gives codes 5 and 7.
            For i As Integer = 1 To UBound(TempArr) - 1
                tmp = C_MS.UserCode2Name(CLng(TempArr(i)))
                CheckedListBox1.SetItemChecked(CheckedListBox1.Items.IndexOf(tmp), True)
            Next
        End If

        Button1.Focus()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim tmp As String
        Dim tmpCode As String
        Dim s As Object
        ' Entry 0 comes first in both strings to match the layout the load loop expects.
        tmp = C_MS.UserCode2Name(0) & ";"
        tmpCode = 0 & ";"

        Button1.Enabled = False
        For Each s In Me.CheckedListBox1.CheckedItems
            tmp = tmp & s.ToString() & ";"
            tmpCode = tmpCode & C_MS.UserName2Code(s.ToString) & ";"
        Next

        TempSelectedUser = tmp
        TempSelectedUserCode = tmpCode
        Button1.Enabled = True
        Me.Close()
    End Sub
End Class
