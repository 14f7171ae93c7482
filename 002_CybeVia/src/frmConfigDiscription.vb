''' <summary>
''' Lets the user define the custom description fields for one of two configuration sets chosen by
''' tmpConfigDescrType, where each field has a caption, a data type, decimal places and a
''' maintain-database flag. On load, the stored count in GlobalConstant.ConfInventoryVij sizes a
''' four-column grid, and the matching ConfigDescription rows fill it. Editing goes through four
''' overlay controls (txtName, LstType, txtNum, LstMDB). The grid's key events place them over the
''' current cell, and each one writes its value back on Enter, then moves to the next cell that
''' applies to the row's type. Saving checks that no caption is empty, reallocates the in-memory
''' description array, then deletes and re-inserts every ConfigDescription row of that set.
''' </summary>
Public Class frmConfigDiscription
    ''' <summary>
    ''' Grid column indices. The load and save code reads and writes cells through these, while
    ''' several editor handlers use the literal numbers 0 to 3 for the same columns, so the two must
    ''' stay in step.
    ''' </summary>
    Dim GrdTag_Name As Integer = 0
    Dim GrdTag_Type As Integer = 1
    Dim GrdTag_Decimal As Integer = 2
    Dim GrdTag_MainDatabase As Integer = 3

    ''' <summary>
    ''' Set by the caller before the form loads. 1 works on udtInvBatchDet and the ConfigDescription
    ''' rows with ConfigDesType 1; 2 works on udtInvSerialNoDet and the rows with ConfigDesType 2.
    ''' Loading treats any value other than 1 like 2, while saving writes nothing for values other
    ''' than 1 or 2 and just closes the form.
    ''' </summary>
    Public tmpConfigDescrType As Integer
    ''' <summary>
    ''' Escape closes without saving; F2 takes the same path as the Save button, including its
    ''' empty-caption check.
    ''' </summary>
    Private Sub frmBatchDiscription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Fills the grid from stored configuration. The row count comes from the count held in
    ''' ConfInventoryVij, and the cells come from ConfigDescription rows of the current type read in
    ''' SrNo order, so the first record fills row 0, the second row 1, and so on.
    ''' </summary>
    Private Sub LoadConfigDescModify()
        If tmpConfigDescrType = 1 Then
            txtNoofDescription.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvBatchDet.NoOfDescription
        Else
            txtNoofDescription.TextBox1.Text = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber
        End If
        ' Val takes the leading number of the text, so "4" gives 4 rows and text with no leading
        ' digits gives 0. With 0 rows the query below is skipped and the grid stays empty.
        Me.KpGridW1.Grid.RowCount = CDbl(Val(Me.txtNoofDescription.TextBox1.Text))
        Dim cntRow As Integer

        Dim RsTemp As New ADODB.Recordset
        Dim strSQLQuery As String
        If tmpConfigDescrType = 1 Then
            strSQLQuery = "SELECT *  FROM ConfigDescription where ConfigDesType = " & 1 & " order by SrNo "
        Else
            strSQLQuery = "SELECT *  FROM ConfigDescription where ConfigDesType = " & 2 & " order by SrNo "
        End If

        ' The query runs only when there is at least one grid row to receive its records.
        If Me.KpGridW1.Grid.RowCount > 0 Then
            cntRow = 0
            RsTemp = GlobalConstant.C_EQ.RunSqlQueryExecute(strSQLQuery, , , "")

            Do While Not RsTemp.EOF
                Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Name)).Value = RsTemp.Fields("Caption").Value
                ' DesType codes map to the labels 0 Text, 1 Numeric, 2 Date and 3 Yes/No, the same
                ' strings LstType offers and the save routines map back. Decimal places are loaded
                ' only for Numeric rows and the flag only for Text rows, so other types leave
                ' those cells empty.
                If RsTemp.Fields("DesType").Value = 0 Then
                    Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Text"
                End If
                If RsTemp.Fields("DesType").Value = 1 Then
                    Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Numeric"
                End If
                If RsTemp.Fields("DesType").Value = 2 Then
                    Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Date"
                End If
                If RsTemp.Fields("DesType").Value = 3 Then
                    Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Yes/No"
                End If
                If RsTemp.Fields("DesType").Value = 1 Then
                    Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Decimal)).Value = Val(RsTemp.Fields("DecimalPlaces").Value)
                End If
                If RsTemp.Fields("DesType").Value = 0 Then
                    ' MasterTrueFalse2YesNo turns the stored flag into the Yes/No text that LstMDB
                    ' offers; the save routines apply MasterYesNo2TrueFalse to turn it back.
                    Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_MainDatabase)).Value = GlobalConstant.MasterTrueFalse2YesNo(RsTemp.Fields("MaintainDatabase").Value)
                End If
                cntRow = cntRow + 1
                RsTemp.MoveNext()
            Loop
            ' The recordset is closed only on the path that opened it.
            RsTemp.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds the editor lists and the grid layout before LoadConfigDescModify runs, because that
    ''' routine writes cells by the GrdTag indices and needs all four columns to exist already.
    ''' </summary>
    Private Sub frmBatchDiscription_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtNoofDescription.Focus()
        ' Types are identified by their label text everywhere in this form, so these four strings
        ' must match exactly the ones compared in the save routines, LstType_Text_KeyDown and
        ' RowColEnter.
        Me.LstType.ListBox1.Items.Add("Text")
        Me.LstType.ListBox1.Items.Add("Numeric")
        Me.LstType.ListBox1.Items.Add("Date")
        Me.LstType.ListBox1.Items.Add("Yes/No")
        ' The two choices for the Maintain Database column, converted to and from the stored flag
        ' by the GlobalConstant Yes/No helpers.
        Me.LstMDB.ListBox1.Items.Add("Yes")
        Me.LstMDB.ListBox1.Items.Add("No")

        Me.KpGridW1.Grid.ColumnCount = 4

        Me.KpGridW1.Grid.Columns((GrdTag_Name)).Name = "Name of Field"
        Me.KpGridW1.Grid.Columns((GrdTag_Type)).Name = "Type"
        Me.KpGridW1.Grid.Columns((GrdTag_Decimal)).Name = "Decimal Places"
        Me.KpGridW1.Grid.Columns((GrdTag_MainDatabase)).Name = "Maintain Database"

        Me.KpGridW1.Grid.Columns((GrdTag_Name)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns((GrdTag_Type)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.KpGridW1.Grid.Columns((GrdTag_Decimal)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.KpGridW1.Grid.Columns((GrdTag_MainDatabase)).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
       
        ' Fixed layout: the four column widths add up to 540 of the control's 615 pixels.
        Me.KpGridW1.Width = 615
        Me.KpGridW1.Height = 137

        Me.KpGridW1.Grid.Columns.Item(0).Width = 215
        Me.KpGridW1.Grid.Columns.Item(1).Width = 90
        Me.KpGridW1.Grid.Columns.Item(2).Width = 105
        Me.KpGridW1.Grid.Columns.Item(3).Width = 130

        Me.KpGridW1.Grid.RowCount = 0
        ' Row headers show 1-based positions, so row index 0 is labelled "1".
        For Each rows As DataGridViewRow In Me.KpGridW1.Grid.Rows
            rows.HeaderCell.Value = String.Format("{0}", rows.Index + 1)
        Next
        Call LoadConfigDescModify()
    End Sub
    ''' <summary>
    ''' Reacts to the count box. A count of 0 hides the grid; more than 20 is refused with a message
    ''' and leaves the grid at its previous row count; any other count resizes the grid and
    ''' renumbers its row headers.
    ''' </summary>
    Private Sub txtNoofDescription_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoofDescription.Text_Change
        ' Visibility is set before the limit check, so a refused count such as 25 still leaves the
        ' grid visible.
        If Val(Me.txtNoofDescription.TextBox1.Text) = 0 Then
            Me.KpGridW1.Visible = False
        Else
            Me.KpGridW1.Visible = True
        End If
        If Val(Me.txtNoofDescription.TextBox1.Text) > 20 Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Description Line Can't be More than 20."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtNoofDescription.Focus()
            Exit Sub
        End If
        ' DoEvents lets pending window messages, such as repaints, run before and after the row
        ' count changes.
        System.Windows.Forms.Application.DoEvents()
        ' Lowering the count removes rows from the end, and their entered values go with them;
        ' raising it adds empty rows at the end.
        Me.KpGridW1.Grid.RowCount = CDbl(Val(Me.txtNoofDescription.TextBox1.Text))
        System.Windows.Forms.Application.DoEvents()
        For Each rows As DataGridViewRow In Me.KpGridW1.Grid.Rows
            rows.HeaderCell.Value = String.Format("{0}", rows.Index + 1)
        Next
    End Sub
    ''' <summary>
    ''' Writes the grid into the udtInvBatchDet settings and into ConfigDescription type 1. It
    ''' expects cmdSave_Click to have already ReDimmed udtInvBatchDescriptionDet to the grid's row
    ''' count, because the loop bound comes from that array rather than from the grid.
    ''' </summary>
    Private Sub SaveBatchDescription()
        Dim RsTemp As New ADODB.Recordset
        Dim SqlStr As String = ""
        SqlStr = " "
        Dim cntRow As Integer
        Dim UBO As Integer

        ' cmdSave_Click sets this count just before the call; both store the raw text of the count
        ' box.
        GlobalConstant.ConfInventoryVij.udtInvBatchDet.NoOfDescription = Me.txtNoofDescription.TextBox1.Text
        ' All existing type 1 rows are removed first, so afterwards the table holds exactly the
        ' rows inserted below, renumbered in grid order.
        SqlStr = "Delete from ConfigDescription where ConfigDesType = " & 1
        RsTemp = GlobalConstant.C_EQ.RunSqlQueryExecute(SqlStr, , , "")
        ' The array was ReDimmed with upper bound RowCount, so UBound minus 1 is the last grid
        ' row. For example, with 3 rows the array has indices 0 to 3 and the loop runs from 0 to
        ' 2.
        For cntRow = 0 To UBound(GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet) - 1
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).Caption = Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Name)).Value
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).ConfigDesType = 1
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).DecimalPlaces = Val(Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Decimal)).Value)
            ' The label in the Type cell is mapped back to its DesType code; a cell holding none
            ' of the four labels leaves DesType unassigned here.
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Text" Then
                GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).DesType = 0
            End If
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Numeric" Then
                GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).DesType = 1
            End If
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Date" Then
                GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).DesType = 2
            End If
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Yes/No" Then
                GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).DesType = 3
            End If
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).MaintainDatabase = GlobalConstant.MasterYesNo2TrueFalse(Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_MainDatabase)).Value)
            ' SrNo is the 1-based grid position, so row 0 is stored as 1. LoadConfigDescModify
            ' orders by SrNo, which keeps the grid order across a reload.
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).SrNo = cntRow + 1
            ' Values are written by position in the order ConfigDesType, SrNo, Caption, DesType,
            ' DecimalPlaces, MaintainDatabase, which must match the table's column order. The
            ' caption is quoted with each single quote doubled, so a caption Lot's Ref is written
            ' as 'Lot''s Ref'.
            SqlStr = "Insert into ConfigDescription values (" & GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).ConfigDesType & "," _
                                                              & GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).SrNo & ", '" _
                                                              & Replace(GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).Caption, "'", "''") & "', " _
                                                              & GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).DesType & ", " _
                                                              & GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).DecimalPlaces & ", " _
                                                              & GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(cntRow).MaintainDatabase & ") "
            RsTemp = GlobalConstant.C_EQ.RunSqlQueryExecute(SqlStr, 1, 0, "")

        Next
    End Sub
    ''' <summary>
    ''' Same steps as SaveBatchDescription, applied to udtInvSerialNoDet, its DescriptionNumber
    ''' count and the ConfigDesType 2 rows.
    ''' </summary>
    Private Sub SaveSerialNoDescription()
        Dim RsTemp As New ADODB.Recordset
        Dim SqlStr As String = ""
        SqlStr = " "
        Dim cntRow As Integer
        Dim UBO As Integer

        GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber = Me.txtNoofDescription.TextBox1.Text
        SqlStr = "Delete from ConfigDescription where ConfigDesType = " & 2
        RsTemp = GlobalConstant.C_EQ.RunSqlQueryExecute(SqlStr, , , "")
        ' As in SaveBatchDescription, the array was ReDimmed to the grid's row count by
        ' cmdSave_Click, so this loop visits each grid row once.
        For cntRow = 0 To UBound(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet) - 1
            GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).Caption = Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Name)).Value
            GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).ConfigDesType = 2
            GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).DecimalPlaces = Val(Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Decimal)).Value)
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Text" Then
                GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).DesType = 0
            End If
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Numeric" Then
                GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).DesType = 1
            End If
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Date" Then
                GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).DesType = 2
            End If
            If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Type)).Value = "Yes/No" Then
                GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).DesType = 3
            End If
            GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).MaintainDatabase = GlobalConstant.MasterYesNo2TrueFalse(Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_MainDatabase)).Value)
            GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).SrNo = cntRow + 1
            SqlStr = "Insert into ConfigDescription values (" & GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).ConfigDesType & "," _
                                                              & GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).SrNo & ", '" _
                                                              & Replace(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).Caption, "'", "''") & "', " _
                                                              & GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).DesType & ", " _
                                                              & GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).DecimalPlaces & ", " _
                                                              & GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(cntRow).MaintainDatabase & ") "
            RsTemp = GlobalConstant.C_EQ.RunSqlQueryExecute(SqlStr, 1, 0, "")
        Next
    End Sub
    ''' <summary>
    ''' Stores the count, then for the current type reallocates the description array to the grid's
    ''' row count and refuses to save if any row has an empty caption. Otherwise it hands over to
    ''' the matching save routine and closes the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim RsTemp As New ADODB.Recordset
        Dim SqlStr As String = ""
        SqlStr = " "
        Dim cntRow As Integer
        Dim UBO As Integer

        If tmpConfigDescrType = 1 Then
            GlobalConstant.ConfInventoryVij.udtInvBatchDet.NoOfDescription = Me.txtNoofDescription.TextBox1.Text
        ElseIf tmpConfigDescrType = 2 Then
            GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber = Me.txtNoofDescription.TextBox1.Text
        End If
        ' Save is disabled while this runs and re-enabled only when the check fails; on success
        ' the form closes, so a second save from the same open form cannot start.
        Me.cmdSave.Enabled = False

        If tmpConfigDescrType = 1 Then
            ' ReDim without Preserve drops the previous entries; SaveBatchDescription then fills
            ' each element from index 0 to RowCount minus 1 from the grid.
            ReDim GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet(Me.KpGridW1.Grid.RowCount)

            For cntRow = 0 To UBound(GlobalConstant.ConfInventoryVij.udtInvBatchDet.udtInvBatchDescriptionDet) - 1
                ' An empty caption stops the save before anything in ConfigDescription is deleted.
                ' By then, however, the count and the reallocated array in ConfInventoryVij have
                ' already been changed above.
                If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Name)).Value = "" Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.KpGridW1.Focus()
                    Me.cmdSave.Enabled = True
                    Exit Sub
                End If
            Next
            Call SaveBatchDescription()

        ElseIf tmpConfigDescrType = 2 Then
            ' Same reallocation and caption check as the type 1 branch, for
            ' udtInvSerialDescriptionDet.
            ReDim GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet(Me.KpGridW1.Grid.RowCount)

            For cntRow = 0 To UBound(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.udtInvSerialDescriptionDet) - 1
                If Me.KpGridW1.Grid.Rows.Item(cntRow).Cells((GrdTag_Name)).Value = "" Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Field Name not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.KpGridW1.Focus()
                    Me.cmdSave.Enabled = True
                    Exit Sub
                End If
            Next
            Call SaveSerialNoDescription()
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Commits the txtNum overlay on Enter: its text goes into the Decimal Places cell of the
    ''' current row, and the current cell then moves one column right.
    ''' </summary>
    Private Sub txtNum_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNum.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            ' SuppressKeyPress keeps the Enter from being processed as a character by the text
            ' box.
            e.SuppressKeyPress = True
            txtNum.Visible = False
            ' The current cell is pinned to column 2 before the value is written, so the move
            ' below always lands on column 3 of the same row.
            Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells((GrdTag_Decimal))
            Me.KpGridW1.Grid.CurrentCell.Value = txtNum.TextBox1.Text
            txtNum.Visible = False
            Me.KpGridW1.Focus()
            If e.KeyCode = Keys.Enter Then
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells((Me.KpGridW1.Grid.CurrentCell.ColumnIndex) + 1)
                    Me.KpGridW1.Focus()
                Else
                    If Me.KpGridW1.Grid.CurrentRow.Index <= 10 Then
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        Me.KpGridW1.Focus()
                    End If
                End If
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Commits the txtName overlay on Enter into the Name of Field cell, then moves to the Type
    ''' column of the same row, where RowColEnter or a keypress can open LstType.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            CompInfo.EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtName.Visible = False
            ' Writing through CurrentCell after pinning it to column 0 puts the name in the right
            ' cell even if the grid's current cell had moved while the overlay was open.
            Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells((GrdTag_Name))
            Me.KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
            txtName.Visible = False
            Me.KpGridW1.Focus()

            If e.KeyCode = Keys.Enter Then
                If Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells((Me.KpGridW1.Grid.CurrentCell.ColumnIndex) + 1)
                    Me.KpGridW1.Focus()
                Else
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    Me.KpGridW1.Focus()
                End If
            End If
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Commits the chosen LstType label into the current Type cell, then moves to the next cell the
    ''' type uses. Text goes to Maintain Database and Numeric goes to Decimal Places; Date and
    ''' Yes/No clear both extra cells and go to the next row's name, or to Save on the last row.
    ''' </summary>
    Private Sub LstType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LstType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            Me.KpGridW1.Grid.CurrentCell.Value = Me.LstType.ListBox1.Text
            If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or (e.KeyCode = Keys.Enter)) Then
                ' Defaults apply only when the target cell is blank, so a value already there is
                ' kept, and the other extra cell is cleared at the same time. For example,
                ' choosing Numeric on a blank row sets Decimal Places to "0" and clears Maintain
                ' Database.
                If Me.LstType.ListBox1.Text = "Text" Then
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(3)
                    If Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "" Then
                        Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "No"
                        Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    End If
                ElseIf Me.LstType.ListBox1.Text = "Numeric" Then
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    If Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "" Then
                        Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = "0"
                        Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    End If
                ElseIf Me.LstType.ListBox1.Text = "Date" Then
                    Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    ' Rows.Count equal to the index plus 1 means the current row is the last, for
                    ' example 3 rows at index 2. Exit Sub then skips the hide and grid-refocus
                    ' steps at the end of this handler.
                    If Me.KpGridW1.Grid.Rows.Count <> Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf Me.KpGridW1.Grid.Rows.Count = Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                        Me.cmdSave.Focus()
                        Exit Sub
                    End If
                ElseIf Me.LstType.ListBox1.Text = "Yes/No" Then
                    Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value = ""
                    Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = ""
                    If Me.KpGridW1.Grid.Rows.Count <> Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf Me.KpGridW1.Grid.Rows.Count = Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                        Me.LstType.Visible = False
                        Me.cmdSave.Focus()
                        Exit Sub
                    Else
                        Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2)
                    End If
                End If
            End If
            ' On the paths that stay in the grid, the list is hidden and focus returns to the grid
            ' at the newly chosen cell.
            Me.LstType.Visible = False
            Me.KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Commits Yes or No into the Maintain Database cell, then moves to the first column of the
    ''' next row; on the last row it instead hides the list and focuses Save.
    ''' </summary>
    Private Sub LstMDB_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LstMDB.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_GridList = True
            CompInfo.EnterKey_NotValid = True
            Me.KpGridW1.Grid.CurrentCell.Value = Me.LstMDB.ListBox1.Text
            ' RowCount not equal to the index plus 1 means a next row exists; the Else branch is
            ' therefore taken on the last row.
            If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Or (e.KeyCode = Keys.Enter)) And Me.KpGridW1.Grid.RowCount <> Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            Else
                Me.LstMDB.Visible = False
                Me.cmdSave.Focus()
                Exit Sub
            End If
            Me.LstMDB.Visible = False
            Me.KpGridW1.Focus()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Any cell focus in the grid hides all four overlay editors and clears
    ''' CompInfo.GridValueValid, so at most one editor is visible: the one a later handler opens.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        CompInfo.GridValueValid = False
        Me.txtNum.Visible = False
        Me.txtName.Visible = False
        Me.LstMDB.Visible = False
        Me.LstType.Visible = False
    End Sub
    ''' <summary>
    ''' Handles Enter-style navigation in the grid. An empty cell opens the editor for its column,
    ''' but Decimal Places opens only for Numeric rows and Maintain Database only for Text rows. A
    ''' filled or non-applicable cell instead moves the current cell along the same path the editors
    ''' follow.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' colIndex is the candidate next column, adjusted below according to the row's type.
        Dim colIndex As Integer = Me.KpGridW1.Grid.CurrentCell.ColumnIndex + 1

        If (Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells((0)).Value = "") Then
            Me.txtName.TextLoadType = TextLoadType.ProperCase
            Me.txtName.TextBox1.Text = ""
            Me.txtName.TextBox1.SelectionStart = 1
            ' The overlay is placed over the cell by adding the grid control's Left and Top to the
            ' cell rectangle, which is measured relative to the grid, so this assumes the editors
            ' share KpGridW1's container.
            Me.txtName.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
            Me.txtName.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
            Me.txtName.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtName.Visible = True
            Me.txtName.Focus()
            Me.txtName.TextBox1.Text = ""
            Me.txtName.TextBox1.SelectionStart = 1
        ElseIf (Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells((1)).Value = "") Then
            Me.LstType.TextBox1.Text = ""
            Me.LstType.TextBox1.SelectionStart = 1
            Me.LstType.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
            Me.LstType.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
            Me.LstType.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.LstType.Focus()
            Me.LstType.Visible = True
            Me.LstType.TextBox1.Text = ""
            Me.LstType.TextBox1.SelectionStart = 1
            ' The queued space and backspace reach the list only after this handler returns and
            ' focus has moved to it; they cancel out, leaving its text empty.
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        ElseIf Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 2 And Len(Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(2).Value) = 0 And Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" Then
            Me.txtNum.TextLoadType = TextLoadType.NumbericOnly
            Me.txtNum.TextBox1.Text = ""
            Me.txtNum.TextBox1.SelectionStart = 1
            Me.txtNum.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
            Me.txtNum.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
            Me.txtNum.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.txtNum.Visible = True
            Me.txtNum.Focus()
            Me.txtNum.TextBox1.Text = ""
            Me.txtNum.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        ElseIf Me.KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(3).Value = "" And Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text" Then
            Me.LstMDB.TextBox1.Text = ""
            Me.LstMDB.TextBox1.SelectionStart = 1
            Me.LstMDB.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
            Me.LstMDB.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
            Me.LstMDB.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Me.LstMDB.Visible = True
            Me.LstMDB.Focus()
            Me.LstMDB.TextBox1.Text = ""
            Me.LstMDB.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
            System.Windows.Forms.SendKeys.Send("{backspace}")
            CompInfo.EnterKey_NotValid = True
        Else
            ' Worked paths from column 1: a Text row gets colIndex 2, bumped to 3 so Decimal
            ' Places is skipped, while a Numeric row keeps 2 and the last ElseIf moves it to
            ' Decimal Places. From column 2, a Numeric row goes to the next row's name, or to Save
            ' on the last row.
            If Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Text" And colIndex = 2 Then
                colIndex = colIndex + 1
            End If
            If Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Numeric" And colIndex = 3 Then
                If Me.KpGridW1.Grid.Rows.Count <> Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ElseIf Me.KpGridW1.Grid.Rows.Count = Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                    Me.cmdSave.Focus()
                Else
                End If
            ElseIf Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Date" And colIndex = 2 Then
                If Me.KpGridW1.Grid.Rows.Count <> Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ElseIf Me.KpGridW1.Grid.Rows.Count = Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                    Me.cmdSave.Focus()
                    Exit Sub
                End If
                Me.txtName.Visible = False
                Me.KpGridW1.Focus()
                System.Windows.Forms.Application.DoEvents()
            ElseIf Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = "Yes/No" And colIndex = 2 Then
                If Me.KpGridW1.Grid.Rows.Count <> Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ElseIf Me.KpGridW1.Grid.Rows.Count = Me.KpGridW1.Grid.CurrentRow.Index + 1 Then
                    Me.cmdSave.Focus()
                    Exit Sub
                End If
                Me.txtName.Visible = False
                Me.KpGridW1.Focus()
                System.Windows.Forms.Application.DoEvents()
            ElseIf Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> colIndex And Me.KpGridW1.Grid.CurrentCell.ColumnIndex <> 3 Then
                Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells(colIndex)
            Else
                If Me.KpGridW1.Grid.CurrentRow.Index + 1 = Me.KpGridW1.Grid.RowCount Then
                    Me.cmdSave.Focus()
                Else
                    Me.KpGridW1.Grid.CurrentCell = Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any typed character other than Tab (9) or Enter (13) opens the editor for the current
    ''' column, seeded with that character and with the caret after it. Typing over a filled cell
    ''' therefore starts a new value rather than extending the old one.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Name Then
                Me.txtName.TextBox1.Text = ""
                Me.txtName.TextBox1.SelectionStart = 1
                Me.txtName.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
                Me.txtName.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
                Me.txtName.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtName.Visible = True
                Me.txtName.Focus()
                Me.txtName.TextBox1.Text = e.KeyChar
                Me.txtName.TextBox1.SelectionStart = 1
            End If
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Type Then
                Me.LstType.TextBox1.SelectionStart = 1
                Me.LstType.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
                Me.LstType.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
                Me.LstType.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.LstType.Visible = True
                Me.LstType.Focus()
                Me.LstType.TextBox1.Text = e.KeyChar
                Me.LstType.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            End If
            ' Unlike RowColEnter, this opens txtNum and LstMDB whatever the row's Type is.
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Decimal Then
                Me.txtNum.TextBox1.SelectionStart = 1
                Me.txtNum.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
                Me.txtNum.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
                Me.txtNum.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtNum.Visible = True
                Me.txtNum.Focus()
                Me.txtNum.TextBox1.Text = e.KeyChar
                Me.txtNum.TextBox1.SelectionStart = 1
                CompInfo.EnterKey_NotValid = True
            End If
            ' LstMDB is cleared first and then receives the typed character, which becomes its
            ' whole text.
            If Me.KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainDatabase Then
                Me.LstMDB.TextBox1.Text = ""
                Me.LstMDB.TextBox1.SelectionStart = 1
                Me.LstMDB.Left = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Left + Me.KpGridW1.Left
                Me.LstMDB.Top = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Top + Me.KpGridW1.Top
                Me.LstMDB.Width = Me.KpGridW1.Grid.GetCellDisplayRectangle(Me.KpGridW1.Grid.CurrentCell.ColumnIndex, Me.KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.LstMDB.Visible = True
                Me.LstMDB.Focus()
                Me.LstMDB.TextBox1.Text = e.KeyChar
                Me.LstMDB.TextBox1.SelectionStart = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Label4 works as a close control; like Escape, it leaves without saving.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
End Class
