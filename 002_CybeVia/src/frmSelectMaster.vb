''' <summary>
''' Picks masters of type tmpmastercode (2 accounts, 6 items) for a SELECTED range: all of them, or
''' one group's from txtGrpName. Ok keeps the ticked ones' codes in TempSelectedAccount or
''' TempSelectedItem as "-1,code,code,-10", a list an in () takes even with nothing ticked.
''' </summary>
Public Class frmSelectMaster
    Public tmpmastercode As Integer
    Public salepurc As Integer
    Dim prg As Integer

    Private Sub frmSelectMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        If tmpmastercode = 6 Then
            KpBackScreen1.lblTitle.Text = "Select Items"
            RadioButton1.Text = "All Items" : RadioButton2.Text = "Item Group"
            txtGrpName.ListLoadType = ListLoadType.ItemGrp
        Else
            KpBackScreen1.lblTitle.Text = "Select Accounts"
        End If
        CmdShowList_Click(sender, e)
    End Sub

    Private Sub frmSelectMaster_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then CmdOk_Click(sender, e)
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged
        txtGrpName.Visible = RadioButton2.Checked
    End Sub

    ''' <summary>
    ''' Lists every master of the type, or with the group chosen only those directly under it.
    ''' </summary>
    Private Sub CmdShowList_Click(sender As Object, e As EventArgs) Handles CmdShowList.Click
        Dim SQL1 As String = "select name from master1 where mastertype = ?"
        Dim Args As New List(Of Object) From {tmpmastercode}
        If RadioButton2.Checked = True Then SQL1 = SQL1 & " and parentgrp = ?" : Args.Add(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, tmpmastercode - 1, 0))
        CheckedListBox1.Items.Clear()
        Dim rsd As ADODB.Recordset = GlobalConstant.KP_Query(SQL1 & " order by name", 1, Args.ToArray())
        While rsd.EOF = False
            CheckedListBox1.Items.Add(rsd.Fields("name").Value)
            rsd.MoveNext()
        End While
    End Sub

    Private Sub CmdSelectAll_Click(sender As Object, e As EventArgs) Handles CmdSelectAll.Click
        For I As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(I, True)
        Next
    End Sub

    Private Sub CmdOk_Click(sender As Object, e As EventArgs) Handles CmdOk.Click
        Dim TempU As String = "-1,"
        For Each TempS As Object In CheckedListBox1.CheckedItems
            TempU = TempU & C_MS.MasterName2Code(TempS.ToString(), tmpmastercode, 0) & ","
        Next
        TempU = TempU & "-10"
        If tmpmastercode = 6 Then TempSelectedItem = TempU Else GlobalConstant.TempSelectedAccount = TempU
        Me.Close()
    End Sub

    Private Sub CmdQuit_Click(sender As Object, e As EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub
End Class
