''' <summary>
''' Lets the user split one item line's quantities and value across storage bins and saves those
''' rows to MasterBinItem when VchBinType is False, or to VchBinItem when it is True. The caller
''' fills the public fields (MCCode, the item totals, unit names, conversion factors, serial numbers
''' and voucher header values) before showing the form. Load builds a five-column grid, hides the
''' columns the units and mode make needless, and reloads saved rows for MCCode. Typing in a cell
''' opens the txtBin or txtqty overlay over it, and the overlay's Enter handler writes the value
''' back, derives the other columns through GridCellEditCalculate and refreshes the totals through
''' RecalculateGrid. Save checks those totals against MainQty and MainAmount, deletes the old rows,
''' inserts the grid rows and sets CompInfo.YesNoClick to 1 before closing, so the caller can tell a
''' save from a plain close.
''' </summary>
Public Class frmConfigBin
    ''' <summary>
    ''' Drag state for moving the borderless form by its title label: the flag is set while the
    ''' mouse is held, and mousex and mousey keep the cursor's offset from the form's top-left
    ''' corner.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Besides picking the table, this flag decides which key the save deletes by (MCSrNo or
    ''' GridSrNo) and whether the Value column is shown at all.
    ''' </summary>
    Public VchBinType As Boolean    '// false means Master Picking. True means Transfer Voucher.
    ''' <summary>
    ''' Passed by cmdSave_Click to InsertGridBinChanges as GridRowIndex, so it is both the key of
    ''' the MasterBinItem delete and the MCSrNo written on each inserted row.
    ''' </summary>
    Public MCSrno As Integer
    ''' <summary>
    ''' Staging buffer with one entry per grid row, indices 0 to 999, rebuilt on every save. Entries
    ''' past the last saved row keep old values but are never written.
    ''' </summary>
    Dim udtItemBinRef(999) As InventryVoucherUDT.udtVchItemMCBin
    ''' <summary>
    ''' Key of the VchBinItem rows for this line: the transfer-voucher delete removes every row with
    ''' it and each insert writes it back.
    ''' </summary>
    Public GridSrNo As Integer
    ''' <summary>
    ''' Written as MasterCode1 on every saved row, used as the filter when rows are reloaded, and
    ''' handed to txtBin before any bin is picked.
    ''' </summary>
    Public MCCode As Long

    ''' <summary>
    ''' Conversion factors used by GridCellEditCalculate. The two Contype strings below are compared
    ''' with "unit/unit" texts built from the unit names to choose between multiplying and dividing.
    ''' </summary>
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    ''' <summary>
    ''' Item totals the bins must add up to. They act as targets for the remaining-quantity prefill
    ''' and for the checks in cmdSave_Click, and MainAmount / MainQty gives the per-unit value used
    ''' for a row's amount.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    ''' <summary>
    ''' Unit names shown in the column headers; whether two of them are equal decides whether the
    ''' Alt and Sub columns are shown.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String

    '// New Developement
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double

    '// Below variables are used to pass the Variables to the Bin Form
    '// which are used to Fill the TargetBin Column in the Tables
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public Dated As Date
    Public ItemMasterCode As Long


    ''' <summary>
    ''' Column indices of the grid. RowColKeyPress, txtqty_Text_KeyDown and the alignment block in
    ''' Load use the literals 0 to 4 directly, so a change of column order must be made there too.
    ''' </summary>
    Private GrdTag_Bin As Integer = 0
    Private GrdTag_MainQty As Integer = 1
    Private GrdTag_AltQty As Integer = 2
    Private GrdTag_SubQty As Integer = 3
    Private GrdTag_Amount As Integer = 4

    ''' <summary>
    ''' cmdSave_Click has no Handles clause, so its Click event is wired here; the keyboard
    ''' shortcuts call it directly.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' The offset is taken once at press time, so the form keeps the same grip point under the
        ' cursor while it moves.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' The new position is the cursor position less the stored offset. For example, cursor
            ' X 400 with mousex 150 puts Left at 250.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Escape closes at any time. While Save is disabled every other shortcut, the F10 calculator
    ''' included, is ignored.
    ''' </summary>
    Private Sub frmConfigBin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If cmdSave.Enabled = False Then Exit Sub

        ' Ctrl+S, Alt+S and F2 all run the same save path as the button.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled) Then
            cmdSave_Click(sender, e)
        End If

        If e.KeyCode = Keys.F10 Then
            ' The calculator opens modally and is disposed after it closes.
            frmCalculator.ShowDialog(Me)
            frmCalculator.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid from row 0 in SrNo order. v1 to v4 go to MainQty, AltQty, SubQty and Amount,
    ''' the same mapping InsertGridBinChanges writes, and the bin code in MasterCode2 is shown as
    ''' its name.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim sql As String
        Dim RsTemp As New ADODB.Recordset
        If Me.VchBinType = False Then    '// Now load condition For Master Picking.
            ' Master picking reads only rows whose vchcode and vchtype are 0; the transfer-voucher
            ' query filters by MasterCode1 alone.
            sql = "SELECT *  FROM MasterBinItem  where MasterCode1 = " & MCCode & " and vchcode = 0 and vchtype = 0 order by SrNo "
        Else    '// Now  Load Condition For Transfer Voucher.
            sql = "SELECT *  FROM VchBinItem  where MasterCode1 = " & MCCode & " order by SrNo "
        End If
        Dim I As Integer = 0
        RsTemp = C_EQ.RunTmpSqlQueryExecute(sql, 1)
        While (RsTemp.EOF = False)
            KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name((RsTemp.Fields("MasterCode2").Value))
            KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainQty).Value = KPCurrencyFormat((RsTemp.Fields("v1").Value), 2)
            KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value = KPCurrencyFormat((RsTemp.Fields("v2").Value), 2)
            KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value = KPCurrencyFormat((RsTemp.Fields("v3").Value), 2)
            KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat((RsTemp.Fields("v4").Value), 2)
            I = I + 1
            RsTemp.MoveNext()
        End While
        RsTemp.Close() : RsTemp = Nothing
    End Sub

    ''' <summary>
    ''' Replaces the saved rows for this line by deleting first and then inserting one row per
    ''' filled grid row. Master picking deletes by the GridRowIndex argument and transfer voucher by
    ''' the GridSrNo field.
    ''' </summary>
    Private Sub InsertGridBinChanges(ByVal GridRowIndex As Integer)
        ' Any failure is re-raised with its number, source and description, so cmdSave_Click stops
        ' before setting YesNoClick to 1 and closing.
        On Error GoTo er
        Dim RsTemp As New ADODB.Recordset
        Dim sql As String
        If Me.VchBinType = False Then    '// Now Condition For Master Picking. 
            sql = "Delete from  MasterBinItem  where MCSrNo = " & GridRowIndex
            RsTemp = C_EQ.RunTmpSqlQueryExecute(sql, 1)
        Else    '// Now Condition For Transfer Voucher.
            sql = "Delete from  VchBinItem  where GridSrNo = " & GridSrNo
            RsTemp = C_EQ.RunTmpSqlQueryExecute(sql, 1)
        End If
        Dim I As Integer
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The loop stops at the first row with an empty bin cell, so rows below a blank row
            ' are not written. For example, rows 0 and 1 filled and row 2 blank gives two rows
            ' with SrNo 1 and 2.
            If KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Bin).Value = Nothing Then Exit Sub
            udtItemBinRef(I).SrNo = I + 1
            ' Bin and TargetBin both get the code looked up from the bin name in the row's first
            ' cell.
            udtItemBinRef(I).Bin = C_MS.MasterName2Code(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Bin).Value, 130, 0)
            udtItemBinRef(I).TargetBin = C_MS.MasterName2Code(KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Bin).Value, 130, 0)
            udtItemBinRef(I).MainQty = KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_MainQty).Value
            udtItemBinRef(I).AltQty = KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_AltQty).Value
            udtItemBinRef(I).SubQty = KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_SubQty).Value
            udtItemBinRef(I).Amount = KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value
            ' The discount is always 0, so NetAmt equals the row amount. In the inserts V1 to V4
            ' take the three quantities and the amount, V5 the zero discount and V6 the net
            ' amount.
            udtItemBinRef(I).Discount = 0
            udtItemBinRef(I).NetAmt = KpGridW1.Grid.Rows.Item(I).Cells(GrdTag_Amount).Value
            If Me.VchBinType = False Then    '// Now Condition For Master Picking. 
                ' The voucher number has single quotes doubled inside its SQL literal, and the
                ' date goes in as a #dd-MMM-yyyy# literal.
                sql = "Insert into  MasterBinItem ([VchCode],VchType, VchNo,[Dated],[MasterCode],[MCSrNo],[SrNo],[MasterCode1],[MasterCode2],[TargetBin],[V1],[V2],[V3],[V4],[V5],[V6],[BranchCode],[Rectype],[NepaliDate],[NepaliFY]) VALUES (" & _
                     Me.Vchcode & "," & Me.Vchtype & ",'" & Replace(Me.VchNo, "'", "''") & "',#" & Format(Me.Dated, "dd-MMM-yyyy") & "# ," & _
                    Me.ItemMasterCode & "," & Me.MCSrno & "," & udtItemBinRef(I).SrNo & "," & MCCode & _
                    "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & _
                    udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & _
                    udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & _
                    udtItemBinRef(I).NetAmt & ",0," & udtItemBinRef(I).NetAmt & ",'','') "
                RsTemp = C_EQ.RunTmpSqlQueryExecute(sql, 1)
            Else                             '// Now  Condition For Transfer Voucher.
                sql = "Insert into  VchBinItem (GridSrNo,SrNo,MasterCode1,MasterCode2,TargetBin,v1,V2,V3,V4,V5,V6,BranchCode,Rectype) VALUES (" & Me.GridSrNo & "," & udtItemBinRef(I).SrNo & "," & MCCode & "," & udtItemBinRef(I).Bin & "," & udtItemBinRef(I).TargetBin & "," & _
                     udtItemBinRef(I).MainQty & "," & udtItemBinRef(I).AltQty & "," & udtItemBinRef(I).SubQty & "," & _
                     udtItemBinRef(I).Amount & "," & udtItemBinRef(I).Discount & "," & _
                     udtItemBinRef(I).NetAmt & ",0," & udtItemBinRef(I).NetAmt & ") "
                RsTemp = C_EQ.RunTmpSqlQueryExecute(sql, 1)
            End If
        Next
        Exit Sub
er:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Set up is done in order: columns, widths and visibility, alignment, total labels under the
    ''' columns, row numbers, then saved rows and totals.
    ''' </summary>
    Private Sub frmConfigBin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '/ Used To Add The Master Name In The Grid.

        KpGridW1.Grid.ColumnCount = 5
        ' MCCode is passed to the bin picker here, before the user can open it from the grid.
        txtBin.ListBinMC_CodeAllocate = MCCode  '// Used For New Development For Transfer Voucher

        KpGridW1.Grid.Columns(GrdTag_Bin).Name = "Bin No."
        ' Each quantity header carries its unit name, for example "Qty. (Pcs)".
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Qty. (" & MainUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Qty. (" & AltUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Qty. (" & SubUnit & ")"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Value"

        KpGridW1.Width = 785
        ' The Bin width starts at 450 and is cut to 350 when Alt is shown and to 250 when Sub is
        ' shown. Transfer voucher then adds 150 because Value is hidden, so all columns shown
        ' gives 250 + 150 = 400.
        KpGridW1.Grid.Columns(GrdTag_Bin).Width = 450
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100


        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Bin).Width = 350
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Width = KpGridW1.Grid.Columns(GrdTag_AltQty).MinimumWidth
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If

        ' Sub is compared with Alt, not with Main, so the Sub column shows whenever those two
        ' units differ.
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Bin).Width = 250
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Width = KpGridW1.Grid.Columns(GrdTag_SubQty).MinimumWidth
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            lblSubQty.Visible = False
        End If

        If Me.VchBinType = False Then    '// Now Condition For Master Picking.
            KpGridW1.Grid.Columns(GrdTag_Amount).Width = 150
        Else    '// Now  Condition For Transfer Voucher.
            KpGridW1.Grid.Columns(GrdTag_Bin).Width = KpGridW1.Grid.Columns(GrdTag_Bin).Width + 150
            KpGridW1.Grid.Columns(GrdTag_Amount).Width = KpGridW1.Grid.Columns(GrdTag_Amount).MinimumWidth
            KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        End If


        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Each total label takes its column's display rectangle in the current row plus the grid's
        ' Left offset, turning grid coordinates into form coordinates so the total sits under its
        ' column.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width


        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

        Dim row As DataGridViewRow
        ' Row headers are numbered from 1.
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        '// Now Here We Have To Modify The Code And Load The Grid Bin Row In the Grid View Table.
        If Me.VchBinType = False Then    '// Now Condition For Master Picking.
            ' Both modes call the same loader, which picks its table from VchBinType itself.
            LoadGridBinModify()
        Else    '// Now  Condition For Transfer Voucher.
            LoadGridBinModify()
        End If


        ' Fills the total labels that the save checks and the remaining-quantity prefill read.
        RecalculateGrid()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Entering any cell hides whichever overlay editor was open and resets the shared
    ''' GridValueValid flag.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        GridValueValid = False
        txtqty.Visible = False
        txtBin.Visible = False
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' A printable key on a cell opens the overlay for that column, seeded with the typed
    ''' character. Column 0 uses the txtBin picker and columns 1 to 4 the txtqty box, placed at the
    ''' cell's rectangle plus the grid's Left and Top.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (9) and Enter (13) are left to RowColEnter.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub  ' // Tab Key Pressed

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtBin.TextBox1.SelectionStart = 1
            txtBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBin.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtBin.Visible = True : txtBin.Focus()
            txtBin.TextBox1.Text = e.KeyChar : txtBin.TextBox1.SelectionStart = 1
            ' The space and backspace leave the seeded text unchanged but send real keystrokes to
            ' the now-focused txtBin.
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")
        End If
        
        ' Columns 1 to 4 share one txtqty box; its Enter handler reads the current column to know
        ' where the value goes.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            txtqty.TextBox1.SelectionStart = 1
            txtqty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtqty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtqty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtqty.Visible = True : txtqty.Focus()
            txtqty.TextBox1.Text = e.KeyChar : txtqty.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
            txtqty.TextBox1.SelectionStart = 1
            txtqty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtqty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtqty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtqty.Visible = True : txtqty.Focus()
            txtqty.TextBox1.Text = e.KeyChar : txtqty.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If


        If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            txtqty.TextBox1.SelectionStart = 1
            txtqty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtqty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtqty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtqty.Visible = True : txtqty.Focus()
            txtqty.TextBox1.Text = e.KeyChar : txtqty.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

        If KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Then
            txtqty.TextBox1.SelectionStart = 1
            txtqty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtqty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtqty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtqty.Visible = True : txtqty.Focus()
            txtqty.TextBox1.Text = e.KeyChar : txtqty.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

    End Sub

    ''' <summary>
    ''' Highlights Save while it has focus; LostFocus restores the default color.
    ''' </summary>
    Private Sub cmdSave_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.GotFocus
        cmdSave.BackColor = Color.FromArgb(199, 209, 225)
    End Sub

    Private Sub cmdSave_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.LostFocus
        cmdSave.BackColor = System.Windows.Forms.Control.DefaultBackColor
    End Sub

    ''' <summary>
    ''' Grid keys: F9 recalculates, F3 or Alt+C on the bin column adds a new bin, Alt+M or Ctrl+M
    ''' picks one, and Enter either opens an empty picker on a blank bin cell or moves to the next
    ''' visible cell. Any error just returns focus to the grid.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        On Error GoTo er

        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
            Exit Sub
        End If

        Dim FrmMaster As New FrmBin

        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            FrmMaster.Master_F3New = True
            ' The global is cleared before the dialog, so if it is still empty afterwards no bin
            ' was added and nothing changes.
            Master_F3 = ""
            FrmMaster.KpBackScreen1.lblTitle.Text = "Bin Master - Add"
            FrmMaster.ShowDialog(Me)
            FrmMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell.Value = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            '// New Development Here We Check The Blank Values In Main Qty Column.
            '// If The Blank Value Is Present Then We Assign The Remaining Values To Column.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(Me.MainQty - lblMainQty.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Me.AltQty - lblAltQty.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Me.SubQty - lblSubQty.Text, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Me.MainAmount - lblAmount.Text, 2)
            End If
            RecalculateGrid()
            ' The current column here is the bin column, so focus moves to column 1.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 7 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1) : KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0) : KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()
            KpGridW1.Focus()
        End If


        If ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            FrmMaster.ShowDialog(Me)
            FrmMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.CurrentCell.Value = Master_AltM
            Master_AltM = ""
            KpGridW1.Focus()
        End If

        ' Len of an empty cell value is 0, so a blank bin cell opens the picker with empty text
        ' instead of moving on.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = 0 Then
            txtBin.TextBox1.Text = ""
            txtBin.TextBox1.SelectionStart = 1
            txtBin.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtBin.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtBin.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtBin.Visible = True : txtBin.Focus()
            txtBin.TextBox1.Text = "" : txtBin.TextBox1.SelectionStart = 1
            Exit Sub
        End If

        If e.KeyCode = Keys.Return Then
            Dim ColorValid As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim I As Integer
            ' For example, on column 1 with Alt hidden and Sub shown, the loop stops at 3. On
            ' column 3 in transfer mode, Value is hidden, nothing is found and focus wraps.
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    ColorValid = I
                    Exit For
                End If
            Next
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ColorValid And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or (ColorValid > 75) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                ' After wrapping, an empty bin on the new row with all three quantity totals equal
                ' to the item's moves focus to Save, as nothing is left to allocate.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = Me.MainQty And lblAltQty.Text = Me.AltQty And lblSubQty.Text = Me.SubQty Then
                    cmdSave.Focus()
                End If
            End If
        End If

        Exit Sub
