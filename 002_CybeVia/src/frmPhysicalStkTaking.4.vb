' Lays out and switches the item grid of a physical stock taking voucher form. Setgrid builds the
' grid's columns and shows or hides them from the inventory settings in
' GlobalConstant.ConfInventoryVij, the mode text in txtType2 and the Y/N flags in txtShowUnit and
' txtEnablebookStkDiff, so those fields must hold their values before it runs. cmdUp and cmdDown
' move the form between editing the header fields and entering items in the grid, each turning on
' what the other turns off. The ListMasters handlers set ListItemForInvVch on focus and clear it
' on validation, and pass key presses to GridColEnter_Item_Task_Async. When a grid cell gets
' focus, the list and txtNumber are hidden again.
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds each column's name, alignment, width and visibility. Visibility is first reset to a
    ''' base set, and the checks after that turn columns on or off by configuration and mode, so a
    ''' later If block wins over an earlier setting for the same column.
    ''' </summary>
    Private Sub Setgrid()
        Dim tmpIndex As Integer
        Dim totColWidth As Long
        Dim rw As DataGridViewRow

        ' ColumnCount comes from tmpGrdIndex, which must be larger than every GrdTag_ index used
        ' below, or the Columns(...) lookups throw ArgumentOutOfRangeException.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex

        KpGridW1.Grid.Columns(GrdTag_Item).Name = "Item"
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Name = "Item Group"
        KpGridW1.Grid.Columns(GrdTag_UBC).Name = "UBC"
        KpGridW1.Grid.Columns(GrdTag_ParaBatch).Name = "Batch"

        KpGridW1.Grid.Columns(GrdTag_Para1).Name = "Parameter 1"
        KpGridW1.Grid.Columns(GrdTag_Para2).Name = "Parameter 2"
        KpGridW1.Grid.Columns(GrdTag_Para3).Name = "Parameter 3"
        KpGridW1.Grid.Columns(GrdTag_Para4).Name = "Parameter 4"
        KpGridW1.Grid.Columns(GrdTag_Para5).Name = "Parameter 5"
        KpGridW1.Grid.Columns(GrdTag_Batch).Name = "Batch"
        KpGridW1.Grid.Columns(GrdTag_SerialNo).Name = "Serial No"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_Bin).Name = "Bin"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "Main Unit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "Alt Unit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "Sub Unit"

        ' The four conversion columns take their own constant names as names and are hidden
        ' straight away, as are the three ItemAddFld columns named further down; nothing later in
        ' this method turns any of these seven on again.
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"

        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Visible = False

        KpGridW1.Grid.Columns(GrdTag_BookStock).Name = "Book Stock"
        KpGridW1.Grid.Columns(GrdTag_Diffence).Name = "Diffence"

        KpGridW1.Grid.Columns(GrdTag_ItemAddFld1).Name = "ItemAddFld1"
        KpGridW1.Grid.Columns(GrdTag_ItemAddFld2).Name = "ItemAddFld2"
        KpGridW1.Grid.Columns(GrdTag_ItemAddFld3).Name = "ItemAddFld3"


        tmpIndex = 0
        ' Every column is made not sortable, so clicking a header never reorders the fixed entry
        ' rows.
        For tmpIndex = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(tmpIndex).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Text and unit columns align left; the three quantity columns and the book stock and
        ' difference columns below align right.
        KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_UBC).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_ParaBatch).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Para1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Para2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Para3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Para4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Para5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Batch).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_SerialNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Bin).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_AltUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_SubUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_BookStock).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Diffence).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Columns not given a width here, such as Item Group or the hidden helper columns, keep
        ' their default width; only visible columns count towards the total worked out further
        ' down.
        KpGridW1.Grid.Columns(GrdTag_Item).Width = 250
        KpGridW1.Grid.Columns(GrdTag_UBC).Width = 150
        KpGridW1.Grid.Columns(GrdTag_ParaBatch).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Para1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Para2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Para3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Para4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Para5).Width = 150

        KpGridW1.Grid.Columns(GrdTag_Batch).Width = 150
        KpGridW1.Grid.Columns(GrdTag_SerialNo).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Bin).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = 120
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Width = 120
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Width = 120

        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_BookStock).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Diffence).Width = 150

        ' 999 blank rows are created up front for entry, which also makes sure a row 0 exists for
        ' the current-cell fallback near the end.
        KpGridW1.Grid.RowCount = 999

        ' Base visibility: the optional columns are hidden and the three unit columns are shown.
        ' Item and the three quantity columns are not touched here and stay visible unless
        ' configuration hides Alt or Sub Qty.
        KpGridW1.Grid.Columns(GrdTag_ItemGrp).Visible = False
        KpGridW1.Grid.Columns(GrdTag_UBC).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ParaBatch).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Para1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para5).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Batch).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SerialNo).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Bin).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Diffence).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = True

        ' The Alt and Sub quantity and unit columns are dropped when the inventory settings do not
        ' use those units.
        If Not GlobalConstant.ConfInventoryVij.AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        End If
        If Not GlobalConstant.ConfInventoryVij.SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        End If
        ' A Show Unit value of N hides only the Alt and Sub unit columns; Main Unit and all
        ' quantity columns stay as they are.
        If txtShowUnit.TextBox1.Text = "N" Then
            KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        End If


        If GlobalConstant.ConfInventoryVij.EnableBin Then
            KpGridW1.Grid.Columns(GrdTag_Bin).Visible = True
        End If

        ' Book stock and difference columns appear only when the flag text is exactly Y; any other
        ' text leaves them hidden.
        If txtEnablebookStkDiff.TextBox1.Text = "Y" Then
            KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = True
            KpGridW1.Grid.Columns(GrdTag_Diffence).Visible = True
        End If

        ' In Parameter mode the drop-down button is shown, and the UBC column appears only if the
        ' barcode setting is on.
        If txtType2.TextBox1.Text = "Parameter" Then
            cmdDropDown.Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
                KpGridW1.Grid.Columns(GrdTag_UBC).Visible = True
            End If

            ' NumberofParameter opens that many parameter columns in order, so 3 shows Parameter 1
            ' to 3; any value outside 1 to 5 shows none. The UBC and Parameter Batch branches
            ' below use the same rule.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para5).Visible = True
            End If

        End If

        If txtType2.TextBox1.Text = "UBC" Then
            ' UBC is shown in UBC mode, together with the parameter columns.
            KpGridW1.Grid.Columns(GrdTag_UBC).Visible = True

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para5).Visible = True
            End If
        End If

        If txtType2.TextBox1.Text = "Parameter Batch" Then
            ' The parameter batch column is shown in this mode, together with the parameter
            ' columns.
            KpGridW1.Grid.Columns(GrdTag_ParaBatch).Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                KpGridW1.Grid.Columns(GrdTag_Para1).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para2).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para3).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para4).Visible = True
                KpGridW1.Grid.Columns(GrdTag_Para5).Visible = True
            End If
        End If

        ' Batch, Serial No and MRP modes each show just their one column. The mode text is
        ' compared as a whole string, so it must match these values exactly.
        If txtType2.TextBox1.Text = "Batch" Then
            KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True
        End If
        If txtType2.TextBox1.Text = "Serial No" Then
            KpGridW1.Grid.Columns(GrdTag_SerialNo).Visible = True
        End If
        If txtType2.TextBox1.Text = "MRP" Then
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        End If


        ' The sum covers visible columns only; 85 is added on top and the result is capped at
        ' 1120. For example, with only Item (250), Main Qty (100) and Main Unit (120) visible, the
        ' sum is 470, plus 85 gives 555, so the grid becomes 555 wide.
        totColWidth = 0

        For tmpIndex = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(tmpIndex).Visible = True Then totColWidth = totColWidth + KpGridW1.Grid.Columns(tmpIndex).Width
        Next
        totColWidth = totColWidth + 85

        If totColWidth < 1120 Then
            KpGridW1.Width = totColWidth
        Else
            KpGridW1.Width = 1120
        End If

        ' GetCellDisplayRectangle below needs a current row. If there is none, the Item cell of
        ' row 0 is made current, which works because RowCount was set to 999 above.
        If KpGridW1.Grid.CurrentRow Is Nothing Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_Item)
        ' lblQty is placed over the Main Qty column by adding KpGridW1.Left to the cell's left
        ' edge inside the grid, turning it into a form position, and is sized to that column;
        ' lblAllQty sits 10 pixels to its right. This is measured while the grid still has the
        ' summed width.
        lblQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblQty.Width = KpGridW1.Grid.Columns(GrdTag_MainQty).Width
        lblAllQty.Left = lblQty.Left + lblQty.Width + 10

        ' After the labels are placed, the grid is set to the full 1120 width whatever the column
        ' sum was.
        KpGridW1.Width = 1120

        ' DoEvents lets pending layout and painting run before the row headers are filled.
        Application.DoEvents()
        'Put Seral Number in each row here
        For Each rw In KpGridW1.Grid.Rows
            ' Row headers show 1-based numbers, so row index 0 reads 1 and the last of the 999
            ' rows reads 999.
            rw.HeaderCell.Value = String.Format("{0}", rw.Index + 1)
        Next
        ' Selected cells are drawn with a white background instead of the default highlight
        ' colour.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the form to header editing: the grid, its buttons and the quantity labels are
    ''' hidden, the header fields are unlocked and cmdDown is offered to go back. cmdDown_Click
    ''' reverses each of these settings except the three labels, which it does not itself make
    ''' visible.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        KpGridW1.Visible = False
        cmdPaste.Visible = False
        cmdLoadItem.Visible = False
        cmdDropDown.Visible = False

        txtDateNepali.Enabled = True
        txtVchNo.Enabled = True
        txtMC.Enabled = True
        txtType2.Enabled = True
        txtShowUnit.Enabled = True
        txtNarration1.Enabled = True
        txtNarration2.Enabled = True

        cmdDown.Visible = True

        lblStk.Visible = False
        lblQty.Visible = False
        lblAllQty.Visible = False
        cmdUp.Visible = False
    End Sub

    ''' <summary>
    ''' The reverse of cmdUp: the header is locked and the grid and its buttons are shown for item
    ''' entry, with the totals brought up to date.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        txtDateNepali.Enabled = False
        txtVchNo.Enabled = False
        txtMC.Enabled = False
        txtType2.Enabled = False
        txtShowUnit.Enabled = False
        txtNarration1.Enabled = False
        txtNarration2.Enabled = False

        KpGridW1.Visible = True
        cmdPaste.Visible = True
        cmdLoadItem.Visible = True
        cmdDropDown.Visible = True
        cmdDown.Visible = False
        cmdUp.Visible = True
        ' Totals are worked out again through UpdateFormTotalLabel each time the grid is brought
        ' back. Focus then goes to the grid so entry can start at once.
        UpdateFormTotalLabel()
        KpGridW1.Focus()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Closing goes through Me.Close, so the form's normal closing events still run.
        Me.Close()
    End Sub

    Private Sub ListMasters_Load(sender As Object, e As System.EventArgs) Handles ListMasters.Load

    End Sub

    Private Sub ListMasters_Validated(sender As Object, e As System.EventArgs) Handles ListMasters.Validated
        ' The flag is cleared once the list is validated and set again when its text box gets
        ' focus, so it reads True while the list is in use.
        ListItemForInvVch = False
    End Sub

    Private Sub ListMasters_Text_GotFocus(sender As Object, e As System.EventArgs) Handles ListMasters.Text_GotFocus
        ListItemForInvVch = True

        ' The list and its LBA and LBI parts are raised in z-order, so they draw on top of any
        ' overlapping controls.
        ListMasters.BringToFront()
        ListMasters.LBA.BringToFront()
        ListMasters.LBI.BringToFront()
    End Sub

    Private Async Sub ListMasters_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMasters.Text_KeyDown
        Dim tmpSql As String
        Dim tmpItemGrpPK As Integer

        Dim rw As Integer
        Dim tmpListFound As Boolean
        Dim tmpQuestion As String
        Dim tmpMsg As String
        Dim BHvisibility As Boolean
        Dim tmpResult As Boolean
        Dim tmpItemPK As Integer
        Dim ItemPK As Integer

        ' DoEvents runs first so pending messages are handled. The key press is then passed on
        ' with its original KeyEventArgs to GridColEnter_Item_Task_Async, which does the handling
        ' for this event.
        Application.DoEvents()
        GridColEnter_Item_Task_Async(e)
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(sender As Object, e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus

        ' Focusing any grid cell hides ListMasters and txtNumber, so neither stays on screen once
        ' the user moves into a grid cell.
        ListMasters.Visible = False

        txtNumber.Visible = False


    End Sub
    Private Sub KpGridW1_Load(sender As Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub

End Class
