' Lets the user set up the parameter columns for the group in GrpCode and save that setup to the
' ParamColumnConfig table. Typing in a cell of KpGridW1 opens a floating editor placed over that
' cell: a predefined-value list for the name column, or a free-text box for the caption column.
' Enter writes the value back and moves to the next cell. KpGridV2 holds one row of name and width
' for each column of the preview grid KpGridV1; each cell move copies those values onto the
' preview and shows the total visible width in lblGrd. Saving deletes the group's existing
' Parameter_Columnar rows, inserts header rows with negative SrNo and then one row per preview
' column and per KpGridW1 row, and closes the form.
Partial Public Class frmParameterColumnConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a floating editor over the current KpGridW1 cell when a typed character arrives, and
    ''' seeds the editor with that character so typing carries on inside it. Any error jumps to err
    ''' and ends the handler without a message.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        On Error GoTo err
        Dim R As System.Drawing.Rectangle
        ' Character code 9 is Tab, which the grid keeps handling itself.
        If Asc(e.KeyChar) = 9 Then
            Exit Sub ' TAB
        End If

        ' Codes 13 and 27 are Enter and Escape; these also return without opening an editor.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            ' SEND VALUE BACK TO GRID
            Exit Sub
        End If

        ' Column 0 uses the predefined-list editor txtPara5Predine1 and column 1 uses the caption
        ' box txtCaption; keys in any other column do nothing.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtPara5Predine1.BringToFront()
            txtPara5Predine1.TextBox1.Text = ""
            txtPara5Predine1.TextBox1.SelectionStart = 1

            ' GetCellDisplayRectangle is relative to the grid, so the grid control's Left and Top
            ' are added to put the editor in form coordinates. For example, a cell 40 pixels into
            ' a grid whose Left is 12 puts the editor at 52.
            txtPara5Predine1.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtPara5Predine1.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtPara5Predine1.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtPara5Predine1.Visible = True

            txtPara5Predine1.Focus()
            ' First Invisible Event Fire.... This Problem Coming Because of Both Visible Action and Char_Key Action Change at same time.
            txtPara5Predine1.TextBox1.Text = e.KeyChar
            txtPara5Predine1.TextBox1.SelectionStart = 1

            ' Sending a space and then a backspace leaves the text unchanged, but the focused
            ' editor receives real keystrokes for its own key handlers. This is only done when the
            ' list already holds items.
            If txtPara5Predine1.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If

            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            txtCaption.TextBox1.Text = ""
            txtCaption.TextBox1.SelectionStart = 1

            txtCaption.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtCaption.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtCaption.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtCaption.Visible = True
            txtCaption.Focus()
            ' First Invisible Event Fire.... This Problem Coming Because of Both Visible Action and Char_Key Action Change at same time.
            txtCaption.TextBox1.Text = e.KeyChar
            txtCaption.TextBox1.SelectionStart = 1
            Exit Sub
        End If
