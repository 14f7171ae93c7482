' Lets the user attach gate-pass references to the voucher identified by FormID and vchcode, using
' a grid of 100 numbered rows in a borderless dialog that is dragged by its title label. Load
' builds the six grid columns and fills them from the stored VchGatePassRef rows; the Y/N field
' shows whether any rows exist, and its change handler shows or hides the grid. When
' RectypeAdjustID is 42, typing or pressing Enter in the first column opens a text box over the
' cell and a pick list filled by LoadGatePassRef, and choosing an entry copies its fields into the
' row. Save deletes the voucher's stored rows and inserts one row for each filled grid row, then
' sets ApplyGatePass and CompInfo.YesNoClick before closing. The loadFailed and saveFailed flags
' let the loader and the saver stop the save button from going further.
Imports System.Drawing.Rectangle
Public Class frmGatePassAdjRef
    ''' <summary>
    ''' Together with vchcode, this selects the stored rows that load reads and save deletes and
    ''' rewrites; its single quotes are doubled before it goes into SQL.
    ''' </summary>
    Public FormID As String
    Dim firstActive As Boolean
    ''' <summary>
    ''' Set only by a completed save, from the Y/N field as it stands after InsertGridChanges has
    ''' rewritten it.
    ''' </summary>
    Public ApplyGatePass As Boolean
    Public vchcode As Long
    Public Dated As Date
    Public RecTypeID As Long
    ''' <summary>
    ''' The value 42 turns on the pick list for the first column; the value is also stored as
    ''' AdjRecType on each inserted row.
    ''' </summary>
    Public RectypeAdjustID As Long
    Public SeriesCode As Long
    Public Vchtype As Long
    Public PartyCode As Long

    Private tmpR1 As Integer
    Private tmpC1 As Integer
    ''' <summary>
    ''' Save deletes every stored row for the voucher before inserting, so saving after a failed
    ''' load would erase rows the user never saw. For that reason this flag blocks save for the life
    ''' of the dialog.
    ''' </summary>
    Private loadFailed As Boolean
    ''' <summary>
    ''' Cleared at the start of each save attempt and set by its error handler, so one failed
    ''' attempt does not block a later retry.
    ''' </summary>
    Private saveFailed As Boolean
#Region "Variables"
    '-------------------Mouse Locator Code Here

    Private drag As Boolean

    ''' <summary>
    ''' Offset of the cursor from the form's left edge, taken at mouse-down so the form keeps that
    ''' offset while dragged instead of jumping its corner to the cursor.
    ''' </summary>
    Private mousex As Integer

    Private mousey As Integer

    '---------------------------End Mouse Locator
    Private GrdTag_RefNo As Integer = 0
    ''' <summary>
    ''' Column indexes into the grid; the order here is the on-screen column order.
    ''' </summary>
    Private GrdTag_Dated As Integer = 1
    Private GrdTag_ItmDesc As Integer = 2
    Private GrdTag_DocDate As Integer = 3
    Private GrdTag_DocNo As Integer = 4
    Private GrdTag_Refcode As Integer = 5
    ''' <summary>
    ''' Used as the grid's column count, so it must be one more than the highest column index above.
    ''' </summary>
    Private GrdTag_ColIndex As Integer = 6

#End Region

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        '---------------Mouse Position

        Me.drag = True

        Me.mousex = MousePosition.X - Me.Left

        Me.mousey = MousePosition.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        '-------------------Mouse Get

        If Me.drag Then

            ' Example: with the form at Left 100, a click at screen X 130 gives mousex 30; when
            ' the cursor moves to X 200, Left becomes 170.
            Me.Top = MousePosition.Y - Me.mousey

            Me.Left = MousePosition.X - Me.mousex

        End If

    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp

        Me.drag = False
    End Sub

    ''' <summary>
    ''' Only records the first activation; no other work depends on it in this form.
    ''' </summary>
    Private Sub frmGatePassAdjRef_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ''=== With Focus
        If Me.firstActive Then
            Return

        End If

        Me.firstActive = True
    End Sub
    Private Sub frmGatePassAdjRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape first closes whichever lookup overlay is open; only a second Escape, with nothing
        ' open, asks whether to quit.
        If e.KeyCode = Windows.Forms.Keys.Escape And (ListMasters.Visible = True Or txtRefFinishGoods.Visible = True Or FinishGoodsList.Visible = True) Then
            ListMasters.Visible = False
            txtRefFinishGoods.Visible = False
            FinishGoodsList.Visible = False
        ElseIf e.KeyCode = Windows.Forms.Keys.Escape Then
            ' Reset so that a leftover 1 from an earlier dialog is not read as a yes; only 1 after
            ' the dialog counts as a yes.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' frmMsgYesNo is used through its default instance, so disposing it here means the
            ' next use gets a fresh form.
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Me.Close()

                CompInfo.YesNoClick = 0
            End If
        ElseIf (e.KeyCode = Windows.Forms.Keys.S And e.Alt = True) Or (e.KeyCode = Windows.Forms.Keys.F2) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        If loadFailed Then
            MsgBox("Stored references could not be loaded, so they cannot be saved.")
            Exit Sub
        End If
        ' InsertGridChanges runs before ApplyGatePass is read, because it rewrites the Y/N field
        ' from the grid rows it actually saved.
        InsertGridChanges()
        If saveFailed Then Exit Sub
        ' Leaves 1 behind after Close, which is the value the form sets only on a completed save.
        CompInfo.YesNoClick = 1
        If txtApplyGatePass.TextBox1.Text = "Y" Then
            ApplyGatePass = True
        Else
            ApplyGatePass = False
        End If

        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub frmGatePassAdjRef_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' ColumnCount is 6, so the columns are indexes 0 to 5; RefCode stays hidden but carries
        ' the reference code into save.
        KpGridW1.Grid.ColumnCount = GrdTag_ColIndex
        lblTitle.Text = "Gate Pass Adjustment"
        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Ref. No"
        KpGridW1.Grid.Columns(GrdTag_Dated).Name = "Ref. Date"
        KpGridW1.Grid.Columns(GrdTag_DocDate).Name = "Doc. Date"
        KpGridW1.Grid.Columns(GrdTag_DocNo).Name = "Doc. No"
        KpGridW1.Grid.Columns(GrdTag_Refcode).Name = "RefCode"
        KpGridW1.Grid.Columns(GrdTag_ItmDesc).Name = "Item Description"
        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 200
        KpGridW1.Grid.Columns(GrdTag_Dated).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DocDate).Width = 120
        KpGridW1.Grid.Columns(GrdTag_DocNo).Width = 120
        KpGridW1.Grid.Columns(GrdTag_Refcode).Width = 120
        KpGridW1.Grid.Columns(GrdTag_ItmDesc).Width = 250

        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Dated).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_DocDate).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_DocNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_Refcode).Visible = False
        ' The row count is fixed at 100, so at most 100 references fit; a 101st stored record
        ' makes LoadGridModify index past the last row, and its handler then sets loadFailed.
        KpGridW1.Grid.RowCount = 100
        'RowNo is diaplayed as Row Header i.e. at extreme left
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            ' The row headers are numbered from 1, so grid row 0 shows as 1.
            R.HeaderCell.Value = String.Format("{0}", R.Index + 1)
        Next
        KpGridW1.Focus()
        ' The grid is filled only after the columns and the 100 rows exist, because LoadGridModify
        ' writes into existing cells by index.
        LoadGridModify(vchcode)
        ' A white selection colour keeps the current cell from showing a highlight; the
        ' cell-lost-focus handler applies it again.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

