''' <summary>
''' Lets the user define the optional fields of one voucher series in a grid of NoOfOFLD rows, each
''' with a name, type, decimal places and maintain-database flag, reading them from and writing them
''' back to ConfVoucherSeries.udtMasterOptionalFld. The caller sets vchseries and NoOfOFLD before
''' the form loads, because Load uses them to pick the series' base master type code and to fill the
''' grid. Typing in a cell opens an overlay editor over it: txtName for names and decimals, ListType
''' for the type and ListYesNo for the flag. Each editor's Enter handler writes its value to the
''' cell and moves to the next cell that the row's type allows. Save checks that every row has a
''' name, asks before changing a field that already had a saved configuration, then rewrites the
''' array entries.
''' </summary>
Public Class frmConfigVoucherOF

    ''' <summary>
    ''' Column indices of the grid. Other handlers use the literal numbers 0 to 3 for the same
    ''' columns, so these values must stay in this order.
    ''' </summary>
    Dim GrdTag_Name As Integer = 0
    Dim GrdTag_Type As Integer = 1
    Dim GrdTag_Decimal As Integer = 2
    Dim GrdTag_MainDatabase As Integer = 3
    ''' <summary>
    ''' Number of grid rows, and so of optional fields the series can have. Load reads it, so the
    ''' caller sets it before showing the form.
    ''' </summary>
    Public NoOfOFLD As Integer
    Dim lastVisible_Colindex As Integer
    Public ModSeriesCode As Int64
    ''' <summary>
    ''' First master type code of the series, chosen in Load. Row i is saved with this value plus i.
    ''' </summary>
    Dim tmpMasterTypecode As Int64
    ''' <summary>
    ''' Series code that Load matches to pick tmpMasterTypecode. The caller sets it before the form
    ''' loads.
    ''' </summary>
    Public vchseries As String
    ''' <summary>
    ''' The field types as the type list offers them; a field's Type is its place here from 1, as the voucher's optional
    ''' field screen (frmVchOptFld) reads it: 1 Text, 2 Numeric, 3 Date, 4 Y/N.
    ''' </summary>
    Dim OptFldTypes() As String = {"Text", "Numeric", "Date", "Y/N"}

    Public Sub New()
        InitializeComponent()
        ' RowColEnter has no Handles clause, so it is attached here, after InitializeComponent has
        ' created KpGridW1.
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
    End Sub

    Private Sub frmConfigVoucherOF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes without saving. F2 runs the same save as the button, with all its checks
        ' and prompts.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmConfigVoucherOF_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    Private Sub frmConfigVoucherOF_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' Each series owns a block of twenty codes that starts at the value set here. For example,
        ' PURC gives 1021, so its third row is saved as 1023. A series not listed leaves the field
        ' unchanged, which is 0 on a fresh form.
        If vchseries = "SALE" Then tmpMasterTypecode = 1001 '1001 to 1020 reserved for Sale Order Optional Fields 
        If vchseries = "PURC" Then tmpMasterTypecode = 1021 '1021 to 1040 reserved for Purchase Order Optional Fields
        If vchseries = "PRRT" Then tmpMasterTypecode = 1041 '1041 to 1060 reserved for Purchase Return Optional Fields
        If vchseries = "SLRT" Then tmpMasterTypecode = 1061 '1061 to 1080 reserved for Sale Return Optional Fields
        If vchseries = "RCPT" Then tmpMasterTypecode = 1081 '1081 to 1200 reserved for Reciept Optional Fields
        If vchseries = "PYMT" Then tmpMasterTypecode = 1201 '1201 to 1220 reserved for Payment Optional Fields
        If vchseries = "JRNL" Then tmpMasterTypecode = 1221 '1221 to 1240 reserved for Journal Optional Fields
        If vchseries = "CNTR" Then tmpMasterTypecode = 1241 '1241 to 1260 reserved for CONTRA Optional Fields
        If vchseries = "CRNT" Then tmpMasterTypecode = 1261 '1261 to 1280 reserved for CREDIT Note Optional Fields
        If vchseries = "DRNT" Then tmpMasterTypecode = 1281 '1281 to 1300 reserved for DEBIT Note Optional Fields
        If vchseries = "MTRC" Then tmpMasterTypecode = 1301 '1301 to 1320 reserved for MATERIAL RECEIPT Optional Fields
        If vchseries = "MTIS" Then tmpMasterTypecode = 1321 '1321 to 1340 reserved for MATERIAL ISSUES Optional Fields
        If vchseries = "SLOD" Then tmpMasterTypecode = 1341 '1341 to 1360 reserved for SALES ORDER Optional Fields
        If vchseries = "OPSO" Then tmpMasterTypecode = 1361 '1361 to 1380 reserved for OPEN SALE ORDER Optional Fields
        If vchseries = "PUOD" Then tmpMasterTypecode = 1381 '1381 to 1400 reserved for PURCHASE ORDER Optional Fields
        If vchseries = "OPPO" Then tmpMasterTypecode = 1401 '1401 to 1420 reserved for OPEN PURCHASE ORDER Optional Fields
        If vchseries = "SJRL" Then tmpMasterTypecode = 1421 '1421 to 1440 reserved for SALES JOB REQUIREMENTS OPTIONAL FIELDS
        If vchseries = "STTF" Then tmpMasterTypecode = 1441 '1441 to 1460 reserved for SALES TO TRADING FINISH Optional Fields
        If vchseries = "SLQT" Then tmpMasterTypecode = 1461 '1461 to 1480 reserved for SALES QUOTE Optional Fields
        If vchseries = "PRQT" Then tmpMasterTypecode = 1481 '1481 to 1500 reserved for PORCUHASE RATE ENQUIRY Optional Fields
        If vchseries = "WKOD" Then tmpMasterTypecode = 1541 '1541 to 1560 reserved for WORK ORDER ISSUED Optional Fields
        If vchseries = "UNAS" Then tmpMasterTypecode = 1561 '1561 to 1580 reserved for UNIT ASSEMLY Optional Fields
        If vchseries = "GTOT" Then tmpMasterTypecode = 1581 '1581 to 1600 reserved for GODWON TO GODWON TRANSFER Optional Fields
        If vchseries = "GTIN" Then tmpMasterTypecode = 1601 '1601 to 1620 reserved for INTERNAL TRANSFER Optional Fields
        If vchseries = "QCIN" Then tmpMasterTypecode = 1621 '1621 to 1640 reserved for QUALITY CERTIFICATE IN Optional Fields
        If vchseries = "QCOT" Then tmpMasterTypecode = 1641 '1641 to 1660 reserved for QUALITY CERTIFICATE OUT Optional Fields
        If vchseries = "PROD" Then tmpMasterTypecode = 1661 '1661 to 1680 reserved for PRODUCTION Optional Fields
        If vchseries = "PHYS" Then tmpMasterTypecode = 1681 '1681 to 1700 reserved for PYSICAL STOCK Optional Fields

        If vchseries = "PKNG" Then tmpMasterTypecode = 1701 '1701 to 1720 reserved for PACKING MARK Optional Fields
        If vchseries = "JWT" Then tmpMasterTypecode = 1721 '1721 to 1740 reserved for JOBWORK OUT Optional Fields
        If vchseries = "PRRQ" Then tmpMasterTypecode = 1721 '1721 to 1740 reserved for JOBWORK OUT Optional Fields
        If vchseries = "INDT" Then tmpMasterTypecode = 1741 '1741 to 1760 reserved for INDENT Optional Fields

        KpGridW1.Grid.ColumnCount = 4

        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Name of Field"
        KpGridW1.Grid.Columns(GrdTag_Type).Name = "Type"
        KpGridW1.Grid.Columns(GrdTag_Decimal).Name = "Decimal Places"
        KpGridW1.Grid.Columns(GrdTag_MainDatabase).Name = "Maintain Database"

        KpGridW1.Grid.Columns(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Type).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Decimal).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(GrdTag_MainDatabase).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Width = 628
        KpGridW1.Grid.Columns(0).Width = 215
        KpGridW1.Grid.Columns(1).Width = 90
        KpGridW1.Grid.Columns(2).Width = 105
        KpGridW1.Grid.Columns(3).Width = 130

        ' One row per allowed field. The loop below numbers the row headers from 1.
        KpGridW1.Grid.RowCount = NoOfOFLD

        For Each rr As DataGridViewRow In KpGridW1.Grid.Rows
            rr.HeaderCell.Value = String.Format("{0}", rr.Index + 1)
        Next

        Me.Top = 95
        Me.Left = 270

        ' These strings must match OptFldTypes exactly, because Save turns the cell text back into
        ' a Type with Array.IndexOf. Any text not in the array is saved as Type 0.
        ListType.ListBox1.Items.Add("Text")
        ListType.ListBox1.Items.Add("Numeric")
        ListType.ListBox1.Items.Add("Date")
        ListType.ListBox1.Items.Add("Y/N")

        ListYesNo.ListBox1.Items.Add("Y")
        ListYesNo.ListBox1.Items.Add("N")

        ' Fills rows from the saved entries in order and stops at the first entry with no caption,
        ' leaving later rows blank. An empty caption also compares equal to Nothing. The array
        ' therefore needs such an entry or at least NoOfOFLD entries. Choose maps the 1-based Type
        ' to its name and gives Nothing when the Type is outside 1 to 4.
        For i = 0 To NoOfOFLD - 1
            If ConfVoucherSeries.udtMasterOptionalFld(i).Caption = Nothing Then Exit Sub
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = ConfVoucherSeries.udtMasterOptionalFld(i).Caption
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value = Choose(ConfVoucherSeries.udtMasterOptionalFld(i).Type, OptFldTypes)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value = ConfVoucherSeries.udtMasterOptionalFld(i).Decimals
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value = MasterTrueFalse2YesNo(ConfVoucherSeries.udtMasterOptionalFld(i).MaintainDatabase)

            ' Decimals only apply to Numeric fields and the maintain-database flag only to Text
            ' fields, so for every other type the unused cell is blanked.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value <> "Numeric" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_Decimal).Value = ""
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Type).Value <> "Text" Then KpGridW1.Grid.Rows(i).Cells(GrdTag_MainDatabase).Value = ""
        Next
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Val turns non-numeric text into 0, which moves the form to that edge of the screen; the
        ' Top box below works the same way.
        Me.Left = Val(TextBox2.Text)
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Me.Top = Val(TextBox1.Text)
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Every row must be named before anything is saved, including rows never used, because the
        ' grid always has NoOfOFLD rows. Len of an untouched cell's Nothing is 0, so those cells
        ' are caught too.
        For GR1 As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(GR1).Cells(0).Value) = 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                frmMsgOk.ShowDialog(Me)
                ' Disposing the default instance makes the next use of frmMsgOk build a fresh
                ' form.
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        Next
        ' The series' fields as loaded end after the last saved one: one entry for each row and the empty one after them.
        ReDim Preserve ConfVoucherSeries.udtMasterOptionalFld(KpGridW1.Grid.RowCount)
        ' Only entries that already had a caption are compared. For each changed row, the first
        ' differing setting (type, then decimals, then flag) raises one prompt. YesNoClick is
        ' reset to 0 before the dialog; if it is still 0 afterwards, the save ends before any
        ' entry is overwritten.
        For GR1 As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If ConfVoucherSeries.udtMasterOptionalFld(GR1).Caption <> Nothing Then
                ' Array.IndexOf gives the 0-based position of the cell text, so adding 1 yields
                ' the stored Type. For example, Date becomes 3.
                If ConfVoucherSeries.udtMasterOptionalFld(GR1).Type <> Array.IndexOf(OptFldTypes, KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Type).Value) + 1 Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.lblTitle.Text = "Delete Optional Feild !"
                    frmMsgYesNo.lblMsg.Text = "As Configuration of Optional Field '" & KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Name).Value & "' has been changed, the data already entered for these fields will be lost. Do you still want to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then Exit Sub
                ElseIf ConfVoucherSeries.udtMasterOptionalFld(GR1).Decimals <> KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Decimal).Value Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.lblTitle.Text = "Delete Optional Feild !"
                    frmMsgYesNo.lblMsg.Text = "As Configuration of Optional Field '" & KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Name).Value & "' has been changed, the data already entered for these fields will be lost. Do you still want to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then Exit Sub
                ElseIf ConfVoucherSeries.udtMasterOptionalFld(GR1).MaintainDatabase <> MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(GR1).Cells(GrdTag_MainDatabase).Value) Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.lblTitle.Text = "Delete Optional Feild !"
                    frmMsgYesNo.lblMsg.Text = "As Configuration of Optional Field '" & KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Name).Value & "' has been changed, the data already entered for these fields will be lost. Do you still want to continue ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 0 Then Exit Sub
                End If
            End If
        Next
        ' Writes every row over its entry. SrNo counts from 1, and MasterTypecode is the series
        ' base plus the row index, so SALE row 0 gets 1001. A type text not found in OptFldTypes
        ' gives IndexOf -1 and therefore Type 0.
        For GR1 As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ConfVoucherSeries.udtMasterOptionalFld(GR1).SrNo = GR1 + 1
            ConfVoucherSeries.udtMasterOptionalFld(GR1).Caption = KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Name).Value
            ConfVoucherSeries.udtMasterOptionalFld(GR1).Type = Array.IndexOf(OptFldTypes, KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Type).Value) + 1
            ConfVoucherSeries.udtMasterOptionalFld(GR1).Decimals = KpGridW1.Grid.Rows(GR1).Cells(GrdTag_Decimal).Value
            ConfVoucherSeries.udtMasterOptionalFld(GR1).MaintainDatabase = MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(GR1).Cells(GrdTag_MainDatabase).Value)
            ConfVoucherSeries.udtMasterOptionalFld(GR1).MasterTypecode = tmpMasterTypecode + GR1
        Next
        Me.Close()
    End Sub

    Private Sub txtName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        ' Only Enter commits. txtName serves both the name column and, on Numeric rows, the
        ' decimals column. An empty text leaves the editor open and the cell untouched.
        If e.KeyCode = Keys.Enter Then
            EnterKey_NotValid = True
            If txtName.TextBox1.Text = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            Dim tmppresentcol As Integer
            tmppresentcol = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Looks for the nearest visible column to the right. When there is none, tmppresentcol
            ' stays at the current column, which later sends the caret to the next row.
            For K As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(K).Visible = True Then
                    tmppresentcol = K
                    Exit For
                End If
            Next
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.Enter Then
                ' A Numeric row leaving the decimals column skips the flag column, which does not
                ' apply. The caret moves to the next row's name, or to Save on the last row, where
                ' txtName_Text_LostFocus then hides the editor.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And tmppresentcol = 3 Then
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        Exit Sub
                    End If
                    txtName.Visible = False
                    KpGridW1.Focus()
                    Application.DoEvents()
                    Exit Sub
                End If
                ' And binds tighter than Or here. With four columns tmppresentcol never exceeds 3,
                ' so the test only asks whether a column to the right was found. For example,
                ' Enter in the name column moves to Type; otherwise the next row's name cell is
                ' chosen.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmppresentcol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 76 Or tmppresentcol > 76 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmppresentcol)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
            ' Hiding the editor and returning focus to the grid lets the next key press open an
            ' editor on the new current cell. DoEvents processes pending messages before the
            ' handler returns.
            txtName.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub ListType_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListType.Text_KeyDown
        ' Enter stores the chosen type in the Type cell, then steps to the cell that this type
        ' uses.
        If e.KeyCode = Keys.Enter Then
            EnterKey_GridList = True
            EnterKey_NotValid = True
            KpGridW1.Grid.CurrentCell.Value = ListType.ListBox1.Text
            If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.Enter Then

                ' Text goes on to the maintain-database flag. An empty flag cell defaults to N and
                ' the decimals cell is cleared; a cell never set counts as empty, because Nothing
                ' compares equal to an empty string.
                If ListType.ListBox1.Text = "Text" Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "N"
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If
                ElseIf ListType.ListBox1.Text = "Numeric" Then
                    ' Numeric goes on to decimal places. An empty decimals cell defaults to 0 and
                    ' the flag cell is cleared.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "0"
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    End If
                ElseIf ListType.ListBox1.Text = "Date" Then
                    ' Date uses neither setting, so both cells are cleared. The caret moves to the
                    ' next row's name, or to Save on the last row. Y/N below does the same.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                        ListType.Visible = False
                        Exit Sub
                    End If
                ElseIf ListType.ListBox1.Text = "Y/N" Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If KpGridW1.Grid.Rows.Count <> KpGridW1.Grid.CurrentRow.Index + 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Rows.Count = KpGridW1.Grid.CurrentRow.Index + 1 Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    End If
                End If
            End If
            ListType.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNo_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        ' Enter stores Y or N in the flag cell, the last setting of a Text row. The caret then
        ' moves to the next row's name or, on the last row, to Save.
        On Error GoTo err_List
