''' <summary>
''' Clears bill-by-bill opening references for all accounts, one account, or every account under a
''' group, with a caller-set ActionType choosing the mode. Load lays out the screen, sets the title
''' from ActionType and seeds the range list with All, One and Group. The range text then decides
''' which name selector is shown. Saving, by button or F2, acts only when ActionType is 1: it asks
''' for confirmation and then runs ClearRecord. ClearRecord deletes MasterOpening rows for the
''' chosen range, using getAccGrp to gather the group's code list.
''' </summary>
Public Class FrmRefManagement
    ''' <summary>
    ''' The caller must set this before the form loads, because Load reads it to pick the title;
    ''' only 1 and 2 are recognised.
    ''' </summary>
    Public ActionType As Integer

    Private Sub FrmRefManagement_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            e.Handled = True
        End If
        If e.KeyCode = Keys.F2 Then
            ' F2 runs the same handler as the save button, with the KeyEventArgs passed on as
            ' plain EventArgs.
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub FrmRefManagement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The size comes from the screen size stored in CompInfo, less 112 pixels of height, with
        ' the form placed 22 pixels from the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)


        If ActionType = 1 Then
            KpBackScreen1.lblTitle.Text = "Clear Bill By Bill References"
        End If
        If ActionType = 2 Then
            KpBackScreen1.lblTitle.Text = "Auto Adjust Bill By Bill References"
        End If
        KpListAccountRange.ListBox1.Items.Add("All")
        KpListAccountRange.ListBox1.Items.Add("One")
        KpListAccountRange.ListBox1.Items.Add("Group")
        ' Selecting index 0 and copying its text into the box makes "All" the starting range.
        KpListAccountRange.ListBox1.SelectedIndex = 0
        KpListAccountRange.TextBox1.Text = KpListAccountRange.ListBox1.Text
    End Sub

    Private Sub KpListAccountRange_Text_Change(sender As Object, e As EventArgs) Handles KpListAccountRange.Text_Change
        ' Any text other than the three range values leaves the labels and selectors as they were.
        If KpListAccountRange.TextBox1.Text = "One" Then
            Label4.Enabled = True
            KpListBoxAccountName.Visible = True
            Label5.Enabled = False
            KpListAccountGroup.Visible = False
        ElseIf KpListAccountRange.TextBox1.Text = "Group" Then
            Label4.Enabled = False
            KpListBoxAccountName.Visible = False
            Label5.Enabled = True
            KpListAccountGroup.Visible = True
        ElseIf KpListAccountRange.TextBox1.Text = "All" Then
            Label4.Enabled = False
            KpListBoxAccountName.Visible = False
            Label5.Enabled = False
            KpListAccountGroup.Visible = False
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If ActionType = 1 Then
            ' YesNoClick is reset first, so a value still at 0 after the dialog closes counts as a
            ' refusal, and 27 is refused as well.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.delete
            frmMsgYesNo.lblTitle.Text = "Delete BBB ?"
            frmMsgYesNo.lblMsg.Text = "Delete Bill By Bill Reference .Do you want to continue ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance after each use means the next reference to the dialog
            ' builds a fresh one.
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                Exit Sub
            End If

            ClearRecord()
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Reference Cleared"
            frmMsgOk.lblMsg.Text = "Reference Cleared Successfully."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpListAccountRange.Focus()
        End If
    End Sub

    Sub ClearRecord()
        Dim tempQ As String = ""
        ' For text other than the three ranges, tempQ stays empty and is still passed to the
        ' executor.
        If KpListAccountRange.TextBox1.Text = "One" Then
            ' The looked-up code is joined into the SQL without quotes, so the lookup has to
            ' return a numeric code.
            tempQ = "Delete from  MasterOpening where MasterCode = " & C_MS.MasterName2Code(KpListBoxAccountName.TextBox1.Text, 2, 0) & ""
        ElseIf KpListAccountRange.TextBox1.Text = "Group" Then
            ' The inner select matches master1 rows whose parentgrp is any code in getAccGrp's
            ' list, and that list always ends in -1.
            tempQ = "Delete from  MasterOpening where MasterCode in (select code from master1 where parentgrp in ( " & getAccGrp(KpListAccountGroup.TextBox1.Text) & "))"
        ElseIf KpListAccountRange.TextBox1.Text = "All" Then
            tempQ = "Delete from  MasterOpening"
        End If
        C_EQ.RunSqlQueryExecute(tempQ, 1, 0, "")
        ' The delete has already run by this point; the 50 steps only animate the bar, from 2 up
        ' to 100 percent.
        For i = 1 To 50
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = i * 2
            Application.DoEvents()
            Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Visible = False
    End Sub


    Function getAccGrp(tempGrpName As String) As String
        getAccGrp = ""
        Dim tempGrp As String = C_MS.MasterName2Code(tempGrpName, 1, 0)
        ' The list starts with the group's own code, so accounts placed directly under it are
        ' included.
        Dim searchgrp As String = C_MS.MasterName2Code(tempGrpName, 1, 0) & " , "
        Dim rsTemp As ADODB.Recordset
        ' Each of the 20 passes reads the children of tempGrp. tempGrp is then replaced by all
        ' children read, so the next pass starts one level lower.
        For i = 0 To 19
            Dim nextGrp As String = ""
            rsTemp = New ADODB.Recordset
            Dim tempQ As String = "select code from master1 where " & _
                    " mastertype=1 and parentgrp in(" & tempGrp & " )"
            rsTemp = C_EQ.RunSqlQueryReturn(tempQ, 1)
            If rsTemp.RecordCount <> 0 Then
                ' Each child found also has its children and grandchildren queried directly, and
                ' those codes are appended before the child itself.
                While Not rsTemp.EOF
                    nextGrp = nextGrp & rsTemp.Fields("Code").Value & ", "
                    Dim rsTemp1 As ADODB.Recordset
                    rsTemp1 = New ADODB.Recordset
                    Dim tempQ1 As String = "select code from master1 where " & _
                    " mastertype=1 and parentgrp in(" & rsTemp.Fields("Code").Value & " )"
                    rsTemp1 = C_EQ.RunSqlQueryReturn(tempQ1, 1)
                    If rsTemp1.RecordCount > 0 Then
                        While Not rsTemp1.EOF
                            searchgrp = searchgrp & rsTemp1.Fields("Code").Value & ", "

                            Dim rsTemp2 As ADODB.Recordset = New ADODB.Recordset
                            Dim tempQ2 As String = "select code from master1 where " & _
                            " mastertype=1 and parentgrp in(" & rsTemp1.Fields("Code").Value & " )"
                            rsTemp2 = C_EQ.RunSqlQueryReturn(tempQ2, 1)
                            If rsTemp2.RecordCount > 0 Then
                                While Not rsTemp2.EOF
                                    searchgrp = searchgrp & rsTemp2.Fields("Code").Value & ", "
                                    rsTemp2.MoveNext()
                                End While
                            End If

                            rsTemp1.MoveNext()
                        End While
                    End If
                    searchgrp = searchgrp & rsTemp.Fields("Code").Value & ", "
                    rsTemp.MoveNext()
                End While
                ' Appending -1 closes the trailing comma so the IN list stays valid; when a pass
                ' finds no children, tempGrp is unchanged and the next pass repeats the same
                ' query.
                tempGrp = nextGrp & "-1"
            End If
        Next
        ' Example: group 5 with child 7, whose child is 9. Pass 0 gives "5 , 9, 7, " and tempGrp
        ' "7, -1". Pass 1 adds "9, ". The result is "5 , 9, 7, 9, -1", and the repeated code does
        ' no harm inside IN.
        getAccGrp = (searchgrp & "-1")
        Return getAccGrp
    End Function
End Class