#Region "Move to Next"
    Private Sub KpGridW1_Grid_CellLostFocus(sender As Object, e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
#End Region


    ''' <summary>
    ''' Rows are filled from row 0 in the order the recordset returns them. The Y/N field ends as Y
    ''' when at least one record came back and as N when none did.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        ' Any error stops loading, is reported, and blocks saving.
        On Error GoTo ErrLoad
        Dim tmprs As ADODB.Recordset
        tmprs = New ADODB.Recordset
        Dim Tmpstr As String
        ' vchcode is concatenated as a number, while FormID is quoted with its quotes doubled.
        Tmpstr = "SELECT *  FROM VchGatePassRef  where  FormID = '" & Replace(FormID, "'", "''") & "' and   Vchcode = " & vchcode & " "
        Dim rowIndex As Integer = 0
        tmprs = C_EQ.RunTmpSqlQueryExecute(Tmpstr, 1)
        txtApplyGatePass.TextBox1.Text = "N"
        While tmprs.EOF = False
            txtApplyGatePass.TextBox1.Text = "Y"
            ' rowIndex counts the records read, so the nth record lands in grid row n-1.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_RefNo).Value = tmprs.Fields("RefNo").Value
            ' Dates are shown as dd-MM-yyyy text, and InsertGridChanges parses them back in that
            ' format.
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Dated).Value = Format(tmprs.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_DocDate).Value = Format(tmprs.Fields("PartyDocDate").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_DocNo).Value = tmprs.Fields("PartyDocNo").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Refcode).Value = tmprs.Fields("Refcode").Value
            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItmDesc).Value = tmprs.Fields("ItemDesc").Value
            rowIndex = rowIndex + 1

            tmprs.MoveNext()
        End While
        tmprs.Close()
        Exit Sub
ErrLoad:
        loadFailed = True
        MsgBox("Stored references could not be loaded: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Dates that load wrote come back as dd-MM-yyyy text and are read with the invariant culture,
    ''' so "05-03-2024" gives 5 March 2024. Any other value falls back to CDate, which uses the
    ''' current culture and throws on text it cannot read; the throw lands in the caller's error
    ''' handler.
    ''' </summary>
    Private Function ParseGridDate(ByVal v As Object) As Date
        Dim d As Date
        If Date.TryParseExact(CStr(v), "dd-MM-yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, d) Then Return d
        Return CDate(v)
    End Function
    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

#Region "INSERT Data from Grid to VchGatePassRef TABLE"

    ''' <summary>
    ''' Stored rows are replaced rather than updated: the delete, then one INSERT statement for each
    ''' grid row from the top down to the first row with an empty RefNo.
    ''' </summary>
    Private Sub InsertGridChanges()
        ' Any error jumps to the handler, which reports it and keeps the dialog open. Rows
        ' inserted before the error stay, and the earlier delete is not undone.
        On Error GoTo ErrHand
        saveFailed = False
        ''=== START Here
        Dim rs As New ADODB.Recordset
        Dim Rs1 As New ADODB.Recordset
        Dim tmpStr As String
        ' The delete runs before the Y/N check, so saving with the field set to N clears every
        ' stored reference for the voucher.
        tmpStr = "Delete from  VchGatePassRef where  FormID = '" & Replace(FormID, "'", "''") & "' and  vchcode = " & vchcode & " "
        rs = C_EQ.RunTmpSqlQueryExecute(tmpStr, 1)
        If txtApplyGatePass.TextBox1.Text = "N" Then
            Exit Sub
        End If
        Dim r As Integer
        ' The field is reset and then set to Y on each inserted row, so it ends as Y only when the
        ' first grid row holds a RefNo.
        txtApplyGatePass.TextBox1.Text = "N"
        For r = 0 To KpGridW1.Grid.Rows.Count - 1
            ' An empty or unset RefNo ends the save, so filled rows below a blank row are not
            ' written.
            If Me.KpGridW1.Grid.Rows(r).Cells(GrdTag_RefNo).Value = Nothing Then
                Exit For
            End If

            txtApplyGatePass.TextBox1.Text = "Y"
            ' Each entry pairs a column name with the SQL text of its value; the two loops below
            ' join the names, then the values, in the same order.
            Dim FldAddFx As New List(Of Galaxy)
            FldAddFx.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
            ' Dates go in as #dd-MMM-yyyy# literals. For example, a cell holding "05-03-2024"
            ' becomes #05-Mar-2024# when month names are English.
            FldAddFx.Add(New Galaxy("Dated", "#" & Format(ParseGridDate(KpGridW1.Grid.Rows(r).Cells(GrdTag_Dated).Value), "dd-MMM-yyyy") & "#"))
            FldAddFx.Add(New Galaxy("PartyDocDate", "#" & Format(ParseGridDate(KpGridW1.Grid.Rows(r).Cells(GrdTag_DocDate).Value), "dd-MMM-yyyy") & "#"))
            FldAddFx.Add(New Galaxy("VchCode", KP_LongValue(vchcode)))
            ' Numeric fields are added as they are and become plain numbers in the statement text.
            FldAddFx.Add(New Galaxy("VchType", Vchtype))
            FldAddFx.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(r).Cells(GrdTag_RefNo).Value)))
            FldAddFx.Add(New Galaxy("RefCode", KP_StringValue(KpGridW1.Grid.Rows(r).Cells(GrdTag_Refcode).Value)))
            ' The RefNo cell is written to both the RefNo and VchNo columns.
            FldAddFx.Add(New Galaxy("VchNo", KP_StringValue(KpGridW1.Grid.Rows(r).Cells(GrdTag_RefNo).Value)))
            FldAddFx.Add(New Galaxy("RecType", RecTypeID))
            FldAddFx.Add(New Galaxy("AdjRecType", RectypeAdjustID))
            ' ItemSrNo is the zero-based grid row, so the first reference is stored as 0.
            FldAddFx.Add(New Galaxy("ItemSrNo", r))
            FldAddFx.Add(New Galaxy("Method", 2))
            FldAddFx.Add(New Galaxy("PartyCode", PartyCode))
            ' PartyCode is stored in both PartyCode and MCCode.
            FldAddFx.Add(New Galaxy("MCCode", PartyCode))
            FldAddFx.Add(New Galaxy("Narration1", KP_StringValue("")))
            FldAddFx.Add(New Galaxy("Narration2", KP_StringValue("")))
            FldAddFx.Add(New Galaxy("ItemDesc", KP_StringValue(KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmDesc).Value)))
            FldAddFx.Add(New Galaxy("PartyDocNo", KP_StringValue(KpGridW1.Grid.Rows(r).Cells(GrdTag_DocNo).Value)))
            ' This reads grid row 0 whatever r is, and it runs only while PurchaseBillNo is
            ' Nothing, so the first pass with a positive RefCode fills the shared structure from
            ' the first row and later passes skip it.
            If (KpGridW1.Grid.Rows(0).Cells(GrdTag_Refcode).Value > 0 And MasterStuctures.udtVchPurchaseGst.PurchaseBillNo = Nothing) Then
                MasterStuctures.udtVchPurchaseGst.Dated = KpGridW1.Grid.Rows(0).Cells(GrdTag_DocDate).Value
                MasterStuctures.udtVchPurchaseGst.PurchaseBillNo = Trim(KpGridW1.Grid.Rows(0).Cells(GrdTag_DocNo).Value)
                MasterStuctures.udtVchPurchaseGst.DescriptionofGoods = Trim(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmDesc).Value)
            End If
            tmpStr = ""
            ' Builds one statement of the form INSERT INTO VchGatePassRef (FormID ,Dated,…) values
            ' ( 'x',#…#,… ), with a comma before every entry after the first.
            tmpStr = " INSERT INTO VchGatePassRef ("
            For c As Integer = 0 To FldAddFx.Count - 1
                Dim galaxyPara As Galaxy = FldAddFx.Item(c)
                If (c > 0) Then
                    tmpStr = tmpStr & ","
                End If
                tmpStr = tmpStr & galaxyPara.ColumnName
                galaxyPara = Nothing
            Next
            tmpStr = tmpStr & ") values ( "
            For c As Integer = 0 To FldAddFx.Count - 1
                Dim galaxyPara As Galaxy = FldAddFx.Item(c)
                If (c > 0) Then
                    tmpStr = tmpStr & ","
                End If
                tmpStr = tmpStr & galaxyPara.ColumnValue
                galaxyPara = Nothing
            Next
            tmpStr = tmpStr & " )"
            C_EQ.RunTmpSqlQueryExecute(tmpStr, 1)
        Next
        ''=== END HERE

        Exit Sub
ErrHand:
        ' Rows inserted before the failure stay in the table, and the dialog stays open because
        ' cmdSave_Click checks this flag.
        saveFailed = True
        MsgBox("The references could not be saved: " & Err.Description)
    End Sub
#End Region
    ''' <summary>
    ''' Handles Enter in the grid by moving to the next visible column, or to the first column of
    ''' the next row. Escape is marked handled so the grid does not act on it.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim i As Integer
        If e.KeyCode = Windows.Forms.Keys.Escape Then

            e.Handled = True
        End If
        If RectypeAdjustID = 42 Then
            ' An unset RefNo compares equal to "" here, so a fresh row also opens the pick list.
            If e.KeyCode = Windows.Forms.Keys.Enter And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" Then
                LoadGatePassRef(Me.FinishGoodsList)

                txtRefFinishGoods.Text = ""

                ''=== SelectionStart Function Is Used To Locate The Cursor In The Text Box
                txtRefFinishGoods.SelectionStart = 1
                txtRefFinishGoods.Visible = True
                txtRefFinishGoods.Size = KpGridW1.Grid.CurrentCell.Size
                ' GetCellDisplayRectangle is relative to the inner grid; adding the control's Left
                ' and Top moves the rectangle into the form's coordinates, so the text box sits
                ' over the current cell.
                txtRefFinishGoods.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefFinishGoods.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefFinishGoods.Focus()
                FinishGoodsList.Left = KpGridW1.Left
                FinishGoodsList.Top = txtRefFinishGoods.Top + txtRefFinishGoods.Height + 5
                FinishGoodsList.Visible = True
                FinishGoodsList.Width = KpGridW1.Width

                ' The top entry is selected and focused, so a second Enter picks it at once
                ' through FinishGoodsList_KeyDown.
                If FinishGoodsList.Items.Count > 0 And FinishGoodsList.Visible = True Then
                    FinishGoodsList.TopItem.Selected = True
                    FinishGoodsList.Focus()
                End If

                Dim C1 As Integer
                Dim C2 As Integer

                C1 = KpGridW1.Grid.CurrentCell.ColumnIndex
                C2 = C1

                ' Finds the first visible column to the right. When none is found, C2 stays equal
                ' to the current column, and that is what sends the cursor to the next row.
                For i = (KpGridW1.Grid.CurrentCell.ColumnIndex) + 1 To (KpGridW1.Grid.ColumnCount - 1)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        C2 = i
                        Exit For
                    End If
                Next

                If ((KpGridW1.Grid.CurrentCell.ColumnIndex <> C2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or C2 > 75) Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)  '== Next Row First Column
                End If
                Exit Sub
            End If
        End If
        Dim Col1 As Integer
        Dim Col2 As Integer

        Col1 = KpGridW1.Grid.CurrentCell.ColumnIndex
        Col2 = Col1

        For i = (KpGridW1.Grid.CurrentCell.ColumnIndex) + 1 To (KpGridW1.Grid.ColumnCount - 1)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                Col2 = i
                Exit For
            End If
        Next

        ' Example: from column 0, column 1 is visible, so the cursor moves there. From column 4,
        ' column 5 is hidden, so C2 stays 4 and the cursor goes to row r+1, column 0, or to the
        ' Save button on row 99.
        If ((KpGridW1.Grid.CurrentCell.ColumnIndex <> Col2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or Col2 > 75) Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            cmdSave.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)  '== Next Row First Column
        End If
    End Sub

    ''' <summary>
    ''' Enter copies the selected entry into the current row; an entry with no selection or no Tag
    ''' is ignored.
    ''' </summary>
    Private Sub FinishGoodsList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FinishGoodsList.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If Me.FinishGoodsList.SelectedItems.Count = 0 Then
                Exit Sub
            End If
            If Me.FinishGoodsList.SelectedItems(0).Tag = Nothing Then
                Exit Sub
            End If
            ' The Tag must hold six semicolon-separated fields in this order: RefCode, RefNo,
            ' Dated, ItemDesc, DocDate, DocNo. Fewer than six raises an index error, which this
            ' handler does not catch.
            Dim AdjRefData = Split(Me.FinishGoodsList.SelectedItems(0).Tag, ";")
            FinishGoodsList.Visible = False
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Refcode).Value = AdjRefData(0)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_RefNo).Value = AdjRefData(1)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Dated).Value = AdjRefData(2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItmDesc).Value = AdjRefData(3)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DocDate).Value = AdjRefData(4)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_DocNo).Value = AdjRefData(5)
            txtRefFinishGoods.Text = ""
            txtRefFinishGoods.Visible = False
            KpGridW1.Grid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs an incremental search: each key selects the first list entry whose text starts with the
    ''' typed text, ignoring case, and moves focus to the list so Enter there picks it.
    ''' </summary>
    Private Sub txtRefFinishGoods_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefFinishGoods.KeyPress
        Dim lm As ListViewItem
        ' Enter is left to the list's KeyDown handler and does not search.
        If Asc(e.KeyChar) = 13 Then
            Exit Sub
        End If
        ' With the caret at the start, the old text is cleared, so typing there begins a new
        ' search.
        If txtRefFinishGoods.SelectionStart = 0 Then
            txtRefFinishGoods.Text = ""
        End If

        ''=== Multiple Column Insert
        If e.KeyChar = Chr(8) = False Then

            For Each lm In FinishGoodsList.Items
                ' KeyPress fires before the character is added, so the character is appended by
                ' hand. Example: with "gp" typed and "-" pressed, the search looks for entries
                ' starting "GP-".
                If Mid(UCase(lm.Text), 1, Len(txtRefFinishGoods.Text & e.KeyChar)) = UCase(txtRefFinishGoods.Text & e.KeyChar) Then
                    FinishGoodsList.Items(lm.Index).Selected = True
                    FinishGoodsList.Items(lm.Index).EnsureVisible()
                    FinishGoodsList.Focus()
                    Exit Sub
                End If
            Next
            Exit Sub
        End If

        ''=== Erase Single Column
        For Each lm In FinishGoodsList.Items
            ' Backspace matches the text minus its last character. Math.Max keeps the length at
            ' zero or more, so on one character or none the prefix is empty and the first entry
            ' matches.
            If Mid(UCase(lm.Text), 1, Math.Max(Len(txtRefFinishGoods.Text) - 1, 0)) = UCase(Mid(txtRefFinishGoods.Text, 1, Math.Max(Len(txtRefFinishGoods.Text) - 1, 0))) Then
                FinishGoodsList.Items(lm.Index).Selected = True
                FinishGoodsList.Items(lm.Index).EnsureVisible()
                FinishGoodsList.Focus()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks the same quit question as Escape; only a yes closes the form.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 1 Then
            CompInfo.YesNoClick = 0
            Me.Close()
        End If
    End Sub

    Private Sub txtApplyGatePass_Load(sender As System.Object, e As System.EventArgs) Handles txtApplyGatePass.Load

    End Sub

    ''' <summary>
    ''' Any value other than Y hides the grid together with every lookup overlay, so no overlay is
    ''' left floating over a hidden grid.
    ''' </summary>
    Private Sub txtApplyGatePass_Text_Change(sender As Object, e As System.EventArgs) Handles txtApplyGatePass.Text_Change
        If txtApplyGatePass.TextBox1.Text = "Y" Then
            KpGridW1.Visible = True
        Else
            KpGridW1.Visible = False
            ListMasters.Visible = False
            txtRefFinishGoods.Visible = False
            FinishGoodsList.Visible = False
        End If
    End Sub

    Private Sub txtRefFinishGoods_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtRefFinishGoods.TextChanged
    End Sub

    ''' <summary>
    ''' Unlike the Enter path, any key pressed in the first column opens the pick list, even when
    ''' the row already has a RefNo.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If RectypeAdjustID = 42 Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then

                LoadGatePassRef(Me.FinishGoodsList)

                txtRefFinishGoods.Text = ""

                ''=== SelectionStart Function Is Used To Locate The Cursor In The Text Box
                txtRefFinishGoods.SelectionStart = 1
                txtRefFinishGoods.Visible = True
                txtRefFinishGoods.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefFinishGoods.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefFinishGoods.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefFinishGoods.Focus()
                FinishGoodsList.Left = KpGridW1.Left
                FinishGoodsList.Top = txtRefFinishGoods.Top + txtRefFinishGoods.Height + 5
                FinishGoodsList.Visible = True
                FinishGoodsList.Width = KpGridW1.Width

                If FinishGoodsList.Items.Count > 0 And FinishGoodsList.Visible = True Then
                    FinishGoodsList.TopItem.Selected = True
                    FinishGoodsList.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub ListMasters_Load(sender As Object, e As System.EventArgs) Handles ListMasters.Load

    End Sub
End Class
