Imports System.Data.SqlClient
Public Class frmTrackFinishGoodsLoad
    Public vchcode As Long
    Public Dated As Date
    Public RefCode As String
    Dim firstTimeActive As Boolean
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Stores the cursor's offset from the form's top-left corner, so the form keeps the same
        ' grip point while dragging. For example, with the cursor at X 500 and the form's Left at
        ' 420, mousex becomes 80.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' Only moves while the button is held on the title label. Continuing the example, moving
        ' the cursor to X 600 sets Left to 600 - 80 = 520.
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Ends the drag so later mouse movement over the title no longer moves the form.
        drag = False
    End Sub

    Private Sub frmTrackFinishGoodsLoad_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus. The flag makes the reference list
        ' load only on the first activation, so returning to the form does not reload it and lose
        ' the user's checked rows.
        If firstTimeActive = True Then Exit Sub
        firstTimeActive = True
        LoadFinishGoodsRef()

        ' The list and both buttons start disabled in the Load handler and are enabled only after
        ' the first load has run.
        MastList.Enabled = True
        Button1.Enabled = True
        Button2.Enabled = True
        ' TopItem is only used when the list has rows, so an empty result leaves nothing selected
        ' and focus where it was.
        If MastList.Items.Count > 0 Then
            MastList.TopItem.Selected = True
            MastList.Focus()
        End If
        Application.DoEvents()
    End Sub
    Private Sub frmTrackFinishGoodsLoad_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset to 0 before the dialog is shown. Closing the dialog without
            ' answering is therefore read as "No", and only a value of 1 counts as confirmation.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Dim sqlstr As String
                ' Quitting empties the entire tempTrackFinishGood table, not just rows for this
                ' form, before closing. This matches the other cancel paths, Button2 and lblClose.
                sqlstr = "delete from tempTrackFinishGood"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlstr, 1)
                Me.Close()
                ' Resets the shared flag so the next caller of frmMsgYesNo starts from "No".
                CompInfo.YesNoClick = 0
            End If
        ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            Button1_Click(sender, e)
        ElseIf e.KeyCode = Keys.F4 Then
            ' F4 shows only the first filter row. The second and third rows stay hidden until
            ' AndOrEnd or AndOrEnd3 is validated with "And" or "Or".
            lblf4fltr.Text = "Filters : "
            lbfltr.Visible = True
            listcol.Visible = True
            filterslst.Visible = True
            fltrvalue.Visible = True
            btnFltr.Visible = True
            btnfltrclr.Visible = True
            AndOrEnd.Visible = True
            listcol.ListBox1.Items.Clear()
            listcol2.ListBox1.Items.Clear()
            listcol3.ListBox1.Items.Clear()
            Dim colhd As ColumnHeader
            ' The column pickers are filled from MastList's current column headers. The chosen
            ' column text is therefore a header caption, which is passed as-is to the
            ' LoadFinishGoodsRef1/2/3 calls.
            For Each colhd In MastList.Columns
                listcol.ListBox1.Items.Add(colhd.Text)
                listcol2.ListBox1.Items.Add(colhd.Text)
                listcol3.ListBox1.Items.Add(colhd.Text)
            Next
            listcol.Focus()

            filterslst.ListBox1.Items.Clear()
            filterslst2.ListBox1.Items.Clear()
            filterslst3.ListBox1.Items.Clear()
            ' The same four condition names are offered in all three rows. btnFltr passes the
            ' chosen text straight through, so these strings must match what the load routines
            ' expect.
            filterslst.ListBox1.Items.Add("Containing")
            filterslst.ListBox1.Items.Add("Having")
            filterslst.ListBox1.Items.Add("Not Having")
            filterslst.ListBox1.Items.Add("Starting")
            filterslst2.ListBox1.Items.Add("Containing")
            filterslst2.ListBox1.Items.Add("Having")
            filterslst2.ListBox1.Items.Add("Not Having")
            filterslst2.ListBox1.Items.Add("Starting")
            filterslst3.ListBox1.Items.Add("Containing")
            filterslst3.ListBox1.Items.Add("Having")
            filterslst3.ListBox1.Items.Add("Not Having")
            filterslst3.ListBox1.Items.Add("Starting")

            AndOrEnd.ListBox1.Items.Clear()
            AndOrEnd3.ListBox1.Items.Clear()
            AndOrEnd.ListBox1.Items.Add("End")
            AndOrEnd.ListBox1.Items.Add("And")
            AndOrEnd.ListBox1.Items.Add("Or")
            ' Defaults both joiners to "End", which makes btnFltr apply a single condition unless
            ' the user changes them.
            AndOrEnd.ListBox1.Text = "End"
            AndOrEnd3.ListBox1.Items.Add("End")
            AndOrEnd3.ListBox1.Items.Add("And")
            AndOrEnd3.ListBox1.Items.Add("Or")
            AndOrEnd3.ListBox1.Text = "End"

        End If
    End Sub
    Private Sub frmTrackFinishGoodsLoad_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Clears the once-only guard used by the Activated handler, so the first activation after
        ' loading triggers the data load.
        firstTimeActive = False
        lblf4fltr.Text = "(Press F4 to apply filter on Reference List)"
        lbfltr.Visible = False
        listcol.Visible = False
        filterslst.Visible = False
        fltrvalue.Visible = False
        listcol2.Visible = False
        filterslst2.Visible = False
        fltrvalue2.Visible = False
        listcol3.Visible = False
        filterslst3.Visible = False
        fltrvalue3.Visible = False
        AndOrEnd.Visible = False
        AndOrEnd3.Visible = False
        btnFltr.Visible = False
        btnfltrclr.Visible = False
        ' The list and buttons stay disabled until Activated has loaded the data, which stops
        ' saving or closing against a list that is not yet filled.
        MastList.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
    End Sub
    ''' <summary>
    ''' These fields keep the last filter criteria read by btnFltr for up to three rows. When fewer
    ''' rows are in use, the unused fields keep whatever values they held before, but they are not
    ''' passed on.
    ''' </summary>
    Dim templstcol As String
    Public tempFormID As String
    Dim templstcol2 As String
    Dim templstcol3 As String
    Dim tempfltrcndtn As String
    Dim tempfltrcndtn2 As String
    Dim tempfltrcndtn3 As String
    Dim tempfltrvalue As String
    Dim tempfltrvalue2 As String
    Dim tempfltrvalue3 As String
    Private Sub btnFltr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFltr.Click
        ' The combination of the two joiners decides how many rows are read: "End" means row 1
        ' only; "And" or "Or" followed by "End" means rows 1 and 2; "And" or "Or" in both means
        ' all three rows.
        If AndOrEnd.ListBox1.Text = "End" Then
            templstcol = listcol.ListBox1.Text
            tempfltrcndtn = filterslst.ListBox1.Text
            tempfltrvalue = fltrvalue.TextBox1.Text
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
            templstcol = listcol.ListBox1.Text
            tempfltrcndtn = filterslst.ListBox1.Text
            tempfltrvalue = fltrvalue.TextBox1.Text
            templstcol2 = listcol2.ListBox1.Text
            tempfltrcndtn2 = filterslst2.ListBox1.Text
            tempfltrvalue2 = fltrvalue2.TextBox1.Text
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
            templstcol = listcol.ListBox1.Text
            tempfltrcndtn = filterslst.ListBox1.Text
            tempfltrvalue = fltrvalue.TextBox1.Text
            templstcol2 = listcol2.ListBox1.Text
            tempfltrcndtn2 = filterslst2.ListBox1.Text
            tempfltrvalue2 = fltrvalue2.TextBox1.Text
            templstcol3 = listcol3.ListBox1.Text
            tempfltrcndtn3 = filterslst3.ListBox1.Text
            tempfltrvalue3 = fltrvalue3.TextBox1.Text
        End If

        ' Uses the same three-way test as above to pick the loader that takes 3, 6 or 9 arguments.
        ' For example, AndOrEnd = "Or" and AndOrEnd3 = "End" calls LoadFinishGoodsRef2 with rows 1
        ' and 2. If either joiner holds any other text, neither block matches and the list is not
        ' reloaded.
        If AndOrEnd.ListBox1.Text = "End" Then
            LoadFinishGoodsRef1(templstcol, tempfltrcndtn, tempfltrvalue)
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And AndOrEnd3.ListBox1.Text = "End" Then
            LoadFinishGoodsRef2(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2)
        ElseIf (AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or") And (AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or") Then
            LoadFinishGoodsRef3(templstcol, tempfltrcndtn, tempfltrvalue, templstcol2, tempfltrcndtn2, tempfltrvalue2, templstcol3, tempfltrcndtn3, tempfltrvalue3)
        End If

    End Sub

    Private Sub btnfltrclr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfltrclr.Click
        ' Reloads the list without criteria, then puts the filter panel back into the same
        ' single-row state that F4 produces.
        LoadFinishGoodsRef()
        lblf4fltr.Text = "Filters : "
        lbfltr.Visible = True
        listcol.Visible = True
        filterslst.Visible = True
        fltrvalue.Visible = True
        btnFltr.Visible = True
        btnfltrclr.Visible = True
        AndOrEnd.Visible = True
        listcol2.Visible = False
        filterslst2.Visible = False
        fltrvalue2.Visible = False
        AndOrEnd3.Visible = False
        listcol3.Visible = False
        filterslst3.Visible = False
        fltrvalue3.Visible = False
        ' Clears the typed text of row 1 only; the value boxes of rows 2 and 3 keep their text but
        ' are hidden.
        listcol.TextBox1.Text = ""
        filterslst.TextBox1.Text = ""
        fltrvalue.TextBox1.Text = ""
        AndOrEnd.TextBox1.Text = ""
        listcol.ListBox1.Items.Clear()
        listcol2.ListBox1.Items.Clear()
        listcol3.ListBox1.Items.Clear()
        Dim colhd As ColumnHeader
        For Each colhd In MastList.Columns
            listcol.ListBox1.Items.Add(colhd.Text)
            listcol2.ListBox1.Items.Add(colhd.Text)
            listcol3.ListBox1.Items.Add(colhd.Text)
        Next
        listcol.Focus()

        filterslst.ListBox1.Items.Clear()
        filterslst2.ListBox1.Items.Clear()
        filterslst3.ListBox1.Items.Clear()
        filterslst.ListBox1.Items.Add("Containing")
        filterslst.ListBox1.Items.Add("Having")
        filterslst.ListBox1.Items.Add("Not Having")
        filterslst.ListBox1.Items.Add("Starting")

        filterslst2.ListBox1.Items.Add("Containing")
        filterslst2.ListBox1.Items.Add("Having")
        filterslst2.ListBox1.Items.Add("Not Having")
        filterslst2.ListBox1.Items.Add("Starting")

        filterslst3.ListBox1.Items.Add("Containing")
        filterslst3.ListBox1.Items.Add("Having")
        filterslst3.ListBox1.Items.Add("Not Having")
        filterslst3.ListBox1.Items.Add("Starting")

        AndOrEnd.ListBox1.Items.Clear()
        AndOrEnd3.ListBox1.Items.Clear()
        AndOrEnd.ListBox1.Items.Add("End")
        AndOrEnd.ListBox1.Items.Add("And")
        AndOrEnd.ListBox1.Items.Add("Or")
        AndOrEnd.ListBox1.Text = "End"
        AndOrEnd3.ListBox1.Items.Add("End")
        AndOrEnd3.ListBox1.Items.Add("And")
        AndOrEnd3.ListBox1.Items.Add("Or")
        AndOrEnd3.ListBox1.Text = "End"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sqlstr, sqlstr1 As String
        ' The temp table is emptied first, so after this method it holds exactly the rows checked
        ' at the time of the save. If nothing is checked, it is left empty.
        sqlstr = "delete from tempTrackFinishGood"
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlstr, 1)
        For i As Integer = 0 To MastList.Items.Count - 1
            If MastList.Items(i).Checked = True Then
                Dim RowFields() As String
                ' Each row's Tag must hold at least 14 semicolon-separated fields, indices 0 to
                ' 13, or indexing RowFields throws. Field 0 is the date, fields 1 and 11 to 13 are
                ' numbers, and the rest are text.
                RowFields = Split(MastList.Items(i).Tag, ";")
                sqlstr1 = " insert into tempTrackFinishGood ([FormID],[Dated],RefCode,[RefNo],[ItemName],[ProcessName],[TrackingID],[Para1],[Para2],[Para3],[Para4],[Para5],MQty,AQty,SQty) values "
                ' The FormID column takes tempFormID for every row. Text fields have single quotes
                ' doubled so they stay inside the quoted literal. The date is wrapped in #
                ' delimiters after any # in the value is removed, and RefCode goes through
                ' SqlNumber unquoted.
                sqlstr1 = sqlstr1 & " ('" & Replace(tempFormID, "'", "''") & "',#" & Replace(RowFields(0), "#", "") & "# ," & SqlNumber(RowFields(1)) & ",'" & Replace(RowFields(2), "'", "''") & "','" & Replace(RowFields(3), "'", "''") & "','" & Replace(RowFields(4), "'", "''") & "','" & Replace(RowFields(5), "'", "''") & "', "
                ' Fields 6 to 10 map to Para1 through Para5, and fields 11 to 13 become MQty, AQty
                ' and SQty as invariant-culture numbers.
                sqlstr1 = sqlstr1 & "   '" & Replace(RowFields(6), "'", "''") & "','" & Replace(RowFields(7), "'", "''") & "','" & Replace(RowFields(8), "'", "''") & "','" & Replace(RowFields(9), "'", "''") & "','" & Replace(RowFields(10), "'", "''") & "'," & SqlNumber(RowFields(11)) & "," & SqlNumber(RowFields(12)) & "," & SqlNumber(RowFields(13)) & " ) "
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlstr1, 1)
            End If
        Next
        ' Closing right after the inserts leaves the filled temp table as this form's output.
        Me.Close()
    End Sub

    Private Function SqlNumber(ByVal value As String) As String
        ' Parses and re-formats with the invariant culture, so the SQL always uses "." as the
        ' decimal separator whatever the machine's regional settings are. NumberStyles.Float
        ' accepts a sign, a decimal point and an exponent, so "1.5E2" becomes "150". It rejects
        ' thousands separators such as "1,000" and empty text, and it throws FormatException on
        ' any non-numeric field, which aborts the save loop partway.
        Return Decimal.Parse(value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sqlstr As String
        ' Cancel path: it empties the temp table and closes, so no selection is passed on.
        sqlstr = "delete from tempTrackFinishGood"
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlstr, 1)
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Dim sqlstr As String
        ' The close label behaves like Button2: it discards any previous selection in the temp
        ' table and closes.
        sqlstr = "delete from tempTrackFinishGood"
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(sqlstr, 1)
        Me.Close()
    End Sub

    Private Sub AndOrEnd_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.Validated
        ' Choosing "End" hides the second row and its joiner; "And" or "Or" reveals them and moves
        ' focus to the second column picker.
        If AndOrEnd.ListBox1.Text = "End" Then
            listcol2.Visible = False
            filterslst2.Visible = False
            fltrvalue2.Visible = False
            AndOrEnd3.Visible = False
        ElseIf AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or" Then
            listcol2.Visible = True
            filterslst2.Visible = True
            fltrvalue2.Visible = True
            AndOrEnd3.Visible = True
            listcol2.Focus()
        End If
    End Sub

    Private Sub AndOrEnd3_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.Text_GotFocus
        ' Raises the control in the z-order so it draws above any sibling filter controls it
        ' overlaps. Every GotFocus and Text_GotFocus handler below does the same for its own
        ' control.
        AndOrEnd3.BringToFront()
    End Sub

    Private Sub AndOrEnd3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.Validated
        ' Same show and hide logic as AndOrEnd, one level down: the third row appears only when
        ' the second joiner is "And" or "Or".
        If AndOrEnd3.ListBox1.Text = "End" Then
            listcol3.Visible = False
            filterslst3.Visible = False
            fltrvalue3.Visible = False
        ElseIf AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or" Then
            listcol3.Visible = True
            filterslst3.Visible = True
            fltrvalue3.Visible = True
            listcol3.Focus()
        End If
    End Sub

    Private Sub AndOrEnd3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AndOrEnd3.Validating
        ' Repeats the Validated logic during Validating, so the third row's visibility is already
        ' updated before focus finishes moving.
        If AndOrEnd3.ListBox1.Text = "End" Then
            listcol3.Visible = False
            filterslst3.Visible = False
            fltrvalue3.Visible = False
        ElseIf AndOrEnd3.ListBox1.Text = "And" Or AndOrEnd3.ListBox1.Text = "Or" Then
            listcol3.Visible = True
            filterslst3.Visible = True
            fltrvalue3.Visible = True
            listcol3.Focus()
        End If
    End Sub

    Private Sub listcol_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol.GotFocus
        listcol.BringToFront()
    End Sub

    Private Sub listcol2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol2.GotFocus
        listcol2.BringToFront()
    End Sub

    Private Sub listcol3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol3.GotFocus
        listcol3.BringToFront()
    End Sub

    Private Sub filterslst_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst.GotFocus
        filterslst.BringToFront()
    End Sub

    Private Sub filterslst2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst2.GotFocus
        filterslst2.BringToFront()
    End Sub

    Private Sub filterslst3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst3.GotFocus
        filterslst3.BringToFront()
    End Sub

    Private Sub filterslst3_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst3.Text_GotFocus
        filterslst3.BringToFront()
    End Sub

    Private Sub filterslst2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst2.Text_GotFocus
        filterslst2.BringToFront()
    End Sub

    Private Sub filterslst_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles filterslst.Text_GotFocus
        filterslst.BringToFront()
    End Sub

    Private Sub listcol_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol.Text_GotFocus
        listcol.BringToFront()
    End Sub

    Private Sub listcol2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol2.Text_GotFocus
        listcol2.BringToFront()
    End Sub

    Private Sub listcol3_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles listcol3.Text_GotFocus
        listcol3.BringToFront()
    End Sub

    Private Sub AndOrEnd_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.Text_GotFocus
        AndOrEnd.BringToFront()
    End Sub

    Private Sub AndOrEnd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles AndOrEnd.Validating
        ' Mirrors AndOrEnd_Validated during Validating, so the second row shows or hides as soon
        ' as focus leaves the joiner.
        If AndOrEnd.ListBox1.Text = "End" Then
            listcol2.Visible = False
            filterslst2.Visible = False
            fltrvalue2.Visible = False
            AndOrEnd3.Visible = False
        ElseIf AndOrEnd.ListBox1.Text = "And" Or AndOrEnd.ListBox1.Text = "Or" Then
            listcol2.Visible = True
            filterslst2.Visible = True
            fltrvalue2.Visible = True
            AndOrEnd3.Visible = True
            listcol2.Focus()
        End If
    End Sub

    Private Sub AndOrEnd3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd3.GotFocus
        AndOrEnd3.BringToFront()
    End Sub

    Private Sub AndOrEnd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles AndOrEnd.GotFocus
        AndOrEnd.BringToFront()
    End Sub

    Private Sub selectall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectall.CheckedChanged
        ' Sets every row's check box to match the select-all box. Button1 saves only checked rows,
        ' so this decides whether the whole list is saved.
        If selectall.Checked = True Then
            For i As Integer = 0 To MastList.Items.Count - 1
                MastList.Items(i).Checked = True
            Next
        Else
            ' Clearing the select-all box unchecks every row, including rows the user checked by
            ' hand.
            For i As Integer = 0 To MastList.Items.Count - 1
                MastList.Items(i).Checked = False
            Next
        End If
    End Sub

End Class
