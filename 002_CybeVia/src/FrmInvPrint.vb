' Sets up a barcode label printing screen: a fixed 13-column grid of items and quantities, plus a
' list of label formats read from master1. Load builds the grid in Setgrid, which reads
' VoucherType and Label5.Tag, so callers must set both before the form loads. The grid's
' RowColValid, RowColEnter2 and focus events decide which cells accept input, move the cursor down
' through the quantity column and finally hand focus to Button4. Button4, Button2 and F2 all go
' through PrintBarcodePreview, with 1 or 2 as the argument, while Escape, Button3 and cmdQuit
' close the form.
Partial Public Class FrmInvPrint
    Public VchCode As Long
    Public VoucherType As Long
    Public P_PRintID As Long
    ''' <summary>
    ''' Set to False when the format list's text box gets focus and to True on each text change, so
    ''' it tells whether the user typed there since entering it.
    ''' </summary>
    Private P_Changed As Boolean
    ''' <summary>
    ''' Column indices into KpGridV1.Grid; they must stay contiguous from 0, because Setgrid creates
    ''' exactly tmpGrdIndex columns and indexes them by these values.
    ''' </summary>
    Private GrdTag_ItemName As Integer = 0
    Private GrdTag_PackedItem As Integer = 1
    Private GrdTag_Qty As Integer = 2
    Private GrdTag_P1 As Integer = 3
    Private GrdTag_P2 As Integer = 4
    Private GrdTag_P3 As Integer = 5
    Private GrdTag_P4 As Integer = 6
    Private GrdTag_P5 As Integer = 7
    Private GrdTag_ParamQty As Integer = 8
    Private GrdTag_ParamMRP As Integer = 9
    Private GrdTag_BCN As Integer = 10
    Private GrdTag_DefQty As Integer = 11
    Private GrdTag_DefQty2 As Integer = 12
    ''' <summary>
    ''' Column count rather than an index, one past the last GrdTag value; a new column needs a new
    ''' tag and a larger count.
    ''' </summary>
    Private tmpGrdIndex As Integer = 13

    Public Sub New()
        InitializeComponent()
        ' These handlers have no Handles clause, so they are wired only here; also adding Handles
        ' would make each one run twice per event.
        AddHandler cmdQuit.Click, AddressOf cmdQuit_Click
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler Button1.Click, AddressOf Button1_Click
        AddHandler KpListDefault1.Validated, AddressOf KpListDefault1_Validated
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Disposes the form directly, unlike cmdQuit_Click, which goes through Close.
        Me.Dispose()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub FrmInvPrint_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>Builds the grid and lists the barcode label formats (masters of type 1101).</summary>
    Private Sub FrmInvPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Setgrid()
        ' The grid is built before the list is filled, so the grid layout does not depend on the
        ' formats found; an empty result leaves the list empty.
        Dim P_Recordset As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select name From master1 Where MasterType=1101 Order By Name", 1)
        ' Clearing first keeps a repeated load from duplicating names.
        KpListDefault1.ListBox1.Items.Clear()
        While P_Recordset.EOF = False
            KpListDefault1.ListBox1.Items.Add(P_Recordset.Fields("Name").Value)
            P_Recordset.MoveNext()
        End While
    End Sub

    Private Sub FrmInvPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 takes the same path as Button2, printing with argument 2.
            Call Button2_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then Call Button3_Click(sender, e)
    End Sub

    Private Sub Setgrid()
        Dim i As Integer = 0
        Dim BoolComp As Boolean
        Dim dRow As DataGridViewRow
        Dim K As Integer = 0
        ' Creates all 13 columns at once; column GrdTag_DefQty2 gets no name and stays hidden.
        KpGridV1.Grid.ColumnCount = tmpGrdIndex
        ' For VoucherType 35 the column at index 0 is headed "Packed Item" and index 1 "Item
        ' Name"; in every other case both are headed "Item Name" and index 1 is hidden further
        ' down.
        If VoucherType = 35 Then
            KpGridV1.Grid.Columns(GrdTag_PackedItem).Name = "Item Name"
            KpGridV1.Grid.Columns(GrdTag_ItemName).Name = "Packed Item"
        Else
            KpGridV1.Grid.Columns(GrdTag_PackedItem).Name = "Item Name"
            KpGridV1.Grid.Columns(GrdTag_ItemName).Name = "Item Name"
        End If
        KpGridV1.Grid.Columns(GrdTag_Qty).Name = "Quantiy"
        KpGridV1.Grid.Columns(GrdTag_P1).Name = "P1"
        KpGridV1.Grid.Columns(GrdTag_P2).Name = "P2"
        KpGridV1.Grid.Columns(GrdTag_P3).Name = "P3"
        KpGridV1.Grid.Columns(GrdTag_P4).Name = "P4"
        KpGridV1.Grid.Columns(GrdTag_P5).Name = "P5"

        KpGridV1.Grid.Columns(GrdTag_ParamQty).Name = "Param Qty."
        KpGridV1.Grid.Columns(GrdTag_ParamMRP).Name = "Param MRP"
        KpGridV1.Grid.Columns(GrdTag_BCN).Name = "Barcode"
        KpGridV1.Grid.Columns(GrdTag_DefQty).Name = "Def.Qty."

        For i = 0 To KpGridV1.Grid.ColumnCount - 1
            KpGridV1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        KpGridV1.Grid.Columns(GrdTag_ItemName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_ItemName) = 5
        KpGridV1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_Qty) = 5

        KpGridV1.Grid.Columns(GrdTag_P1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_P1) = 5
        KpGridV1.Grid.Columns(GrdTag_P2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_P2) = 5
        KpGridV1.Grid.Columns(GrdTag_P3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_P3) = 5
        KpGridV1.Grid.Columns(GrdTag_P4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_P4) = 5
        KpGridV1.Grid.Columns(GrdTag_P5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridV1.Grd_Nature(GrdTag_P5) = 5
        KpGridV1.Grid.Columns(GrdTag_ParamQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_ParamQty) = 1
        KpGridV1.Grid.Columns(GrdTag_ParamMRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_ParamMRP) = 5
        KpGridV1.Grid.Columns(GrdTag_BCN).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridV1.Grd_Nature(GrdTag_BCN) = 5
        KPGridV1.GrdVchtype = 0
        ' BoolComp and Label5.Tag together decide whether the P1–P5 and Param Qty columns appear.
        BoolComp = ConfInventoryVij.ParameterDetails
        KpGridV1.Grid.Columns(GrdTag_ItemName).Width = 800
        KpGridV1.Grid.Columns(GrdTag_Qty).Width = 80
        KpGridV1.Grid.Columns(GrdTag_P1).Width = 80
        KpGridV1.Grid.Columns(GrdTag_P2).Width = 80
        KpGridV1.Grid.Columns(GrdTag_P3).Width = 80
        KpGridV1.Grid.Columns(GrdTag_P4).Width = 80
        KpGridV1.Grid.Columns(GrdTag_P5).Width = 80
        KpGridV1.Grid.Columns(GrdTag_ParamQty).Width = 100
        KpGridV1.Grid.Columns(GrdTag_ParamMRP).Width = 0
        KpGridV1.Grid.Columns(GrdTag_BCN).Width = 0
        KpGridV1.Grid.Columns(GrdTag_DefQty).Width = 0
        KpGridV1.Grid.Columns(GrdTag_DefQty).Visible = False
        KpGridV1.Grid.Columns(GrdTag_DefQty2).Visible = False


        KpGridV1.Grid.Columns(GrdTag_P1).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P2).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P3).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P4).Visible = False
        KpGridV1.Grid.Columns(GrdTag_P5).Visible = False
        KpGridV1.Grid.Columns(GrdTag_ParamQty).Visible = False
        If BoolComp And Label5.Tag = "Item + Parameter Based" Then
            ' Each shown parameter column takes 80 from the item column. For example, 3 parameters
            ' give 680 - 240 = 440, while without parameter mode the width stays 800.
            KpGridV1.Grid.Columns(GrdTag_ItemName).Width = 680 - (ConfInventoryVij.udtInvParameterDet.NumberofParameter * 80)
            ' Only counts 1 to 5 show P columns. Any other count shows none, but Param Qty is
            ' still shown and the item width still uses the formula.
            If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                KpGridV1.Grid.Columns(GrdTag_P1).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                KpGridV1.Grid.Columns(GrdTag_P1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P2).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                KpGridV1.Grid.Columns(GrdTag_P1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P2).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P3).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                KpGridV1.Grid.Columns(GrdTag_P1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P2).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P3).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P4).Visible = True
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                KpGridV1.Grid.Columns(GrdTag_P1).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P2).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P3).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P4).Visible = True
                KpGridV1.Grid.Columns(GrdTag_P5).Visible = True
            End If
            KpGridV1.Grid.Columns(GrdTag_ParamQty).Visible = True
        End If
        KpGridV1.Grid.Columns(GrdTag_ParamMRP).Visible = False
        KpGridV1.Grid.Columns(GrdTag_BCN).Visible = False
        KpGridV1.Grid.Columns(GrdTag_PackedItem).Visible = False
        If VoucherType = 35 Then
            KpGridV1.Grid.Columns(GrdTag_PackedItem).Visible = True
            ' Halves the item column and gives the packed-item column the same width. For example,
            ' 440 becomes 220 and 220, and 800 becomes 400 and 400.
            KpGridV1.Grid.Columns(GrdTag_ItemName).Width = KpGridV1.Grid.Columns(GrdTag_ItemName).Width / 2
            KpGridV1.Grid.Columns(GrdTag_PackedItem).Width = KpGridV1.Grid.Columns(GrdTag_ItemName).Width
        End If

        ' The grid starts empty, and rows are added elsewhere.
        KpGridV1.Grid.RowCount = 0
        System.Windows.Forms.Application.DoEvents()

        'To Show the Index No
        For Each dRow In KpGridV1.Grid.Rows
            dRow.HeaderCell.Value = String.Format("{0}", dRow.Index + 1)
        Next
        ' White selection hides the highlight until a cell gets focus, when CellGotFocus switches
        ' it to silver.
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellGotFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ' Resets the validity flag and GrdRecalculate on every cell entry, so the previous cell's
        ' result never carries over; RowColValid then sets the flag again.
        CompInfo.GridValueValid = False
        KpGridV1.BackColor = Color.Transparent
        ListMaster.Visible = False
        KpGridV1.GrdRecalculate = False
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV1_Grid_CellLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub KpGridV1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.KeyDown

    End Sub


    Private Sub KpGridV1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridV1.KeyPress

    End Sub

    Private Sub KpGridV1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridV1.RowColEnter
        ' Marks the key as handled so the control does no default processing for it.
        e.Handled = True
    End Sub

    Private Sub KpGridV1_RowColValid(ByVal sender As Object) Handles KpGridV1.RowColValid
        ' In "Inventory Voucher Based" mode every cell is flagged not valid, whatever column it is
        ' in.
        If Label5.Tag = "Inventory Voucher Based" Then
            CompInfo.GridValueValid = False
            Exit Sub
        End If
        ' Only the two quantity columns can become valid, and only when the row has an item name.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Or KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ParamQty Then
            If KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemName).Value = Nothing Then
                CompInfo.GridValueValid = False
            Else

                ' When P1 is visible, parameter mode is on, so the plain Qty column is refused and
                ' quantity goes through Param Qty instead.
                If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty And KpGridV1.Grid.Columns(GrdTag_P1).Visible = True Then
                    CompInfo.GridValueValid = False
                Else
                    CompInfo.GridValueValid = True
                End If

            End If
        Else
            CompInfo.GridValueValid = False
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call PrintBarcodePreview(2)
    End Sub


    Private Sub KpGridV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridV1.Load

    End Sub

    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object) Handles KpGridV1.RowColEnter2

        ' Enter in a quantity column moves straight down the same column. On the last row focus
        ' jumps to Button4, which prints with argument 1.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_Qty Then
            If KpGridV1.Grid.CurrentRow.Index < KpGridV1.Grid.RowCount - 1 Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Qty)
            Else
                Button4.Focus()
            End If
        End If
        ' After a move in the Qty column the current cell is still in Qty, so this second check
        ' cannot fire on the same call.
        If KpGridV1.Grid.CurrentCell.ColumnIndex = GrdTag_ParamQty Then
            If KpGridV1.Grid.CurrentRow.Index < KpGridV1.Grid.RowCount - 1 Then
                KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(KpGridV1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ParamQty)
            Else
                Button4.Focus()
            End If
        End If
    End Sub


    Private Sub KpListDefault1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault1.Text_Change

        P_Changed = True
    End Sub

    Private Sub KpListDefault1_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Text_GotFocus
        P_Changed = False
    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Call PrintBarcodePreview(1)
    End Sub

    Private Sub KpListDefault1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Load

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Toggling CheckBox2 runs the Button1 handler with the checkbox as sender.
        Call Button1_Click(sender, e)
    End Sub
End Class
