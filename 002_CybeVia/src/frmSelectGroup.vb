' Lets the user tick master names of one mastertype and passes the chosen codes back through
' GlobalConstant.TempSelectedGroup. The caller sets mastertype before the form loads. Loading
' lists the names and re-ticks those whose codes are already in TempSelectedGroup. Confirming, by
' button or F2, rewrites that shared string and closes the form.
Imports ADODB
Imports System.Runtime.InteropServices
Public Class frmSelectGroup
    Dim Firstactive As Boolean
    Public mastertype As Long
    Private Sub frmSelectGroup_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Focus is set only on the first activation, so coming back to the form keeps the user's
        ' current control.
        If Firstactive = True Then Exit Sub
        CheckedListBox1.Focus()
        Firstactive = True
    End Sub

    Private Sub frmSelectGroup_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape = True Then Me.Close()
        If e.KeyCode = Keys.F2 = True Then Button1_Click(sender, e) : Exit Sub
    End Sub

    Private Sub frmSelectGroup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CheckedListBox1.Items.Clear()

        Dim SQL1 As String = "select name from master1 where mastertype=" & mastertype & " order by name "
        Dim rsd As New ADODB.Recordset
        Dim TempU As String
        Dim iD_Array As Object
        CheckedListBox1.Items.Clear()
        rsd = GlobalConstant.C_EQ.RunSqlQueryReturn(SQL1)
        While rsd.EOF = False
            CheckedListBox1.Items.Add(rsd.Fields("name").Value)
            rsd.MoveNext()
        End While
        TempU = ""
        If Len(Trim$(GlobalConstant.TempSelectedGroup)) > 0 Then
            iD_Array = Split(GlobalConstant.TempSelectedGroup, ",")
            ' Stops one element short, which skips the trailing -10 that Button1_Click appends;
            ' the leading -1 is looked up like any other code.
            For i = 0 To UBound(iD_Array) - 1
                TempU = GlobalConstant.C_MS.MasterCode2Name(iD_Array(i))
                If Len(Trim$(TempU)) > 0 Then CheckedListBox1.SetItemChecked(CheckedListBox1.Items.IndexOf(TempU), True)
            Next
        End If
        CheckedListBox1.Focus()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim TempU As String
        Dim TempS As Object
        ' The values -1 and -10 bracket the codes, so two ticked items with codes 5 and 9 give
        ' "-1,5,9,-10".
        TempU = "-1,"
        Button1.Enabled = False
        For Each TempS In Me.CheckedListBox1.CheckedItems
            TempU = TempU & GlobalConstant.C_MS.MasterName2Code(TempS.ToString(), mastertype, 0) & ","
        Next
        TempU = TempU & "-10"
        GlobalConstant.TempSelectedGroup = TempU
        Button1.Enabled = True
        Me.Close()
    End Sub
End Class