20:     If e.KeyCode = Keys.Enter Then
30:         EnterKey_GridList = True
40:         EnterKey_NotValid = True
100:        KpGridW1.Grid.CurrentCell.Value = ListYesNo.ListBox1.Text
200:        If (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Or e.KeyCode = Keys.Enter) And KpGridW1.Grid.RowCount <> KpGridW1.Grid.CurrentRow.Index + 1 Then
201:            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            Else
203:            cmdSave.Focus()
            End If
204:        ListYesNo.Visible = False
205:        KpGridW1.Focus()
206:        Application.DoEvents()
        End If
        Exit Sub
err_List:
        ' Err.Erl returns the last numbered label passed before the error, shown as the box title
        ' to locate the failing step.
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Err.Erl)
    End Sub

    Private Sub txtName_Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        ' Hides the name editor whenever it loses focus, including when an Enter handler moves
        ' focus to Save without hiding it.
        txtName.Visible = False
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        On Error GoTo err_keyPress
        ' Tab, Enter and Escape never open an editor and are left to the grid.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then Exit Sub

        ' Each branch places an editor over the current cell by offsetting the cell's display
        ' rectangle by KpGridW1's position. It then seeds the editor with the typed key, so the
        ' keystroke that opened the editor becomes its first character, with the caret after it.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' ProperCase and NumbericOnly are set on the shared txtName each time it opens,
            ' because the same control edits both names and decimals.
            txtName.TextLoadType = TextLoadType.ProperCase
            txtName.TextBox1.Text = ""
            txtName.TextBox1.SelectionStart = 1
            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtName.Visible = True
            txtName.Focus()
            txtName.TextBox1.Text = CStr(e.KeyChar)
            txtName.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ListType.TextBox1.Text = ""
            ListType.TextBox1.SelectionStart = 1
            ListType.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListType.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListType.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListType.Visible = True
            ListType.Focus()
            ListType.TextBox1.Text = CStr(e.KeyChar)
            ' FindString selects the first type that starts with the typed character. With no
            ' match it returns -1, and nothing is selected.
            ListType.ListBox1.SelectedIndex = ListType.ListBox1.FindString(e.KeyChar)
            ListType.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then
            txtName.TextLoadType = TextLoadType.NumbericOnly
            txtName.TextBox1.Text = ""
            txtName.TextBox1.SelectionStart = 1
            txtName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtName.Visible = True
            txtName.Focus()
            ' Val of a non-digit key is 0, so the decimals editor always starts with a digit.
            txtName.TextBox1.Text = CStr(Val(e.KeyChar))
            txtName.TextBox1.SelectionStart = 1
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = CStr(e.KeyChar)
            ListYesNo.ListBox1.SelectedIndex = ListYesNo.ListBox1.FindString(e.KeyChar)
            ListYesNo.TextBox1.SelectionStart = 1
            Exit Sub
        Else
            Exit Sub
        End If

        Exit Sub
