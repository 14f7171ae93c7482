''' <summary>
''' Edits one blend master: a named, aliased header with two linked percentage values, plus up to
''' 100 grid rows that each pair a process with an item, a concentration, a %/GPL unit and a WT
''' choice. When ModMasterCode is positive, Load reads the header (Type 0) and detail rows (Type 1)
''' from BlendMaster. Save deletes every row for the code and inserts them again, storing process
''' and item names as codes and the unit and WT choices as small integers that Load maps back to
''' text. Grid cells are edited through popup boxes that the grid's key events place over the
''' current cell; the popups' Enter handlers write the cell and move to the next visible column or
''' row. Adding or modifying a process or item opens that master's form and reads the result back
''' from GlobalConstant.Master_F3 or Master_AltM, the same handshake this form follows when another
''' form opens it with Master_F3New set.
''' </summary>
Public Class BlendMaster

    ''' <summary>
    ''' Code of the master being edited. A positive value makes Load fill the form from that code,
    ''' lets Save reuse it instead of allocating a new one, and closes the form after saving; zero
    ''' means a new master.
    ''' </summary>
    Public ModMasterCode As Long
    ''' <summary>
    ''' Set by a calling form before showing this one. After a successful save of a new master, the
    ''' saved name is handed back through GlobalConstant.Master_F3, the flag is cleared and the form
    ''' closes.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' Grid column indexes 0 to 4. Load, Save and the key handlers address cells through these, so
    ''' they must match the column order built in Load.
    ''' </summary>
    Private GrdTag_ProcessName As Int32 = 0
    Private GrdTag_Item As Int32 = 1
    Private GrdTag_Concentration As Int32 = 2
    Private GrdTag_GPL_Per As Int32 = 3
    Private GrdTag_WT As Int32 = 4
    ''' <summary>
    ''' Not a column: Load uses it as the column count, giving five columns numbered 0 to 4.
    ''' </summary>
    Private GrdTag_ColmIndex As Int32 = 5
    ''' <summary>
    ''' Form-level key handler. Registered global shortcuts are reported to the background screen
    ''' and stop here; otherwise Esc, Alt+F1, Alt+S and F2 are handled below.
    ''' </summary>
    Private Sub BlendMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The lookup key is the modifier flag as text followed by the numeric key code, so an Alt
        ' combination and the same key with Control are both checked under their own "True"
        ' prefix.
        If GlobalConstant.ShortcutUniverse(CStr(e.Alt) & e.KeyCode) = True Or GlobalConstant.ShortcutUniverse(CStr(e.Control) & e.KeyCode) = True Then
            KpBackScreen1.ShortcutUniverse.Text = "True" & CStr(e.KeyCode)
            Exit Sub
        End If

        ' List boxes and the grid handle their own keys, so their key codes are not written to the
        ' background screen.
        If Me.ActiveControl.GetType.Name <> "KPListBox" And Me.ActiveControl.GetType.Name <> "KPGridW" Then
            KpBackScreen1.ShortcutUniverse.Text = CStr(e.KeyCode)
        End If

        ' Clearing both globals first means a form that opened this one reads an empty result and
        ' applies nothing, whether or not the user then confirms quitting.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' The Yes/No dialog reports the choice through the shared YesNoClick, reset to 0
            ' before the dialog is shown; 1 means Yes.
            If YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf e.KeyCode = Keys.F1 And e.Alt Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf e.KeyCode = Keys.F8 Or e.KeyCode = Keys.D And e.Alt Then

        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            ' And binds tighter than Or in Visual Basic, so this branch fires for Alt+S or for a
            ' plain F2.
            cmdSave_Click(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Sizes the form to the screen, fills the shortcut labels and popup lists, builds the
    ''' five-column grid with 100 blank rows and, when ModMasterCode is positive, loads the saved
    ''' master into it.
    ''' </summary>
    Private Sub BlendMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iRowC As Int32

        KpBackScreen1.frm = Me

        Me.Height = ScreenHeight - 112

        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(&H40, &H80, &HC8)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(&H40, &H80, &HC8)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(&HEB, &HEB, &HFA)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(&HEB, &HEB, &HFA)
        Me.BackColor = Color.FromArgb(&HEB, &HEB, &HFA)

        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"

        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"

        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"

        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        ' The Delete shortcut label is set but kept hidden.
        KpBackScreen1.lbl_Short4.Visible = False

        ' These texts are what Save compares cell values against ("%" stores 0, "GPL" stores 1),
        ' so they must stay in step with Save and with Load's mapping.
        txtGPLPer.ListBox1.Items.Add("%")
        txtGPLPer.ListBox1.Items.Add("GPL")

        ' "None", "Ration 1" and "Ration 2" are stored as 0, 1 and 2 by Save and turned back into
        ' these texts by Load.
        txtWT.ListBox1.Items.Add("None")
        txtWT.ListBox1.Items.Add("Ration 1")
        txtWT.ListBox1.Items.Add("Ration 2")

        ' The two values are kept as a pair: the KpTextBox1 handlers below set the second box to
        ' 100 minus the first, so a new master starts at 100.00 and 0.00.
        KpTextBox1.TextBox1.Text = KPCurrencyFormat(100, 2)
        KpTextBox2.TextBox1.Text = KPCurrencyFormat(0, 2)
        ' The second box is locked; the user changes it only through KpTextBox1.
        KpTextBox2.TextListLocked = TextListLocked.LockTrue

        ' Sets five columns, indexes 0 to 4, one for each GrdTag_ constant below it.
        KpGridW1.Grid.ColumnCount = GrdTag_ColmIndex

        KpGridW1.Grid.Columns(GrdTag_ProcessName).Name = "Process Name"
        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item Name"
        KpGridW1.Grid.Columns(GrdTag_Concentration).Name = "Concentration"
        KpGridW1.Grid.Columns(GrdTag_GPL_Per).Name = "% & GPL"
        KpGridW1.Grid.Columns(GrdTag_WT).Name = "WT"


        KpGridW1.Grid.Columns(GrdTag_ProcessName).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Concentration).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GPL_Per).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_WT).DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_ProcessName).Width = 250
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 250
        KpGridW1.Grid.Columns(GrdTag_Concentration).Width = 100
        KpGridW1.Grid.Columns(GrdTag_GPL_Per).Width = 100
        KpGridW1.Grid.Columns(GrdTag_WT).Width = 100

        ' A fixed 100 rows; Load fills them from index 0 and Save walks them from the top until
        ' the first row without a process.
        KpGridW1.Grid.RowCount = 100

        Dim RowCntr As Int32
        ' Sorting is switched off so rows stay in the order entered, which Save records as the row
        ' position in V3 and Load restores with "order by v3".
        For RowCntr = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(RowCntr).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' Row headers show 1-based row numbers.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
        ' A white selection color hides the current cell until the grid is focused; the grid's
        ' CellGotFocus handler switches it to silver.
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        ' Editing an existing master: the header row and the detail rows for the code are read in
        ' two queries.
        If ModMasterCode > 0 Then
            Dim recItem As New ADODB.Recordset
            Dim SqlText As String
            SqlText = "select * from BlendMaster where Type=0 " & _
                      " and Code=" & ModMasterCode & " "
            recItem = C_EQ.RunSqlQueryReturn(SqlText, 1)
            ' If several Type 0 records share the code, the fields end up holding the last one
            ' read.
            If recItem.RecordCount > 0 Then
                Do While Not recItem.EOF
                    txtName.TextBox1.Text = recItem.Fields("Name").Value
                    txtAlias.TextBox1.Text = recItem.Fields("Alias").Value
                    KpTextBox1.TextBox1.Text = KPCurrencyFormat(recItem.Fields("V1").Value, 2)
                    KpTextBox2.TextBox1.Text = KPCurrencyFormat(recItem.Fields("V2").Value, 2)
                    recItem.MoveNext()
                Loop
            End If
            ' Detail rows come back in V3 order, the row position Save stored, so they land in the
            ' same grid rows they were saved from.
            SqlText = "select * from BlendMaster where Type=1 " & _
                      " and Code=" & ModMasterCode & " order by v3 "
            recItem = C_EQ.RunSqlQueryReturn(SqlText, 1)
            iRowC = 0
            If recItem.RecordCount > 0 Then
                Do While Not recItem.EOF
                    ' V4 and V5 hold process and item codes; MasterCode2Name turns them back into
                    ' the names shown in the grid and later looked up again by Save.
                    KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(recItem.Fields("V4").Value)
                    KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_Item).Value = C_MS.MasterCode2Name(recItem.Fields("V5").Value)
                    KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_Concentration).Value = KPCurrencyFormat(recItem.Fields("V6").Value, 2)
                    ' V7 maps 0 to "%" and 1 to "GPL"; any other value leaves the cell empty.
                    If recItem.Fields("V7").Value = 0 Then
                        KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_GPL_Per).Value = "%"
                    ElseIf recItem.Fields("V7").Value = 1 Then
                        KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_GPL_Per).Value = "GPL"
                    End If

                    ' V8 maps 0, 1 and 2 to the three WT texts; any other value leaves the cell
                    ' empty.
                    If recItem.Fields("V8").Value = 0 Then
                        KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_WT).Value = "None"
                    ElseIf recItem.Fields("V8").Value = 1 Then
                        KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_WT).Value = "Ration 1"
                    ElseIf recItem.Fields("V8").Value = 2 Then
                        KpGridW1.Grid.Rows(iRowC).Cells(GrdTag_WT).Value = "Ration 2"
                    End If
                    ' Each record fills the next grid row, starting from row 0.
                    iRowC += 1
                    recItem.MoveNext()
                Loop
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears the shared result globals before asking, so a calling form sees no returned name; the
    ''' form closes only on Yes.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
        newF3Press = True
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' YesNoClick still 0 means the dialog was dismissed without Yes, so the form stays open.
        If YesNoClick = 0 Then
            Exit Sub
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Validates the header, asks for confirmation, then replaces every BlendMaster row for the
    ''' code with one Type 0 header and one Type 1 row per filled grid row.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim MasterCode As Int64 = 1
        Dim SqlText As String = ""
        ' The checks run in order and stop at the first failure: blank name, name used by another
        ' master, alias used by another master, then name equal to alias.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
            cmdSave.Enabled = True
        ElseIf C_MS.BlendMasterName2Code(txtName.TextBox1.Text) > 0 And ModMasterCode <> C_MS.BlendMasterName2Code(txtName.TextBox1.Text) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        ElseIf txtAlias.TextBox1.Text <> "" And C_MS.BlendMasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''")) > 0 And ModMasterCode <> C_MS.BlendMasterName2Code(txtAlias.TextBox1.Text.Replace("'", "''")) Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Alias Already Exists."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
        ElseIf txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            cmdSave.Enabled = True
            txtAlias.Focus()
        Else
            newF3Press = True
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Save ?"
            frmMsgYesNo.lblMsg.Text = "Save this Master ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' 0 means no Yes; 27 is also treated as a cancel. Either way focus returns to the name
            ' and nothing is written.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                txtName.Focus()
                cmdSave.Enabled = True
            Else
                ' Both buttons stay disabled while the rows are written and are re-enabled only on
                ' the path that keeps the form open.
                cmdSave.Enabled = False
                cmdQuit.Enabled = False

                MasterCode = 1
                SqlText = ""

                ' An edited master keeps its code; a new one gets one more than the highest header
                ' code, so with header codes 1, 2 and 7 the new code is 8, and with no headers it
                ' stays 1.
                If Me.ModMasterCode > 0 Then
                    MasterCode = Me.ModMasterCode
                Else
                    Dim RsHoliday As New ADODB.Recordset
                    SqlText = "select top 1 code from BlendMaster where Type=0 " & _
                    " group by code order by code desc"
                    RsHoliday = C_EQ.RunSqlQueryReturn(SqlText, 1)

                    If RsHoliday.RecordCount > 0 Then
                        MasterCode = RsHoliday.Fields("code").Value
                        MasterCode = MasterCode + 1
                    End If
                End If

                ' Removes both the header and the detail rows for the code, so the inserts below
                ' fully replace the master rather than adding to it.
                SqlText = "Delete from BlendMaster where code=" & MasterCode & ""
                C_EQ.RunSqlQueryExecute(SqlText, 1, 0, "")

                ' Header row: Type 0 with name, alias and the two percentage values in V1 and V2;
                ' the remaining numbers are 0 and the T columns empty.
                SqlText = "insert into BlendMaster (Code,Type,Name,Alias,V1,V2,V3,V4,V5,V6,V7,V8,V9,V10,T1,T2,T3,T4,T5)"
                ' Apostrophes are doubled so the text stays inside its SQL string literal.
                SqlText = SqlText & " values ( " & MasterCode & ",0,'" & txtName.TextBox1.Text.Replace("'", "''") & "'"
                ' CDbl converts the formatted box text to a number before it is placed in the
                ' statement.
                SqlText = SqlText & ", '" & txtAlias.TextBox1.Text.Replace("'", "''") & "'," & CDbl(KpTextBox1.TextBox1.Text) & ""
                SqlText = SqlText & "," & CDbl(KpTextBox2.TextBox1.Text) & " ,0,0,0,0,0,0,0,0,'','','','','') "

                C_EQ.RunSqlQueryExecute(SqlText, 1, 0, "")
                Dim iRowCnt As Int32
                ' Rows are written from the top; the loop ends at the last grid row or at the
                ' first blank process cell, whichever comes first.
                For iRowCnt = 0 To KpGridW1.Grid.RowCount - 1
                    ' Len of an empty or Nothing cell is 0, so the first row without a process
                    ' name ends the save; filled rows below such a gap are not written.
                    If Len(KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_ProcessName).Value) = 0 Then
                        Exit For
                    End If
                    ' One-based row position, stored in V3 so Load can restore the order.
                    Dim value1 As Integer = iRowCnt + 1
                    ' Process and item names are stored as codes, with the same arguments (206 and
                    ' 6) used by the popup handlers; Load turns V4 and V5 back into names.
                    Dim value3 As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_ProcessName).Value, 206, 0)
                    Dim value4 As Long = C_MS.MasterName2Code(KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_Item).Value, 6, 0)
                    Dim Value5 As Double = CDbl(KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_Concentration).Value)
                    Dim Value6 As Int32 = 0
                    Dim Value7 As Int32 = 0
                    ' "%" and any unexpected text store 0, "GPL" stores 1.
                    If KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_GPL_Per).Value = "%" Then
                        Value6 = 0
                    ElseIf KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_GPL_Per).Value = "GPL" Then
                        Value6 = 1
                    Else
                        Value6 = 0
                    End If
                    ' Unrecognised WT text falls back to 0, the same value as "None".
                    If KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_WT).Value = "None" Then
                        Value7 = 0
                    ElseIf KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_WT).Value = "Ration 1" Then
                        Value7 = 1
                    ElseIf KpGridW1.Grid.Rows(iRowCnt).Cells(GrdTag_WT).Value = "Ration 2" Then
                        Value7 = 2
                    Else
                        Value7 = 0
                    End If

                    ' Detail row: Type 1 repeats the header's name, alias, V1 and V2, then V3 row
                    ' position, V4 process code, V5 item code, V6 concentration, V7 unit flag and
                    ' V8 WT flag.
                    SqlText = "insert into BlendMaster (Code,Type,Name,Alias,V1,V2,V3,V4,V5,V6,V7,V8,V9,V10,T1,T2,T3,T4,T5)"
                    SqlText = SqlText & " values ( " & MasterCode & ",1,'" & txtName.TextBox1.Text.Replace("'", "''") & "'"
                    SqlText = SqlText & ", '" & txtAlias.TextBox1.Text.Replace("'", "''") & "'," & CDbl(KpTextBox1.TextBox1.Text) & ""
                    SqlText = SqlText & "," & CDbl(KpTextBox2.TextBox1.Text) & " ," & value1 & "," & value3 & ""
                    SqlText = SqlText & "," & value4 & "," & Value5 & "," & Value6 & "," & Value7 & ",0,0,'','','','','') "
                    C_EQ.RunSqlQueryExecute(SqlText, 1, 0, "")

                Next

                newF3ListTextKeydown = True 'global constant
                ' After writing, an edited master closes the form, a master added for a calling
                ' form returns its name and closes, and otherwise the form is reset for the next
                ' entry.
                If Me.ModMasterCode > 0 Then
                    Me.Close()
                ElseIf Master_F3New = True Then
                    GlobalConstant.Master_F3 = txtName.TextBox1.Text
                    Master_F3New = False
                    Me.Close()
                Else
                    ' Reset for another new master: values go back to 100.00 and 0.00, the filled
                    ' grid rows are cleared and the cursor returns to the first cell.
                    cmdSave.Enabled = True
                    cmdQuit.Enabled = True
                    txtName.TextBox1.Text = ""
                    txtAlias.TextBox1.Text = ""
                    KpTextBox1.TextBox1.Text = KPCurrencyFormat(100, 2)
                    KpTextBox2.TextBox1.Text = KPCurrencyFormat(0, 2)
                    BlankGrid()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
                    txtName.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears grid rows from the top and stops at the first row whose first cell is empty, the same
    ''' rule the save loop uses to find the end of the data.
    ''' </summary>
    Private Sub BlankGrid()
        Dim h, i As Int32
        For h = 0 To KpGridW1.Grid.RowCount - 1
            ' Len of Nothing is 0, so a never-filled row ends the clearing; filled rows below a
            ' gap keep their values.
            If Len(KpGridW1.Grid.Rows(h).Cells(0).Value) = 0 Then
                Exit Sub
            Else
                For i = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(h).Cells(i).Value = Nothing
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs the name checks when focus leaves the name box. The three checks are separate Ifs, so
    ''' one exit can show more than one message.
    ''' </summary>
    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' The shared bValidateTextBox flag switches this validation off entirely.
        If bValidateTextBox = False Then
            Exit Sub
        End If
        Dim messageFlg As String
        ' The blank-name message appears only while the shared refreshTest flag is set.
        If Len(Trim(txtName.TextBox1.Text)) = 0 And refreshTest = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
        ' Same duplicate rule as Save: the name may resolve only to the master being edited.
        If C_MS.BlendMasterName2Code(txtName.TextBox1.Text) > 0 And ModMasterCode <> C_MS.BlendMasterName2Code(txtName.TextBox1.Text) Then
            messageFlg = "Master Name Already Exists."
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = messageFlg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            txtName.Focus()
        End If
        ' Name equal to a non-empty alias is rejected here as well as in Save and in the alias
        ' check.
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And Len(txtName.TextBox1.Text) > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Alias checks on leaving the alias box; an empty alias passes both.
    ''' </summary>
    Private Sub txtAlias_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.Validated
        Dim messageFlg As String
        If txtAlias.TextBox1.Text <> "" And C_MS.BlendMasterName2Code(txtAlias.TextBox1.Text) > 0 And ModMasterCode <> C_MS.BlendMasterName2Code(txtAlias.TextBox1.Text) Then
            messageFlg = "Master Alias Already Exists."
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = messageFlg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
        If txtAlias.TextBox1.Text = txtName.TextBox1.Text And txtAlias.TextBox1.Text <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Name and Alias Can not be same."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtAlias.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Entering the grid hides every popup editor and makes the current cell visible with a silver
    ''' selection.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        Me.KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        txtItem.Visible = False
        txtProcess.Visible = False
        txtGPLPer.Visible = False
        txtWT.Visible = False
        txtValue.Visible = False
    End Sub
    ''' <summary>
    ''' Handles keys on a grid cell: F3 or Alt+C adds and Alt/Ctrl+M modifies a process or item
    ''' master, Enter on an empty cell opens that column's popup, and Enter elsewhere moves to the
    ''' next cell.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        ' Adding a process is allowed only with the ProcessMaster_Add permission; the process form
        ' is opened in Master_F3New mode so it returns the new name through
        ' GlobalConstant.Master_F3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then
                Exit Sub
            End If
            frmProcessMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmProcessMaster.KpBackScreen1.lblTitle.Text = "Process Master - Add"
            frmProcessMaster.ShowDialog(Me)
            frmProcessMaster.Dispose()
            ' Master_F3 was cleared before the dialog, so an empty value means nothing was added
            ' and the cell is left unchanged.
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            EnterKey_GridList = True
        End If

        ' Modify mode: the process form is given the code of the name in the cell and is expected
        ' to hand back the new name through GlobalConstant.Master_AltM.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then
                Exit Sub
            End If
            frmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' Name to code uses the same arguments as Save's process lookup.
            frmProcessMaster.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value, 206, 0)
            frmProcessMaster.ShowDialog(Me)
            frmProcessMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If

        ' Same add handshake as the process column, using the item form, the Item_Add permission
        ' and the item lookup arguments.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            EnterKey_GridList = True
        End If

        ' Same modify handshake for the item column, gated by Item_Modify.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And (e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

        End If
        ' Enter on an empty item cell opens the item popup over the cell instead of moving on;
        ' filled cells fall through to the navigation branch at the end.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value) = 0 Then
            txtItem.TextBox1.Text = ""
            txtItem.TextBox1.SelectionStart = 1
            ' The cell rectangle is relative to the grid, so the grid control's Left and Top are
            ' added to place the popup over the cell within the form.
            txtItem.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItem.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItem.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItem.Visible = True
            txtItem.Focus()
            txtItem.TextBox1.Text = ""
            txtItem.TextBox1.SelectionStart = 1

            ' With the box focused and empty, typing and erasing a space gives the popup a text
            ' change while leaving its text empty.
            If txtItem.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value) = 0 Then
            ' Same popup handling as the item column, for an empty process cell.
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True
            txtProcess.Focus()
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1

            If txtProcess.ListBox1.Items.Count > 0 Then
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GPL_Per And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GPL_Per).Value = "" Then
            ' Empty unit cell: opens the %/GPL popup; unlike the item and process popups no keys
            ' are sent to it.
            txtGPLPer.TextBox1.Text = ""
            txtGPLPer.TextBox1.SelectionStart = 1
            txtGPLPer.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGPLPer.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGPLPer.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGPLPer.Visible = True
            txtGPLPer.Focus()
            txtGPLPer.TextBox1.Text = ""
            txtGPLPer.TextBox1.SelectionStart = 1

            ' EnterKey_NotValid is a shared flag set each time the unit, WT or value popup opens.
            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_WT And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WT).Value = "" Then
            txtWT.TextBox1.Text = ""
            txtWT.TextBox1.SelectionStart = 1
            txtWT.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtWT.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtWT.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtWT.Visible = True
            txtWT.Focus()
            txtWT.TextBox1.Text = ""
            txtWT.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Concentration And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Concentration).Value = "" Then
            ' Empty concentration cell: opens the numeric value popup over it.
            txtValue.TextBox1.Text = ""
            txtValue.TextBox1.SelectionStart = 1
            txtValue.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtValue.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtValue.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtValue.Visible = True
            txtValue.Focus()
            txtValue.TextBox1.Text = ""
            txtValue.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True
        Else
            ' Enter on a filled cell, or on a column with no popup, moves the cursor instead of
            ' editing.
            Dim curIndex As Int32
            Dim ColumnCurIndex As Int32
            Dim i, Lastcount As Int32

            curIndex = Me.KpGridW1.Grid.CurrentCell.ColumnIndex

            If e.KeyCode = Keys.Enter Then
                curIndex = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
                ColumnCurIndex = curIndex
                Lastcount = Me.KpGridW1.Grid.ColumnCount - 1
                ' Finds the first visible column to the right. From column 2 the loop stops at i =
                ' 3; from column 4 it never runs, curIndex stays 4 and i is left at 5.
                For i = (Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To Lastcount
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        curIndex = i
                        Exit For
                    End If
                Next i
                EnterKey_GridList = True

                ' Stops the grid from also handling the Enter and moving the cursor a second time.
                e.SuppressKeyPress = True
                ' With five columns neither index reaches 75, so this is true only when a later
                ' visible column was found; the cursor then moves to Cells(i) in the same row.
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> curIndex And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or curIndex > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Else
                    ' On the last row Enter goes to Save; otherwise it goes to the first cell of
                    ' the next row.
                    If Me.KpGridW1.Grid.CurrentRow.Index = Me.KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                End If
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Typing a character on a cell opens that column's popup, passing the character on where the
    ''' popup takes free text.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab, Enter and Esc are left to the key-down handling.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        End If
        ' The typed character seeds the item popup's text, with the caret placed after it.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Item Then
            txtItem.TextBox1.Text = ""
            txtItem.TextBox1.SelectionStart = 1
            txtItem.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItem.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItem.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItem.Visible = True
            txtItem.Focus()
            txtItem.TextBox1.Text = CStr(e.KeyChar)
            txtItem.TextBox1.SelectionStart = 1

            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ProcessName Then
            ' Same as the item column, for the process popup.
            txtProcess.TextBox1.Text = ""
            txtProcess.TextBox1.SelectionStart = 1
            txtProcess.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtProcess.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtProcess.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtProcess.Visible = True
            txtProcess.Focus()
            txtProcess.TextBox1.Text = CStr(e.KeyChar)
            txtProcess.TextBox1.SelectionStart = 1

            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")


        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_GPL_Per Then
            ' The unit popup opens empty; the typed character is not carried over.
            txtGPLPer.TextBox1.Text = ""
            txtGPLPer.TextBox1.SelectionStart = 1
            txtGPLPer.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtGPLPer.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtGPLPer.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtGPLPer.Visible = True
            txtGPLPer.Focus()
            txtGPLPer.TextBox1.Text = ""
            txtGPLPer.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_WT Then
            txtWT.TextBox1.Text = ""
            txtWT.TextBox1.SelectionStart = 1
            txtWT.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtWT.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtWT.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtWT.Visible = True
            txtWT.Focus()
            txtWT.TextBox1.Text = ""
            txtWT.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True

        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Concentration Then
            ' The typed character becomes the value popup's starting text.
            txtValue.TextBox1.SelectionStart = 1
            txtValue.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtValue.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtValue.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtValue.Visible = True
            txtValue.Focus()
            txtValue.TextBox1.Text = CStr(e.KeyChar)
            txtValue.TextBox1.SelectionStart = 1

            EnterKey_NotValid = True
        End If

    End Sub
    ''' <summary>
    ''' Enter in the unit popup writes the selected list entry to the cell and moves on.
    ''' </summary>
    Private Sub txtGPLPer_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGPLPer.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            Dim curIndex As Int32
            Dim ColumnCurIndex As Int32
            Dim i, Lastcount As Int32
            curIndex = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
            ColumnCurIndex = curIndex
            Lastcount = Me.KpGridW1.Grid.ColumnCount - 1
            For i = (Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To Lastcount
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    curIndex = i
                    Exit For
                End If
            Next i

            ' The list's selected text replaces whatever was typed, so the cell receives a list
            ' entry or an empty string.
            txtGPLPer.TextBox1.Text = txtGPLPer.ListBox1.Text

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GPL_Per).Value = txtGPLPer.TextBox1.Text

            ' The unit column is 3, so the loop finds column 4 and the cursor moves to the WT
            ' cell; the comparisons with 85 do not change the result with five columns.
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> curIndex And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or curIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Pending messages are processed before and after hiding so the focus change to the
            ' grid has completed when the popup disappears.
            Application.DoEvents()
            txtGPLPer.Visible = False
            Application.DoEvents()

        End If
    End Sub
    ''' <summary>
    ''' Enter in the WT popup writes the selected list entry to the cell and moves on.
    ''' </summary>
    Private Sub txtWT_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWT.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            Dim curIndex As Int32
            Dim ColumnCurIndex As Int32
            Dim i, Lastcount As Int32
            curIndex = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
            ColumnCurIndex = curIndex
            Lastcount = Me.KpGridW1.Grid.ColumnCount - 1
            For i = (Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To Lastcount
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    curIndex = i
                    Exit For
                End If
            Next i

            ' As in the unit popup, the selected list text is what reaches the cell.
            txtWT.TextBox1.Text = txtWT.ListBox1.Text

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_WT).Value = txtWT.TextBox1.Text

            ' WT is the last column (4), so no later column is found and the else branch runs:
            ' Save on the last row, otherwise the first cell of the next row.
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> curIndex And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or curIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If Me.KpGridW1.Grid.CurrentRow.Index = Me.KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            Application.DoEvents()
            txtWT.Visible = False
            Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Handles the item popup: F3 or Alt+C adds and Alt/Ctrl+M modifies an item master, and both
    ''' then fall through to the same commit as Enter; other keys are ignored.
    ''' </summary>
    Private Sub txtItem_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.Text_KeyDown
        Dim curIndex As Integer
        Dim ColumnCurIndex As Integer
        Dim i, Lastcount As Integer

        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Add = False Then
                Exit Sub
            End If
            frmItem.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtItem.ListBox1.Items.Clear()
            txtItem.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtItem.ListBox1.SelectedIndex = 0
            txtItem.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            ' After a modify the list holds just the returned name and it is selected, so the
            ' commit below writes that name.
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_Modify = False Then
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            txtItem.TextBox1.Text = txtItem.ListBox1.Text
            frmItem.ModMasterCode = C_MS.MasterName2Code(txtItem.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            txtItem.ListBox1.Items.Clear()
            txtItem.ListBox1.Items.Add(GlobalConstant.Master_AltM)

            txtItem.ListBox1.SelectedIndex = 0
            txtItem.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' Reached for Enter and after a successful add or modify.
        curIndex = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
        ColumnCurIndex = curIndex
        Lastcount = Me.KpGridW1.Grid.ColumnCount - 1
        For i = (Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To Lastcount
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                curIndex = i
                Exit For
            End If
        Next i

        ' The cell is filled from the list selection, not from what was typed.
        txtItem.TextBox1.Text = txtItem.ListBox1.Text
        ' The name is turned into a code and back, so the cell holds the name as stored rather
        ' than as it appears in the list.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.C_MS.MasterName2Code(txtItem.TextBox1.Text, 6, 0))

        ' An empty selection shows a message and the return below leaves the popup open on the
        ' same cell.
        If CStr(txtItem.TextBox1.Text) = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If CStr(txtItem.TextBox1.Text) = "" Then
            Exit Sub
        End If

        ' Same flag the process popup sets, set before the DoEvents calls below.
        txtItem.StopValidListAfterEnter = True
        ' The item column is 1, so the cursor moves to the concentration cell in column 2.
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> curIndex And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or curIndex > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        Application.DoEvents()
        txtItem.Visible = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Process popup; mirrors the item popup with the process form, the ProcessMaster permissions
    ''' and lookup argument 206.
    ''' </summary>
    Private Sub txtProcess_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProcess.Text_KeyDown
        Dim curIndex As Integer
        Dim ColumnCurIndex As Integer
        Dim i, Lastcount As Integer

        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Add = False Then
                Exit Sub
            End If
            frmProcessMaster.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmProcessMaster.KpBackScreen1.lblTitle.Text = "Process  Master - Add"
            frmProcessMaster.ShowDialog(Me)
            frmProcessMaster.Dispose()
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
            EnterKey_GridList = True
        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_Modify = False Then
                Exit Sub
            End If
            frmProcessMaster.KpBackScreen1.lblTitle.Text = "Modify Process Master"
            ' Modify takes the code from the typed text, whereas the item popup first copies the
            ' list selection into the text.
            frmProcessMaster.ModMasterCode = C_MS.MasterName2Code(txtProcess.TextBox1.Text, 206, 0)
            frmProcessMaster.ShowDialog(Me)
            frmProcessMaster.Dispose()
            If GlobalConstant.Master_AltM = "" Then
                Exit Sub
            End If
            txtProcess.ListBox1.Items.Clear()
            txtProcess.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtProcess.ListBox1.SelectedIndex = 0
            txtProcess.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        curIndex = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
        ColumnCurIndex = curIndex
        Lastcount = Me.KpGridW1.Grid.ColumnCount - 1
        For i = (Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To Lastcount
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                curIndex = i
                Exit For
            End If
        Next i

        ' The list selection replaces the typed text before the lookup.
        txtProcess.TextBox1.Text = txtProcess.ListBox1.Text
        ' Round trip through the code, as in the item popup; the process column is 0, so the
        ' cursor moves to the item cell.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(C_MS.MasterName2Code(txtProcess.TextBox1.Text, 206, 0))

        If CStr(txtProcess.TextBox1.Text) = "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Process Found."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        If CStr(txtProcess.TextBox1.Text) = "" Then
            Exit Sub
        End If

        ' The list box's own Enter (its key press, run by the DoEvents below) sends no Tab past the next cell.
        txtProcess.StopValidListAfterEnter = True
        If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> curIndex And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or curIndex > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
        Application.DoEvents()
        txtProcess.Visible = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Value popup for the concentration column; Esc is ignored and Enter commits.
    ''' </summary>
    Private Sub txtValue_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.Text_KeyDown
        Dim curIndex As Int32
        Dim i, Lastcount As Int32

        If e.KeyCode = Keys.Escape Then
        Else
            curIndex = Me.KpGridW1.Grid.CurrentCell.ColumnIndex
            Lastcount = Me.KpGridW1.Grid.ColumnCount - 1
            For i = (Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To Lastcount
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    curIndex = i
                    Exit For
                End If
            Next i

            If e.KeyCode = Keys.Enter Then
                ' Val reads the leading number, so blank text or text with no leading digits
                ' becomes "0.00" before CDbl sees it.
                If Val(txtValue.TextBox1.Text) = 0 Then
                    txtValue.TextBox1.Text = "0.00"
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Concentration Then
                    ' Stored formatted to two places, the form Load uses for V6 and Save reads
                    ' back with CDbl.
                    KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtValue.TextBox1.Text), 2)
                End If
                ' Keeps the Enter from reaching the text box or the grid after the value is
                ' written.
                e.Handled = True
                e.SuppressKeyPress = True
                EnterKey_NotValid = True
                ' The popup is hidden before the cursor moves; concentration is column 2, so the
                ' cursor moves to the unit cell in column 3.
                txtValue.Visible = False

                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> curIndex And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or curIndex > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                Else
                    If Me.KpGridW1.Grid.CurrentRow.Index = Me.KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub txtMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Private Sub txtMainQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox1.Load

    End Sub

    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox1.Text_Change

    End Sub

    ''' <summary>
    ''' Enter in the first percentage box clamps it and recalculates the second box.
    ''' </summary>
    Private Sub KpTextBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            If KpTextBox1.TextBox1.Text = "" Then
                KpTextBox1.TextBox1.Text = "0"
            End If
            ' Blank text becomes 0 and anything above 100 becomes 100.00; other values are left as
            ' typed.
            If CDbl(KpTextBox1.TextBox1.Text) > 100 Then
                KpTextBox1.TextBox1.Text = KPCurrencyFormat(100, 2)
            End If
            ' The second box takes the remainder, so 65 gives 35.00 and 100 gives 0.00.
            KpTextBox2.TextBox1.Text = KPCurrencyFormat(100 - CDbl(KpTextBox1.TextBox1.Text), 2)
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the Enter handler, run on the control's own validate event so the pair stays
    ''' consistent however the value is left.
    ''' </summary>
    Private Sub KpTextBox1_Text_Validate(ByVal sender As System.Object) Handles KpTextBox1.Text_Validate
        If KpTextBox1.TextBox1.Text = "" Then
            KpTextBox1.TextBox1.Text = "0"
        End If
        If CDbl(KpTextBox1.TextBox1.Text) > 100 Then
            KpTextBox1.TextBox1.Text = KPCurrencyFormat(100, 2)
        End If
        KpTextBox2.TextBox1.Text = KPCurrencyFormat(100 - CDbl(KpTextBox1.TextBox1.Text), 2)
    End Sub

    ''' <summary>
    ''' Repeats the rule once more after standard validation, so leaving the box by mouse or Tab
    ''' also updates the second value.
    ''' </summary>
    Private Sub KpTextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpTextBox1.Validated
        If KpTextBox1.TextBox1.Text = "" Then
            KpTextBox1.TextBox1.Text = "0"
        End If
        If CDbl(KpTextBox1.TextBox1.Text) > 100 Then
            KpTextBox1.TextBox1.Text = KPCurrencyFormat(100, 2)
        End If
        KpTextBox2.TextBox1.Text = KPCurrencyFormat(100 - CDbl(KpTextBox1.TextBox1.Text), 2)
    End Sub
End Class