' Errors in navigation, for example a move past the last row, only return focus to the grid.
er:
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Keys in the bin picker: F3 or Alt+C adds a bin and Alt+M or Ctrl+M picks one from the master
    ''' list. Either result becomes the list's only, selected item, so the commit below takes it.
    ''' Any other key than Enter leaves the picker to its own handling.
    ''' </summary>
    Private Sub txtBin_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBin.Text_KeyDown
        Dim FrmMaster As New FrmBin

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            FrmMaster.Master_F3New = True
            Master_F3 = ""
            FrmMaster.KpBackScreen1.lblTitle.Text = "Bin  Master - Add"
            FrmMaster.ShowDialog(Me)
            FrmMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtBin.ListBox1.Items.Clear()
            txtBin.ListBox1.Items.Add(Master_F3)
            txtBin.ListBox1.SelectedIndex = 0
            txtBin.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        ElseIf ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            FrmMaster.ShowDialog(Me)
            FrmMaster.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtBin.ListBox1.Items.Clear()
            txtBin.ListBox1.Items.Add(Master_AltM)
            txtBin.ListBox1.SelectedIndex = 0
            txtBin.TextBox1.Text = Master_AltM
            Master_AltM = ""
        ElseIf e.KeyCode <> Keys.Return Then
            Exit Sub
        End If

        ' // Now Copy The Value From ListBox To TextBox & Hide the ListBox Control.
        EnterKey_NotValid = True
        EnterKey_GridList = True
        e.SuppressKeyPress = True
        ' The committed value is the list's selected text, not what was typed, so the cell always
        ' holds a name from the picker list.
        txtBin.TextBox1.Text = txtBin.ListBox1.Text
        txtBin.Visible = False
        ' The current cell is forced back to the bin column of the current row before the value is
        ' stored.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
        KpGridW1.Grid.CurrentCell.Value = txtBin.TextBox1.Text
        txtBin.Visible = False

        '// New Development Here We Check The Blank Values In Main Qty Column.
        '// If The Blank Value Is Present Then We Assign The Remaining Values To Column.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(Me.MainQty - lblMainQty.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Me.AltQty - lblAltQty.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Me.SubQty - lblSubQty.Text, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(Me.MainAmount - lblAmount.Text, 2)
        End If

        RecalculateGrid()
        KpGridW1.Focus()
        KpGridW1.Focus()

        ' The current cell is the bin column, so focus moves to column 1.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> 7 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1) : KpGridW1.Focus()
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0) : KpGridW1.Focus()
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Derives dependent cells of the current row after an edit: a Main edit sets Alt, Amount and
    ''' Sub, an Alt edit sets only Sub, and Sub or Value edits derive nothing.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then
            ' The Contype text picks the direction. For example, with Alt "Box", Main "Pcs", type
            ' "Box/Pcs" and factor 0.1, Main 20 gives Alt 2. With any other type and factor 12,
            ' Main 24 gives 24 / 12 = 2.
            If tmpAltContype = (AltUnit & "/" & MainUnit) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, 2)
            End If
            ' The amount is prorated by quantity: an item of 10 worth 500 with 4 in this bin gives
            ' 500 / 10 * 4 = 200.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(MainAmount / MainQty * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)


            ' Sub is worked out after Alt has been updated, so the branches that read the Alt cell
            ' use the new value. Sub/Main multiplies Main, Alt/Sub divides Alt, Main/Sub divides
            ' Main, and any other type multiplies Alt.
            If tmpSubContype = (SubUnit & "/" & MainUnit) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf tmpSubContype = (AltUnit & "/" & SubUnit) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, 2)
            ElseIf tmpSubContype = (MainUnit & "/" & SubUnit) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If
        End If

        If ColNumber = GrdTag_AltQty Then
            ' Only Sub depends on an Alt edit, with the same four cases as above.
            If tmpSubContype = (SubUnit & "/" & MainUnit) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            ElseIf tmpSubContype = (AltUnit & "/" & SubUnit) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, 2)
            ElseIf tmpSubContype = (MainUnit & "/" & SubUnit) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter the next visible column is found first, from the column being edited, and then the
    ''' typed text is written into that same cell, dependent cells and totals are refreshed, and
    ''' focus moves on as in RowColEnter.
    ''' </summary>
    Private Sub txtqty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtqty.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            Dim ColorValid As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim I As Integer
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    ColorValid = I
                    Exit For
                End If
            Next
            EnterKey_NotValid = True
            EnterKey_GridList = True
            e.SuppressKeyPress = True
            txtqty.Visible = False
            ' Each branch reassigns the same cell it is already on and stores the typed text after
            ' KPCurrencyFormat with 2.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtqty.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtqty.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtqty.TextBox1.Text, 2)
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(4)
                KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(txtqty.TextBox1.Text, 2)
            End If

            ' Runs after the cell holds the new value, since the derived cells read it back from
            ' the grid.
            GridCellEditCalculate(KpGridW1.Grid.CurrentCell.ColumnIndex)
            RecalculateGrid()
            txtqty.Visible = False
            KpGridW1.Focus()
            '// showing next column 
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ColorValid And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or (ColorValid > 75) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            System.Windows.Forms.Application.DoEvents()

        End If

    End Sub

    ''' <summary>
    ''' Closes without saving, so YesNoClick is not set to 1 here.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtunit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub txtBin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBin.Load

    End Sub

    Private Sub txtqty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtqty.Load

    End Sub

    Private Sub KpGridW1_Load_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow

    End Sub
    ' As FrmConfigBatch saves its rows: a quantity short of the item's asks first, an amount not
    ' matching it stops; then the bin rows are written and the form closes with YesNoClick 1.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The totals are recomputed first so the checks compare the grid as it now stands.
        RecalculateGrid()
        ' The comparison is exact, so a total above MainQty also brings up the question.
        ' YesNoClick is reset to 0 first, so closing the dialog any way other than Yes cancels.
        If CDbl(lblMainQty.Text) <> MainQty Then
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.lblTitle.Text = "Save"
            frmMsgYesNo.lblMsg.Text = "Adjusted quantity is less than available quantity. Do you want to continue?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 0 Then Exit Sub
        End If
        ' An exact amount match is needed: MainAmount 500 with rows 200 and 300 passes, while
        ' 499.99 shows the message. Saving goes on only if the dialog leaves YesNoClick at a value
        ' other than 0 or 27.
        If CDbl(lblAmount.Text) <> MainAmount Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Bin Amount. and Item Amount. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If CompInfo.YesNoClick = 27 Or CompInfo.YesNoClick = 0 Then KpGridW1.Focus() : Exit Sub
        End If
        ' MCSrno is the GridRowIndex the master-picking delete uses.
        InsertGridBinChanges(MCSrno)
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each quantity total uses the decimals configured for its unit level and the amount uses
        ' 2. These labels feed the save checks and the prefill, so every grid edit path calls this
        ' afterwards.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
        lblAmount.Text = KPCurrencyFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_Amount), 2)
    End Sub
End Class