' Errors end the handler without any message.
err_keyPress:
    End Sub

    Private Sub ListType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListType.Load
    End Sub

    Private Sub ListType_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListType.Load

    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub KpGridW1_RowColValid(ByVal sender As Object)
    End Sub

    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Entering a cell is passed to the shared OptFieldGridRowColEnter, together with the three
        ' editors and the Save button.
        OptFieldGridRowColEnter(KpGridW1, e, txtName, ListType, ListYesNo, cmdSave)
    End Sub

    Private Sub KpGridW1_RowColEnter2(ByVal sender As Object)
    End Sub

    Private Sub txtDescription_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.Load
    End Sub

    Private Sub txtDescription_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescription.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter copies txtDescription's text into the name column of the current row, then
            ' empties the editor for its next use.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtDescription.TextBox1.Text
            txtDescription.Visible = False
            KpGridW1.Focus()
            txtDescription.TextBox1.Text = ""
            Application.DoEvents()
        End If

    End Sub

    Private Sub KpGridW1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub


    Private Sub txtNumeric_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeric.Load

    End Sub

    Private Sub txtNumeric_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumeric.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter copies txtNumeric's text into the decimals column of the current row. Unlike
            ' the other editors, it sets no EnterKey flags.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
            KpGridW1.Grid.CurrentCell.Value = txtNumeric.TextBox1.Text
            txtNumeric.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListYesNo.Load
    End Sub
End Class