err:
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the predefined-value picker, and Enter commits the current list choice.
    ''' Every other key returns at once.
    ''' </summary>
    Private Sub txtPara5Predine1_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPara5Predine1.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            frmParameterPreDefine.ParaMasterGrpCode = GrpCode
            ' ParameterSrno is set from the editor's ListLoadType, Parameter1 to Parameter5 giving
            ' 1 to 5. Any other type leaves the picker's previous value.
            If txtPara5Predine1.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtPara5Predine1.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtPara5Predine1.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtPara5Predine1.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtPara5Predine1.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' The picker hands its choice back through the shared Master_F3. An empty value means
            ' nothing was chosen, so the editor keeps its contents.
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The list is replaced by the single chosen item and that item is selected. Master_F3
            ' and Master_AltM are then cleared so the next pick starts empty.
            txtPara5Predine1.ListBox1.Items.Clear()
            txtPara5Predine1.ListBox1.Items.Add(Master_F3)
            txtPara5Predine1.ListBox1.SelectedIndex = 0
            txtPara5Predine1.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If
        txtPara5Predine1.BringToFront()
        txtPara5Predine1.Visible = True
        ' The committed value is the list's selected text, not what was typed. It goes into both
        ' column 0 and column 1, so the caption starts out equal to the name.
        txtPara5Predine1.TextBox1.Text = txtPara5Predine1.ListBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = txtPara5Predine1.TextBox1.Text
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = txtPara5Predine1.TextBox1.Text
        ' An empty choice shows a message and stops. Both cells have already been set to empty by
        ' then, and the editor stays open.
        If txtPara5Predine1.TextBox1.Text = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "No Value Found." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        End If
        If txtPara5Predine1.TextBox1.Text = "" Then Exit Sub
        ' k is compared with the row index here. From column 0 the cursor moves right to the
        ' caption column of the same row. Otherwise it goes to column 0 of the next row, except on
        ' row k - 1, where it stays put.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 And KpGridW1.Grid.CurrentCell.RowIndex <> k Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
            KpGridW1.Focus()
        Else
            If KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            Else    ' Last Index - 1 = KpGrid Last Index
                'End Of Row
            End If
        End If
        ' Pending window messages are processed before and after hiding the editor, so the focus
        ' moves queued above are handled around its disappearance.
        Application.DoEvents()
        txtPara5Predine1.Visible = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Enter commits the caption to column 1, and the Escape branch is empty. The key is marked
    ''' handled and suppressed, and CompInfo.EnterKey_NotValid is set, so the Enter is not acted on
    ''' again.
    ''' </summary>
    Private Sub txtCaption_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCaption.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Return Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = txtCaption.TextBox1.Text
            e.Handled = True
            e.SuppressKeyPress = True
            CompInfo.EnterKey_NotValid = True
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 And KpGridW1.Grid.CurrentCell.RowIndex <> k Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                KpGridW1.Focus()
            Else
                ' On row k - 1 the editor is hidden and focus jumps to Button1, which ends caption
                ' entry.
                If KpGridW1.Grid.CurrentCell.RowIndex <> k - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                Else    ' Last Index - 1 = KpGrid Last Index
                    txtCaption.Visible = False
                    Button1.Focus()
                    Exit Sub
                    'End Of Row
                End If
            End If
            txtCaption.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the preview configuration through LoadGrid2Config.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        LoadGrid2Config()
    End Sub

    ''' <summary>
    ''' The selection is painted silver while a KpGridV2 cell has focus and white once it loses
    ''' focus, so the highlight only shows while the grid is active.
    ''' </summary>
    Private Sub KpGridV2_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV2.Grid_CellGotFocus
        Dim Fa_BackGrdCol As System.Drawing.Color
        Fa_BackGrdCol = System.Drawing.Color.Silver
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Fa_BackGrdCol
        Fa_BackGrdCol = System.Drawing.Color.White
    End Sub
    Private Sub KpGridV2_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV2.Grid_CellLostFocus
        Dim Fa_BackGrdCol As System.Drawing.Color
        Fa_BackGrdCol = System.Drawing.Color.White
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Fa_BackGrdCol
        Fa_BackGrdCol = System.Drawing.Color.Silver
    End Sub

    ''' <summary>
    ''' Runs on each cell entry in KpGridV2 and moves the cursor on. Column 0 moves to column 1 of
    ''' the same row. Column 1 moves to column 0 of the next visible row, or to txtOpnGridWith when
    ''' no such row exists. The preview is then refreshed.
    ''' </summary>
    Private Sub KpGridV2_RowColEnter2(ByVal sender As Object) Handles KpGridV2.RowColEnter2
        Dim N As Integer
        Dim ColNo, Row As Integer
        ColNo = KpGridV2.Grid.CurrentCell.ColumnIndex   'AUTO GRID VALIDATION
        Row = KpGridV2.Grid.CurrentCell.RowIndex + 1
        ' Finds the first row below the current one whose column 0 is visible. If the loop runs
        ' out, or never starts, Row ends equal to RowCount, which the next test treats as past the
        ' end. For example, on row index 4 of 5 rows the loop starts at 5 and does not run, so Row
        ' is 5.
        For Row = KpGridV2.Grid.CurrentCell.RowIndex + 1 To KpGridV2.Grid.RowCount - 1
            If KpGridV2.Grid.Rows(Row).Cells(0).Visible = True Then Exit For
        Next

        If KpGridV2.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(1)
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 And Row = KpGridV2.Grid.RowCount Then
            txtOpnGridWith.Focus()
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(Row).Cells(0)
        End If

        ' Row N of KpGridV2 describes preview column N: cell 0 is the column name and cell 1 its
        ' width. Both grids need at least P_Opn_tmpGrdIndex rows and columns.
        For N = 0 To P_Opn_tmpGrdIndex - 1
            KpGridV1.Grid.Columns(N).Name = KpGridV2.Grid.Rows(N).Cells(0).Value
            KpGridV1.Grid.Columns(N).Width = KpGridV2.Grid.Rows(N).Cells(1).Value
        Next
        grdCal()
    End Sub

    ''' <summary>
    ''' Sums the widths of the visible preview columns into lblGrd, using the label text as the
    ''' running total. For example, visible widths of 100 and 80 with a hidden 50 give 180.
    ''' </summary>
    Private Sub grdCal()
        Dim N As Integer
        lblGrd.Text = 0
        For N = 0 To P_Opn_tmpGrdIndex - 1
            If KpGridV1.Grid.Columns(N).Visible = True Then
                If KpGridV1.Grid.Columns(N).Visible = True Then lblGrd.Text = CDbl(lblGrd.Text) + KpGridV1.Grid.Columns(N).Width
            End If
        Next
    End Sub
    ''' <summary>
    ''' Tab returns at once, and the Tab/Enter branch is empty, so this handler changes nothing.
    ''' </summary>
    Private Sub KpGridV2_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV2.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then
            Exit Sub ' TAB
        End If

        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
            ' SEND VALUE BACK TO GRID
        End If
    End Sub
    ''' <summary>
    ''' Marks every KpGridV2 edit as valid.
    ''' </summary>
    Private Sub KpGridV2_RowColValid(ByVal sender As Object) Handles KpGridV2.RowColValid
        GridValueValid = True
    End Sub
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim k As Integer
        With C_EQ

            ' The group's existing Parameter_Columnar rows are removed first, so the inserts below
            ' replace the old setup instead of adding to it.
            .RunSqlQueryExecute("delete from ParamColumnConfig where type='Parameter_Columnar' and Code=" & GrpCode & "", 1, 0, "")
            'ParamColumnConfig
            Dim sqlCmd As String = ""
            ' The SrNo -1 row stores the txtRowCount value as Width and the KpListDefault1 text as
            ' Name, tagged Grid_Header_Param.
            Dim Columnname As New List(Of Galaxy)
            Columnname.Add(New Galaxy("Code", GrpCode))
            Columnname.Add(New Galaxy("SrNo", -1))
            Columnname.Add(New Galaxy("Width", Val(txtRowCount.TextBox1.Text)))
            Columnname.Add(New Galaxy("GridNo", -1))
            Columnname.Add(New Galaxy("Type", KP_StringValue("Parameter_Columnar")))
            Columnname.Add(New Galaxy("Name", KP_StringValue(KpListDefault1.TextBox1.Text)))
            Columnname.Add(New Galaxy("TagName", KP_StringValue("Grid_Header_Param")))

            ' Column names and then values are appended in list order, with a comma before every
            ' item but the first. Three pairs give "(Code,SrNo,Width) values ( v1,v2,v3 )".
            sqlCmd = " INSERT INTO ParamColumnConfig ("
            For k = 0 To Columnname.Count - 1
                If k > 0 Then sqlCmd += ","
                sqlCmd += Columnname.Item(k).ColumnName
            Next
            sqlCmd += ") values ( "
            For k = 0 To Columnname.Count - 1
                If k > 0 Then sqlCmd += ","
                sqlCmd += Columnname.Item(k).ColumnValue
            Next
            sqlCmd += " )"
            .RunSqlQueryExecute(sqlCmd, 1, 0, "")

            ' One GridNo 2 row is written per preview column, with SrNo set to the column index
            ' and the column Tag used for both Name and TagName.
            For k = 0 To P_Opn_tmpGrdIndex - 1
                Dim Columnname1 As New List(Of Galaxy)
                Columnname1.Add(New Galaxy("Code", GrpCode))
                Columnname1.Add(New Galaxy("SrNo", k))
                Columnname1.Add(New Galaxy("Width", Val(KpGridV1.Grid.Columns(k).Width)))
                Columnname1.Add(New Galaxy("GridNo", 2))
                Columnname1.Add(New Galaxy("Type", KP_StringValue("Parameter_Columnar")))

                Columnname1.Add(New Galaxy("Name", KP_StringValue(KpGridV1.Grid.Columns(k).Tag)))
                Columnname1.Add(New Galaxy("TagName", KP_StringValue(KpGridV1.Grid.Columns(k).Tag)))

                sqlCmd = " INSERT INTO ParamColumnConfig ("
                For n = 0 To Columnname1.Count - 1
                    If n > 0 Then sqlCmd += ","
                    sqlCmd += Columnname1.Item(n).ColumnName
                Next
                sqlCmd += ") values ( "
                For n = 0 To Columnname1.Count - 1
                    If n > 0 Then sqlCmd += ","
                    sqlCmd += Columnname1.Item(n).ColumnValue
                Next
                sqlCmd += " )"
                .RunSqlQueryExecute(sqlCmd, 1, 0, "")
            Next
            ' The SrNo -2 row stores the preview grid width from txtOpnGridWith, tagged
            ' Grid_Width_Opn.
            Columnname = New List(Of Galaxy)
            Columnname.Add(New Galaxy("Code", GrpCode))
            Columnname.Add(New Galaxy("SrNo", -2))
            Columnname.Add(New Galaxy("Width", Val(txtOpnGridWith.TextBox1.Text)))
            Columnname.Add(New Galaxy("GridNo", -1))
            Columnname.Add(New Galaxy("Type", KP_StringValue("Parameter_Columnar")))
            Columnname.Add(New Galaxy("Name", KP_StringValue("Grid_Width_Opn")))
            Columnname.Add(New Galaxy("TagName", KP_StringValue("Grid_Width_Opn")))

            sqlCmd = " INSERT INTO ParamColumnConfig ("
            For k = 0 To Columnname.Count - 1
                If k > 0 Then sqlCmd += ","
                sqlCmd += Columnname.Item(k).ColumnName
            Next
            sqlCmd += ") values ( "
            For k = 0 To Columnname.Count - 1
                If k > 0 Then sqlCmd += ","
                sqlCmd += Columnname.Item(k).ColumnValue
            Next
            sqlCmd += " )"
            .RunSqlQueryExecute(sqlCmd, 1, 0, "")

            ' The SrNo -3 row stores the preview header height from txtOpnGridH, tagged
            ' Grid_Header_Height_Opn.
            Columnname = New List(Of Galaxy)
            Columnname.Add(New Galaxy("Code", GrpCode))
            Columnname.Add(New Galaxy("SrNo", -3))
            Columnname.Add(New Galaxy("Width", Val(txtOpnGridH.TextBox1.Text)))
            Columnname.Add(New Galaxy("GridNo", -1))
            Columnname.Add(New Galaxy("Type", KP_StringValue("Parameter_Columnar")))
            Columnname.Add(New Galaxy("Name", KP_StringValue("Grid_Header_Height_Opn")))
            Columnname.Add(New Galaxy("TagName", KP_StringValue("Grid_Header_Height_Opn")))

            sqlCmd = " INSERT INTO ParamColumnConfig ("
            For k = 0 To Columnname.Count - 1
                If k > 0 Then sqlCmd += ","
                sqlCmd += Columnname.Item(k).ColumnName
            Next
            sqlCmd += ") values ( "
            For k = 0 To Columnname.Count - 1
                If k > 0 Then sqlCmd += ","
                sqlCmd += Columnname.Item(k).ColumnValue
            Next
            sqlCmd += " )"
            .RunSqlQueryExecute(sqlCmd, 1, 0, "")

            ' One GridNo 1 row is written per KpGridW1 row with Width 0: Name from column 0,
            ' TagName from the caption in column 1, and SrNo keeping the row order.
            For k = 0 To KpGridW1.Grid.RowCount - 1
                Dim Columnname1 As New List(Of Galaxy)
                Columnname1.Add(New Galaxy("Code", GrpCode))
                Columnname1.Add(New Galaxy("SrNo", k))
                Columnname1.Add(New Galaxy("Width", 0))
                Columnname1.Add(New Galaxy("GridNo", 1))
                Columnname1.Add(New Galaxy("Type", KP_StringValue("Parameter_Columnar")))

                Columnname1.Add(New Galaxy("Name", KP_StringValue(KpGridW1.Grid.Rows(k).Cells(0).Value)))
                Columnname1.Add(New Galaxy("TagName", KP_StringValue(KpGridW1.Grid.Rows(k).Cells(1).Value)))

                sqlCmd = " INSERT INTO ParamColumnConfig ("
                For n = 0 To Columnname1.Count - 1
                    If n > 0 Then sqlCmd += ","
                    sqlCmd += Columnname1.Item(n).ColumnName
                Next
                sqlCmd += ") values ( "
                For n = 0 To Columnname1.Count - 1
                    If n > 0 Then sqlCmd += ","
                    sqlCmd += Columnname1.Item(n).ColumnValue
                Next
                sqlCmd += " )"
                .RunSqlQueryExecute(sqlCmd, 1, 0, "")
            Next
            ' The form closes only after the delete and every insert have run.
            Me.Close()
        End With
    End Sub

    Private Sub txtOpnGridWith_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOpnGridWith.Text_Change
        ' The preview width is capped at 1035; typing 1200 resets the text to 1035. The grid is
        ' resized on every change, and empty or non-numeric text gives Val 0.
        If Val(txtOpnGridWith.TextBox1.Text) >= 1035 Then txtOpnGridWith.TextBox1.Text = 1035

        KpGridV1.Grid.Width = Val(txtOpnGridWith.TextBox1.Text)
    End Sub
    Private Sub txtOpnGridH_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOpnGridH.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            ' Applied only on Enter, the header height is raised to at least 23; for example, 10
            ' becomes 23.
            If Val(txtOpnGridH.TextBox1.Text) <= 23 Then txtOpnGridH.TextBox1.Text = 23
            KpGridV1.Grid.ColumnHeadersHeight = Val(txtOpnGridH.TextBox1.Text)
        End If
    End Sub

End Class
