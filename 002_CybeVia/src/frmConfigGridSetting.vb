''' <summary>
''' Lets the user rearrange, resize, show or hide and classify the columns of an item grid for one
''' series, previewing the result live and saving it back. ShowGridSetting reads the series'
''' GridSetting rows into KpGridV1, one preview column per row. G1 then mirrors those columns into
''' KpGridV2, one editor row per column holding its caption, width, position, visibility, tag and
''' field type, and SetupGrid_Trans lists the same rows in DataGridTrans with a visibility check
''' box. Edits made in KpGridV2 or DataGridTrans are copied onto KpGridV1's columns, T1 re-reads
''' every column Tag so the GrdTag_ fields hold current positions, and G1 rebuilds the editor rows.
''' grdCal re-totals the visible preview widths after each change, and cmdSave_Click turns the
''' editor rows into udtudtGridSets entries for UpdateGridConfig.
''' </summary>
Public Class frmConfigGridSetting
    ''' <summary>
    ''' Series whose GridSetting rows are read by ShowGridSetting and SetupGrid_Trans and written
    ''' back by cmdSave_Click. It is concatenated into their SQL text, so it must hold the wanted
    ''' series before the form's Load event runs.
    ''' </summary>
    Public tmpSeriesCode As Long
    Public tmpItemDisc As Boolean
    Public tmpItemMarkup As Boolean
    Public tmpItemParameter As Boolean
    Public tmpItemLevelMC As Boolean
    Public tmpItemDescrption As Boolean
    Public tmpItemAddFld As Boolean
    Public tmpItemMRP As Boolean
    Public tmpItemGroup As Boolean
    ''' <summary>
    ''' Passed to C_MConfig.LoadDisStruct by CheckBox1_CheckedChanged; tmpItemMark_Acc below plays
    ''' the same part for CheckBox2_CheckedChanged.
    ''' </summary>
    Public tmpItemDis_Acc As Long
    Public tmpItemMark_Acc As Long
    ''' <summary>
    ''' Each GrdTag_ field is a column position. The start value is the column's place in the
    ''' default layout, 0 to 80, and T1 overwrites it with the current index of the KpGridV1 column
    ''' whose Tag is the field's own name as text, for example "GrdTag_Qty". A field whose tag no
    ''' column carries keeps its last value, so T1 has to run after any reorder before these fields
    ''' are used to address a preview column or an editor row.
    ''' </summary>
    Dim GrdTag_ItmName As Integer = 0
    Dim GrdTag_AccountPost As Integer = 1
    Dim GrdTag_PriceCategory As Integer = 2
    Dim GrdTag_ItemGRP As Integer = 3
    Dim GrdTag_MC As Integer = 4
    Dim GrdTag_ItemAddFld1 As Integer = 5
    Dim GrdTag_ItemAddFld2 As Integer = 6
    Dim GrdTag_ItemAddFld3 As Integer = 7
    Dim GrdTag_ItemMRP As Integer = 8
    Dim GrdTag_Qty As Integer = 9
    Dim GrdTag_Unit As Integer = 10
    Dim GrdTag_FreeMU As Integer = 11
    Dim GrdTag_ListPriceMU As Integer = 12
    Dim GrdTag_ConFAU As Integer = 13
    Dim GrdTag_ConFTypeAU As Integer = 14
    Dim GrdTag_AltQty As Integer = 15
    Dim GrdTag_AltUnit As Integer = 16
    Dim GrdTag_FreeAU As Integer = 17
    Dim GrdTag_ListPriceAU As Integer = 18
    Dim GrdTag_ConFSU As Integer = 19
    Dim GrdTag_ConFTypeSU As Integer = 20
    Dim GrdTag_SubQty As Integer = 21
    Dim GrdTag_SubUnit As Integer = 22
    Dim GrdTag_FreeSU As Integer = 23
    Dim GrdTag_ListPriceSU As Integer = 24
    Dim GrdTag_ListPriceAllUnit As Integer = 25
    Dim GrdTag_RatePerUnit As Integer = 26
    Dim GrdTag_BCN As Integer = 27
    Dim GrdTag_Para1 As Integer = 28
    Dim GrdTag_Para2 As Integer = 29
    Dim GrdTag_Para3 As Integer = 30
    Dim GrdTag_Para4 As Integer = 31
    Dim GrdTag_Para5 As Integer = 32
    Dim GrdTag_Discount1 As Integer = 33
    Dim GrdTag_DisAmt1 As Integer = 34
    Dim GrdTag_Discount2 As Integer = 35
    Dim GrdTag_DisAmt2 As Integer = 36
    Dim GrdTag_Discount3 As Integer = 37
    Dim GrdTag_DisAmt3 As Integer = 38
    Dim GrdTag_Discount4 As Integer = 39
    Dim GrdTag_DisAmt4 As Integer = 40
    Dim GrdTag_Discount5 As Integer = 41
    Dim GrdTag_DisAmt5 As Integer = 42
    Dim GrdTag_TotalDis As Integer = 43
    Dim GrdTag_AfterDiscount As Integer = 44
    Dim GrdTag_Markup1 As Integer = 45
    Dim GrdTag_MarkAmt1 As Integer = 46
    Dim GrdTag_Markup2 As Integer = 47
    Dim GrdTag_MarkAmt2 As Integer = 48
    Dim GrdTag_Markup3 As Integer = 49
    Dim GrdTag_MarkAmt3 As Integer = 50
    Dim GrdTag_Markup4 As Integer = 51
    Dim GrdTag_MarkAmt4 As Integer = 52
    Dim GrdTag_Markup5 As Integer = 53
    Dim GrdTag_MarkAmt5 As Integer = 54
    Dim GrdTag_TotalMrk As Integer = 55
    Dim GrdTag_PerUnitSelection As Integer = 56
    Dim GrdTag_NetPriceAllUnit As Integer = 57
    Dim GrdTag_NetPriceMU As Integer = 58
    Dim GrdTag_NetPriceAU As Integer = 59
    Dim GrdTag_NetPriceSU As Integer = 60
    Dim GrdTag_AmtBeforTax As Integer = 61
    Dim GrdTag_IGSTPer As Integer = 62
    Dim GrdTag_IGSTAmt As Integer = 63
    Dim GrdTag_CessIGSTPer As Integer = 64
    Dim GrdTag_CessIGSTAmt As Integer = 65
    Dim GrdTag_ACessIGSTPer As Integer = 66
    Dim GrdTag_ACessIGSTAmt As Integer = 67
    Dim GrdTag_CGSTPer As Integer = 68
    Dim GrdTag_CGSTAmt As Integer = 69
    Dim GrdTag_SGSTPer As Integer = 70
    Dim GrdTag_SGSTAmt As Integer = 71
    Dim GrdTag_TaxPer As Integer = 72
    Dim GrdTag_TaxType As Integer = 73
    Dim GrdTag_TaxAmt As Integer = 74
    Dim GrdTag_NetAmt As Integer = 75
    Dim GrdTag_HSNCode As Integer = 76
    Dim GrdTag_NotionalPer As Integer = 77
    Dim GrdTag_NotionalAmt As Integer = 78
    Dim GrdTag_DisStructure As Integer = 79
    Dim GrdTag_MarkStructure As Integer = 80
    ''' <summary>
    ''' Number of preview columns and editor rows that the loops walk. It starts at 81, which covers
    ''' the default tags, until ShowGridSetting replaces it with the record count of the series'
    ''' GridSetting rows. Every loop up to tmpGrdIndex - 1 requires KpGridV1 to have at least that
    ''' many columns and KpGridV2 at least that many rows.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 81
    Dim tmpGrdMaxVisible As Integer = 4
    ''' <summary>
    ''' Load, cmdSave.Click and Button2.Click are attached here instead of through Handles clauses.
    ''' Adding a Handles clause to any of those three methods as well would make it run twice per
    ''' event.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmConfigGridSetting_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler Button2.Click, AddressOf Button2_Click
    End Sub
    ''' <summary>
    ''' Both grids are focused in turn, and the second call leaves KpGridV2, the editor, holding the
    ''' focus whenever the form is activated.
    ''' </summary>
    Private Sub frmConfigGridSetting_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        KpGridV1.Focus()
        KpGridV2.Focus()
    End Sub
    ''' <summary>
    ''' Escape asks for confirmation and F2 saves. YesNoClick is reset to 0 before the shared yes/no
    ''' dialog opens, so the form closes only when the dialog has set it to 1; any other way of
    ''' leaving the dialog keeps the form open. F2 goes through cmdSave_Click, which asks its own
    ''' save question before writing anything.
    ''' </summary>
    Private Sub frmConfigGridSetting_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' The default instance of the dialog is disposed after each use, and the next access
            ' to frmMsgYesNo creates a fresh one. That is why its image and labels are set again
            ' every time before ShowDialog.
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then
                Me.Close()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    Private Sub SetGrdItem()

    End Sub
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub KpGridV1_Load(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Entering an editor cell clears GridValueValid, which KpGridV2_RowColValid sets back to True.
    ''' It also gives the selected cell a silver highlight, which CellLostFocus turns white again
    ''' when the cell is left.
    ''' </summary>
    Private Sub KpGridV2_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridV2.Grid_CellGotFocus
        GridValueValid = False
        KpGridV2.BackColor = Color.Transparent
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    Private Sub KpGridV2_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridV2.Grid_CellLostFocus
        KpGridV2.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub KpGridV2_KeyDown(sender As Object, e As KeyEventArgs) Handles KpGridV2.KeyDown

    End Sub
    Private Sub KpGridV2_Load(sender As Object, e As EventArgs) Handles KpGridV2.Load

        KpGridV2.BackColor = Color.Transparent
    End Sub
    ''' <summary>
    ''' Totals the widths of the visible preview columns among the first tmpGrdIndex into lblGrd,
    ''' using the label's own text as the running sum, which is why it starts from 0 on each call.
    ''' With visible widths 100 and 80 and a hidden column of 60, the label ends at 180. The methods
    ''' that change preview widths, order or visibility call it last, so the total matches the
    ''' preview the user sees.
    ''' </summary>
    Private Sub grdCal()
        lblGrd.Text = 0
        For i As Integer = 0 To tmpGrdIndex - 1
            If KpGridV1.Grid.Columns(i).Visible = True Then
                If KpGridV1.Grid.Columns(i).Visible = True Then
                    ' CDbl turns the label text back into a number before the width is added, and
                    ' assigning the sum to Text stores it as text again for the next pass.
                    lblGrd.Text = CDbl(lblGrd.Text) + KpGridV1.Grid.Columns(i).Width
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Swaps the selected editor row with the nearest visible row above it. It then pushes the
    ''' editor back onto the preview columns and rebuilds the editor from them. Rows 0 and 1 never
    ''' move up, and row 0, whose position cell is 0, is never swapped into, so the first column
    ''' stays first. Example: from row 5 with row 4 hidden and row 3 visible, the search stops at i
    ''' = 2, and rows 5 and 3 exchange contents.
    ''' </summary>
    Private Sub cmdUp_Click(sender As Object, e As EventArgs) Handles cmdUp.Click
        ' Focus returns to the editor grid even when nothing moves.
        If KpGridV2.Grid.CurrentRow.Index <= 1 Then
            KpGridV2.Grid.Focus()
            Exit Sub
        End If
        ' The five bookkeeping cells of the moving row are saved first, because the copy below
        ' overwrites this row with its neighbour's values before the saved ones are written into
        ' the neighbour.
        Dim RwIndex As Integer = KpGridV2.Grid.CurrentRow.Index
        Dim Caption As String = KpGridV2.Grid.Rows(RwIndex).Cells(0).Value
        ' Width is held as Double and Position as Integer; CDbl and CInt throw if those cells hold
        ' text that is not a number.
        Dim ReleventFldLen As Double = CDbl(KpGridV2.Grid.Rows(RwIndex).Cells(1).Value)
        Dim GridIndex As Integer = CInt(KpGridV2.Grid.Rows(RwIndex).Cells(2).Value)
        Dim Visible As Boolean = CBool(KpGridV2.Grid.Rows(RwIndex).Cells(3).Value)
        Dim Tag As String = KpGridV2.Grid.Rows(RwIndex).Cells(4).Value
        Dim i As Integer

        ' The search starts one row up and steps over rows that G1 hid for hidden columns, so a
        ' move passes over hidden entries instead of swapping with them.
        For i = 1 To tmpGrdIndex - 1
            ' No visible row above, so nothing is moved.
            If RwIndex - i < 0 Then Exit Sub
            If KpGridV2.Grid.Rows(RwIndex - i).Visible = True Then
                Exit For
            End If
        Next
        ' When the loop runs out without finding a visible row, i ends at tmpGrdIndex, which is
        ' larger than RwIndex, so this test also stops the move.
        If RwIndex - i < 0 Then Exit Sub

        ' A target whose position cell is 0 is the first preview column, and leaving the method
        ' here keeps that column at the head of the layout.
        If KpGridV2.Grid.Rows(RwIndex - i).Cells(2).Value = 0 Then
            Exit Sub
        End If
        ' Only cells 0 to 4 are exchanged, while Cells(5), the field type, stays at its row
        ' number. The current cell then moves to the target row, so the selection follows the
        ' entry that was moved and repeated clicks keep moving the same entry.
        KpGridV2.Grid.Rows(RwIndex).Cells(0).Value = KpGridV2.Grid.Rows(RwIndex - i).Cells(0).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(1).Value = KpGridV2.Grid.Rows(RwIndex - i).Cells(1).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(2).Value = KpGridV2.Grid.Rows(RwIndex - i).Cells(2).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(3).Value = KpGridV2.Grid.Rows(RwIndex - i).Cells(3).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(4).Value = KpGridV2.Grid.Rows(RwIndex - i).Cells(4).Value
        KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(RwIndex - i).Cells(0)
        KpGridV2.Grid.Rows(RwIndex - i).Cells(0).Value = Caption
        KpGridV2.Grid.Rows(RwIndex - i).Cells(1).Value = ReleventFldLen
        KpGridV2.Grid.Rows(RwIndex - i).Cells(2).Value = GridIndex
        KpGridV2.Grid.Rows(RwIndex - i).Cells(3).Value = Visible
        KpGridV2.Grid.Rows(RwIndex - i).Cells(4).Value = Tag
        ' Editor row r is copied onto preview column r, so the preview's column order now follows
        ' the editor rows. The column objects stay where they are; only their name, width,
        ' visibility and tag change. The position cell, Cells(2), is not read here.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            KpGridV1.Grid.Columns(i).Width = CInt(KpGridV2.Grid.Rows(i).Cells(1).Value)
            KpGridV1.Grid.Columns(i).Visible = CBool(KpGridV2.Grid.Rows(i).Cells(3).Value)
            KpGridV1.Grid.Columns(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value
        Next
        ' Tags moved with the copy, so the GrdTag_ positions are read again before anything
        ' indexes by them.
        T1()
        ' Rebuilds the editor from the preview, as G1 does. This renumbers the position cells 0 to
        ' n-1 and sets each row's visibility from its column, ready for the next move.
        Dim rowNo As Integer = 0
        For i = 0 To tmpGrdIndex - 1

            KpGridV2.Grid.Rows(rowNo).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(rowNo).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(rowNo).Cells(2).Value = i
            KpGridV2.Grid.Rows(rowNo).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            rowNo = rowNo + 1
        Next
        grdCal()
    End Sub
    ''' <summary>
    ''' Re-reads tag positions and loads the structure for tmpItemMark_Acc through
    ''' C_MConfig.LoadDisStruct. It then refreshes every editor row from its preview column and
    ''' re-totals the widths. CheckBox1_CheckedChanged takes the same steps with tmpItemDis_Acc.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs)
        T1()
        Dim Struct As GALRAZO.MasterConfig.udtMasterDisStruc = C_MConfig.LoadDisStruct(tmpItemMark_Acc)
        Dim rowNo As Integer = 0
        For i As Integer = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(rowNo).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(rowNo).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(rowNo).Cells(2).Value = i
            KpGridV2.Grid.Rows(rowNo).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            rowNo = rowNo + 1
        Next
        grdCal()
    End Sub
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)
        T1()
        Dim Struct As GALRAZO.MasterConfig.udtMasterDisStruc = C_MConfig.LoadDisStruct(tmpItemDis_Acc)
        Dim rowNo As Integer = 0
        For i As Integer = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(rowNo).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(rowNo).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(rowNo).Cells(2).Value = i
            KpGridV2.Grid.Rows(rowNo).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            rowNo = rowNo + 1
        Next
        grdCal()
    End Sub
    Private Sub renumGrid()
        Dim i1 As Integer = 5
        Dim i2 As Integer = 6
        Dim i3 As Integer = 7
        Dim i4 As Integer = 8
        Dim i5 As Integer = 9
        Dim i6 As Integer = 10
        Dim i7 As Integer = 11
        Dim i8 As Integer = 12
        Dim i9 As Integer = 13
        Dim i10 As Integer = 14
        Dim i11 As Integer = 15
        Dim i12 As Integer = 16
        Dim i13 As Integer = 17
        Dim i14 As Integer = 18
        Dim i15 As Integer = 19
        Dim i16 As Integer = 20
        Dim i17 As Integer = 21
        Dim i18 As Integer = 22
        Dim i19 As Integer = 23
        Dim i20 As Integer = 24
        Dim i21 As Integer = 25
        Dim i22 As Integer = 26
        Dim i23 As Integer = 27
        Dim i24 As Integer = 28

        Dim i25 As Integer = 29
        Dim i26 As Integer = 30
        Dim i27 As Integer = 31
        Dim i28 As Integer = 32
        Dim i29 As Integer = 33
        Dim i30 As Integer = 34
        Dim i31 As Integer = 35

    End Sub
    ''' <summary>
    ''' Swaps the selected editor row with the nearest visible row below it and rebuilds both grids,
    ''' as cmdUp_Click does upward. Row 0 never moves down. Example: from row 4 with row 5 hidden
    ''' and row 6 visible, the search stops at i = 2, and rows 4 and 6 exchange contents. From the
    ''' last visible row the search reaches RowCount and nothing changes.
    ''' </summary>
    Private Sub cmdDown_Click(sender As Object, e As EventArgs) Handles cmdDown.Click
        If KpGridV2.Grid.CurrentRow.Index = 0 Then
            KpGridV2.Grid.Focus()
            Exit Sub
        End If
        Dim RwIndex As Integer = KpGridV2.Grid.CurrentRow.Index
        Dim Caption As String = KpGridV2.Grid.Rows(RwIndex).Cells(0).Value
        Dim ReleventFldLen As Double = CDbl(KpGridV2.Grid.Rows(RwIndex).Cells(1).Value)
        Dim GridIndex As Integer = CInt(KpGridV2.Grid.Rows(RwIndex).Cells(2).Value)
        Dim Visible As Boolean = CBool(KpGridV2.Grid.Rows(RwIndex).Cells(3).Value)
        Dim Tag As String = KpGridV2.Grid.Rows(RwIndex).Cells(4).Value
        Dim i As Integer

        If KpGridV2.Grid.CurrentRow.Index = KpGridV2.Grid.RowCount Then
            KpGridV2.Grid.Focus()
            Exit Sub
        End If
        ' Stepping onto RowCount means every row below is hidden or absent, so the method leaves
        ' without a swap. The test comes before the row access, so the index never passes the last
        ' row.
        For i = 1 To tmpGrdIndex - 1
            If (RwIndex + i = KpGridV2.Grid.RowCount) Then
                Exit Sub
            End If
            If KpGridV2.Grid.Rows(RwIndex + i).Visible = True Then
                Exit For
            End If
        Next

        ' As in cmdUp_Click, an entry at position 0 is not swapped.
        If KpGridV2.Grid.Rows(RwIndex + i).Cells(2).Value = 0 Then
            Exit Sub
        End If
        ' As in cmdUp_Click, only cells 0 to 4 trade places, and the selection follows the moved
        ' entry to its new row.
        KpGridV2.Grid.Rows(RwIndex).Cells(0).Value = KpGridV2.Grid.Rows(RwIndex + i).Cells(0).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(1).Value = KpGridV2.Grid.Rows(RwIndex + i).Cells(1).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(2).Value = KpGridV2.Grid.Rows(RwIndex + i).Cells(2).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(3).Value = KpGridV2.Grid.Rows(RwIndex + i).Cells(3).Value
        KpGridV2.Grid.Rows(RwIndex).Cells(4).Value = KpGridV2.Grid.Rows(RwIndex + i).Cells(4).Value
        KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(RwIndex + i).Cells(0)
        KpGridV2.Grid.Rows(RwIndex + i).Cells(0).Value = Caption
        KpGridV2.Grid.Rows(RwIndex + i).Cells(1).Value = ReleventFldLen
        KpGridV2.Grid.Rows(RwIndex + i).Cells(2).Value = GridIndex
        KpGridV2.Grid.Rows(RwIndex + i).Cells(3).Value = Visible
        KpGridV2.Grid.Rows(RwIndex + i).Cells(4).Value = Tag
        ' Editor order is pushed onto the preview columns, tag positions are refreshed, and the
        ' editor is rebuilt with fresh position numbers, in the same order as cmdUp_Click.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(i).Cells(0).Value
            KpGridV1.Grid.Columns(i).Width = CInt(KpGridV2.Grid.Rows(i).Cells(1).Value)
            KpGridV1.Grid.Columns(i).Visible = CBool(KpGridV2.Grid.Rows(i).Cells(3).Value)
            KpGridV1.Grid.Columns(i).Tag = KpGridV2.Grid.Rows(i).Cells(4).Value
        Next
        T1()
        Dim rowNo As Integer = 0
        For i = 0 To tmpGrdIndex - 1

            KpGridV2.Grid.Rows(rowNo).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(rowNo).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(rowNo).Cells(2).Value = i
            KpGridV2.Grid.Rows(rowNo).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            rowNo = rowNo + 1
        Next
        grdCal()
    End Sub
    ''' <summary>
    ''' Rescans the first tmpGrdIndex preview columns and stores each column's index in the GrdTag_
    ''' field named by its Tag, so code that addresses a column or editor row by its meaning finds
    ''' it after any reorder. Each test is independent. If two columns carried the same tag, the
    ''' later one would win. Example: once the column tagged GrdTag_Qty has moved from position 9 to
    ''' 8, GrdTag_Qty becomes 8.
    ''' </summary>
    Private Sub T1()
        For i As Integer = 0 To tmpGrdIndex - 1
            ' Tag is an Object compared with a string through late binding, so it is compared as
            ' text; a column with no Tag matches none of these names and leaves every field
            ' unchanged.
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItmName" Then
                GrdTag_ItmName = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemGRP" Then
                GrdTag_ItemGRP = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MC" Then
                GrdTag_MC = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld1" Then
                GrdTag_ItemAddFld1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld2" Then
                GrdTag_ItemAddFld2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld3" Then
                GrdTag_ItemAddFld3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemMRP" Then
                GrdTag_ItemMRP = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Qty" Then
                GrdTag_Qty = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Unit" Then
                GrdTag_Unit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeMU" Then
                GrdTag_FreeMU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AltQty" Then
                GrdTag_AltQty = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AltUnit" Then
                GrdTag_AltUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeAU" Then
                GrdTag_FreeAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFAU" Then
                GrdTag_ConFAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFTypeAU" Then
                GrdTag_ConFTypeAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SubQty" Then
                GrdTag_SubQty = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SubUnit" Then
                GrdTag_SubUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeSU" Then
                GrdTag_FreeSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFSU" Then
                GrdTag_ConFSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFTypeSU" Then
                GrdTag_ConFTypeSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceAllUnit" Then
                GrdTag_ListPriceAllUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_RatePerUnit" Then
                GrdTag_RatePerUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceMU" Then
                GrdTag_ListPriceMU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceAU" Then
                GrdTag_ListPriceAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceSU" Then
                GrdTag_ListPriceSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_BCN" Then
                GrdTag_BCN = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para1" Then
                GrdTag_Para1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para2" Then
                GrdTag_Para2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para3" Then
                GrdTag_Para3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para4" Then
                GrdTag_Para4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para5" Then
                GrdTag_Para5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_PriceCategory" Then
                GrdTag_PriceCategory = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount1" Then
                GrdTag_Discount1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt1" Then
                GrdTag_DisAmt1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount2" Then
                GrdTag_Discount2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt2" Then
                GrdTag_DisAmt2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount3" Then
                GrdTag_Discount3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt3" Then
                GrdTag_DisAmt3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount4" Then
                GrdTag_Discount4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt4" Then
                GrdTag_DisAmt4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount5" Then
                GrdTag_Discount5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt5" Then
                GrdTag_DisAmt5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TotalDis" Then
                GrdTag_TotalDis = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AfterDiscount" Then
                GrdTag_AfterDiscount = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup1" Then
                GrdTag_Markup1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt1" Then
                GrdTag_MarkAmt1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup2" Then
                GrdTag_Markup2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt2" Then
                GrdTag_MarkAmt2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup3" Then
                GrdTag_Markup3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt3" Then
                GrdTag_MarkAmt3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup4" Then
                GrdTag_Markup4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt4" Then
                GrdTag_MarkAmt4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup5" Then
                GrdTag_Markup5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt5" Then
                GrdTag_MarkAmt5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TotalMrk" Then
                GrdTag_TotalMrk = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceAllUnit" Then
                GrdTag_NetPriceAllUnit = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_PerUnitSelection" Then
                GrdTag_PerUnitSelection = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceMU" Then
                GrdTag_NetPriceMU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceAU" Then
                GrdTag_NetPriceAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceSU" Then
                GrdTag_NetPriceSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AmtBeforTax" Then
                GrdTag_AmtBeforTax = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_IGSTPer" Then
                GrdTag_IGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_IGSTAmt" Then
                GrdTag_IGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxPer" Then
                GrdTag_TaxPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CessIGSTPer" Then
                GrdTag_CessIGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CessIGSTAmt" Then
                GrdTag_CessIGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ACessIGSTPer" Then
                GrdTag_ACessIGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ACessIGSTAmt" Then
                GrdTag_ACessIGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CGSTPer" Then
                GrdTag_CGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CGSTAmt" Then
                GrdTag_CGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SGSTPer" Then
                GrdTag_SGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SGSTAmt" Then
                GrdTag_SGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxType" Then
                GrdTag_TaxType = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxAmt" Then
                GrdTag_TaxAmt = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetAmt" Then
                GrdTag_NetAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_HSNCode" Then
                GrdTag_HSNCode = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AccountPost" Then
                GrdTag_AccountPost = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NotionalPer" Then
                GrdTag_NotionalPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NotionalAmt" Then
                GrdTag_NotionalAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisStructure" Then
                GrdTag_DisStructure = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkStructure" Then
                GrdTag_MarkStructure = KpGridV1.Grid.Columns(i).Index
            End If
        Next

    End Sub
    ''' <summary>
    ''' Rewrites editor row r from preview column r: caption, width, position r, visibility flag and
    ''' tag. It hides the row when the column is hidden, so the move buttons step over it. Cells(5),
    ''' the field type, is left alone, which is why ShowGridSetting fills that cell after calling
    ''' this. KpGridV2 needs at least tmpGrdIndex rows.
    ''' </summary>
    Private Sub G1()
        Dim rowNo As Integer = 0

        For i As Integer = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(rowNo).Cells(0).Value = KpGridV1.Grid.Columns(i).Name
            KpGridV2.Grid.Rows(rowNo).Cells(1).Value = KpGridV1.Grid.Columns(i).Width
            KpGridV2.Grid.Rows(rowNo).Cells(2).Value = i
            KpGridV2.Grid.Rows(rowNo).Visible = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(3).Value = KpGridV1.Grid.Columns(i).Visible
            KpGridV2.Grid.Rows(rowNo).Cells(4).Value = KpGridV1.Grid.Columns(i).Tag
            rowNo = rowNo + 1
        Next
    End Sub
    ''' <summary>
    ''' Labels the preview so the layout can be checked. Each visible column gets its name in the
    ''' first data row and its index in the second, while hidden columns are left untouched.
    ''' KpGridV1 must already have two rows.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        For i As Integer = 0 To KpGridV1.Grid.ColumnCount - 1
            If KpGridV1.Grid.Columns(i).Visible = True Then
                KpGridV1.Grid.Rows(0).Cells(i).Value = KpGridV1.Grid.Columns(i).Name
                KpGridV1.Grid.Rows(1).Cells(i).Value = i
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same focus handling as for the editor grid: clears GridValueValid and switches the selection
    ''' colour between silver and white.
    ''' </summary>
    Private Sub KpGridV1_Grid_CellGotFocus(sender As Object, e As EventArgs) Handles KpGridV1.Grid_CellGotFocus
        GridValueValid = False
        KpGridV1.BackColor = Color.Transparent
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    Private Sub KpGridV1_Grid_CellLostFocus(sender As Object, e As EventArgs) Handles KpGridV1.Grid_CellLostFocus
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub KpGridV1_Load_1(sender As Object, e As EventArgs) Handles KpGridV1.Load
        KpGridV1.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Steers the cursor through the editor in the order Caption, Width, Field Type, then the next
    ''' visible row. After every move it reapplies all editor widths to the preview. From Caption
    ''' the cursor jumps to Width, and from Width to Field Type. It stays on an empty Field Type.
    ''' Otherwise it goes to Caption of the next visible row, or back to Caption of the same row
    ''' when no visible row lies below.
    ''' </summary>
    Private Sub KpGridV2_RowColEnter2(sender As Object) Handles KpGridV2.RowColEnter2
        Dim lastColIndex As Integer = KpGridV2.Grid.CurrentCell.ColumnIndex
        Dim i As Integer
        If KpGridV2.Grid.CurrentCell.ColumnIndex = 0 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(1)
        ElseIf KpGridV2.Grid.CurrentCell.ColumnIndex = 1 Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5)

        ElseIf (KpGridV2.Grid.CurrentCell.ColumnIndex = 5) And (Len((KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5).Value())) = 0) Then
            KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5)
        Else
            ' i ends at the first row below the current one whose cell is visible, or at the current
            ' row when there is none.
            For i = KpGridV2.Grid.CurrentCell.RowIndex + 1 To KpGridV2.Grid.RowCount - 1
                If KpGridV2.Grid.Rows(i).Cells(0).Visible = True Then
                    Exit For
                End If
            Next
            If i > KpGridV2.Grid.RowCount - 1 Then
                i = KpGridV2.Grid.CurrentCell.RowIndex
            End If
            ' In this branch the current cell has not moved yet, so the column index still equals
            ' lastColIndex and the first part is false. With six editor columns, lastColIndex
            ' never exceeds 50, so the Else runs and the cursor lands on Caption of row i.
            If (KpGridV2.Grid.CurrentCell.ColumnIndex <> lastColIndex) And (KpGridV2.Grid.CurrentCell.ColumnIndex <> 50) Or lastColIndex > 50 Then
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(i)
            Else
                KpGridV2.Grid.CurrentCell = KpGridV2.Grid.Rows(i).Cells(0)
            End If
        End If
        ' Cells(2) holds each row's column position, so widths return to the right column even
        ' after reordering. Cells(1) is read as a number; an empty, non-numeric or too small width
        ' gives the column's minimum width.
        For i = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(KpGridV2.Grid.Rows(i).Cells(2).Value).Width = Math.Max(KpGridV1.Grid.Columns(KpGridV2.Grid.Rows(i).Cells(2).Value).MinimumWidth, CInt(Val(CStr(KpGridV2.Grid.Rows(i).Cells(1).Value))))
        Next
        grdCal()
    End Sub
    ''' <summary>
    ''' Enter on an empty Field Type cell opens the ListPriceOn picker over that cell. The cell's
    ''' rectangle inside the grid is added to KpGridV2's Left and Top to place the picker, and
    ''' DoEvents lets the move and the show be processed before focus changes. The picker's text is
    ''' then cleared, a space keystroke is queued with SendKeys, and EnterKey_NotValid is set to
    ''' True before the method returns.
    ''' </summary>
    Private Sub KpGridV2_RowColKeyDown(sender As Object, e As KeyEventArgs) Handles KpGridV2.RowColKeyDown

        If KpGridV2.Grid.CurrentCell.ColumnIndex = 5 And e.KeyCode = Keys.Enter And (Len(KpGridV2.Grid.Rows(KpGridV2.Grid.CurrentRow.Index).Cells(5).Value())) = 0 Then

            ListPriceOn.Left = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Left + KpGridV2.Left
            ListPriceOn.Top = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Top + KpGridV2.Top
            ListPriceOn.Width = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents()
            ListPriceOn.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            ' SendKeys delivers to whichever control has focus when the keystroke is processed,
            ' which is the picker after the Focus call above.
            SendKeys.Send(" ")
            EnterKey_NotValid = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Typing any character other than Tab (9) or Enter (13) in the Field Type column opens the
    ''' picker over the cell. The typed character is already in the picker's text box with the caret
    ''' after it, so the first keystroke starts the entry. Example: pressing V opens the picker
    ''' showing "V". Keys typed in other columns are not handled here.
    ''' </summary>
    Private Sub KpGridV2_RowColKeyPress(sender As Object, e As KeyPressEventArgs) Handles KpGridV2.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        End If
        If (Asc(e.KeyChar) = 9) Or (Asc(e.KeyChar) = 13) Then
            Exit Sub
        End If
        If KpGridV2.Grid.CurrentCell.ColumnIndex = 5 Then
            ListPriceOn.TextBox1.Text = ""

            ListPriceOn.TextBox1.SelectionStart = 1
            ListPriceOn.Left = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Left + KpGridV2.Left
            ListPriceOn.Top = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Top + KpGridV2.Top
            ListPriceOn.Width = KpGridV2.Grid.GetCellDisplayRectangle(KpGridV2.Grid.CurrentCell.ColumnIndex, KpGridV2.Grid.CurrentCell.RowIndex, False).Width
            ListPriceOn.Visible = True
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = e.KeyChar
            ListPriceOn.TextBox1.SelectionStart = 1
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Set when the grid reports a valid row and column; the CellGotFocus handlers of both grids
    ''' reset it to False.
    ''' </summary>
    Private Sub KpGridV2_RowColValid(sender As Object) Handles KpGridV2.RowColValid
        GridValueValid = True
    End Sub
    ''' <summary>
    ''' Builds DataGridTrans as a check list of the series' grid fields in saved SrNo order. The row
    ''' header shows the caption, the row Tag carries the GridID, the check box holds the Visible
    ''' flag, and the second column holds the field type. DataGridTrans_CellEnter and Button3_Click
    ''' find the matching preview column or editor row by comparing that Tag with the GrdTag_ names.
    ''' </summary>
    Private Sub SetupGrid_Trans()
        Dim cmbColumn As New DataGridViewCheckBoxColumn
        Dim txtColumn As New DataGridViewTextBoxColumn
        cmbColumn.HeaderText = "Select Items"
        txtColumn.HeaderText = "Field Type"
        Me.DataGridTrans.Columns.Add(cmbColumn)
        Me.DataGridTrans.Columns.Add(txtColumn)
        DataGridTrans.Font = New System.Drawing.Font("Tahoma", 9, FontStyle.Bold)
        DataGridTrans.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.DefaultCellStyle.SelectionBackColor = Color.Silver
        DataGridTrans.DefaultCellStyle.SelectionForeColor = Color.Black
        ' Twenty rows are created up front and are replaced by the record count only when the
        ' query returns rows. An empty result therefore leaves twenty blank rows whose Tag is
        ' Nothing, and those rows match no GrdTag_ name.
        DataGridTrans.RowCount = 20
        Dim rowNo As Integer = 0
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs = C_EQ.RunSqlQueryReturn("select * from GridSetting where [SeriesCode] = " & tmpSeriesCode & "  order by SrNo", 1)

        Dim grd1 As Integer = 0
        If rs.RecordCount > 0 Then
            DataGridTrans.RowCount = rs.RecordCount
        End If
        Do While Not rs.EOF
            ' The caption is shown in the row header, not in a cell, and DataGridTrans_CellEnter
            ' copies it from there into the editor.
            DataGridTrans.Rows(rowNo).HeaderCell.Value = rs.Fields("Caption").Value
            ' GridID must be spelt exactly like a GrdTag_ field name; rows with any other GridID
            ' are passed over by CellEnter and Button3_Click.
            DataGridTrans.Rows(rowNo).Tag = rs.Fields("GridID").Value
            ' The stored Visible value goes into the check box as read, and CellEnter later
            ' converts it with CBool.
            DataGridTrans.Rows(rowNo).Cells(0).Value = rs.Fields("Visible").Value

            ' The stored FldType is shown as text: 0 as Fixed, 1 as Semi-Variable and 2 as
            ' Variable. Any other value leaves the cell empty, whereas ShowGridSetting falls back
            ' to Semi-Variable for the editor.
            If rs.Fields("FldType").Value = 0 Then
                DataGridTrans.Rows(rowNo).Cells(1).Value = "Fixed"
            End If
            If rs.Fields("FldType").Value = 2 Then
                DataGridTrans.Rows(rowNo).Cells(1).Value = "Variable"
            End If
            If rs.Fields("FldType").Value = 1 Then
                DataGridTrans.Rows(rowNo).Cells(1).Value = "Semi-Variable"
            End If
            rowNo = rowNo + 1
            rs.MoveNext()
        Loop
        rs.Close()
        With DataGridTrans
            .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).Width = 150
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).Width = 150
        End With
        DataGridTrans.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.DefaultCellStyle.SelectionForeColor = Color.Black
        DataGridTrans.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridTrans.RowHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridTrans.Columns(1).Visible = True
    End Sub

    ''' <summary>
    ''' Entering any DataGridTrans cell syncs the whole check list into the other grids. Each row's
    ''' check box sets the visibility of the preview column with the same tag, and its header text
    ''' becomes the caption of the matching editor row. Changes made in DataGridTrans reach the
    ''' preview only when a cell is next entered. Row header clicks report column -1, so editing,
    ''' with the content selected, is started only for data cells.
    ''' </summary>
    Private Sub DataGridTrans_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridTrans.CellEnter
        If (e.ColumnIndex >= 0) Then DataGridTrans.BeginEdit(True)
        ' T1 runs first because the loop below indexes columns and editor rows through the GrdTag_
        ' fields, which must match the current order.
        T1()
        For i As Integer = 0 To DataGridTrans.Rows.Count - 1
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItmName" Then
                ' CBool reads an unticked or empty check box as False, and such a column is
                ' hidden.
                KpGridV1.Grid.Columns(GrdTag_ItmName).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemGRP" Then
                KpGridV1.Grid.Columns(GrdTag_ItemGRP).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MC" Then
                KpGridV1.Grid.Columns(GrdTag_MC).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemAddFld1" Then
                KpGridV1.Grid.Columns(GrdTag_ItemAddFld1).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemAddFld2" Then
                KpGridV1.Grid.Columns(GrdTag_ItemAddFld2).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemAddFld3" Then
                KpGridV1.Grid.Columns(GrdTag_ItemAddFld3).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemMRP" Then
                KpGridV1.Grid.Columns(GrdTag_ItemMRP).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Qty" Then
                KpGridV1.Grid.Columns(GrdTag_Qty).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Unit" Then
                KpGridV1.Grid.Columns(GrdTag_Unit).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_FreeMU" Then
                KpGridV1.Grid.Columns(GrdTag_FreeMU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AltQty" Then
                KpGridV1.Grid.Columns(GrdTag_AltQty).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AltUnit" Then
                KpGridV1.Grid.Columns(GrdTag_AltUnit).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_FreeAU" Then
                KpGridV1.Grid.Columns(GrdTag_FreeAU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFAU" Then
                KpGridV1.Grid.Columns(GrdTag_ConFAU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFTypeAU" Then
                KpGridV1.Grid.Columns(GrdTag_ConFTypeAU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SubQty" Then
                KpGridV1.Grid.Columns(GrdTag_SubQty).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SubUnit" Then
                KpGridV1.Grid.Columns(GrdTag_SubUnit).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_FreeSU" Then
                KpGridV1.Grid.Columns(GrdTag_FreeSU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFSU" Then
                KpGridV1.Grid.Columns(GrdTag_ConFSU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFTypeSU" Then
                KpGridV1.Grid.Columns(GrdTag_ConFTypeSU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceAllUnit" Then
                KpGridV1.Grid.Columns(GrdTag_ListPriceAllUnit).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_RatePerUnit" Then
                KpGridV1.Grid.Columns(GrdTag_RatePerUnit).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceMU" Then
                KpGridV1.Grid.Columns(GrdTag_ListPriceMU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceAU" Then
                KpGridV1.Grid.Columns(GrdTag_ListPriceAU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceSU" Then
                KpGridV1.Grid.Columns(GrdTag_ListPriceSU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_BCN" Then
                KpGridV1.Grid.Columns(GrdTag_BCN).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para1" Then
                KpGridV1.Grid.Columns(GrdTag_Para1).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para2" Then
                KpGridV1.Grid.Columns(GrdTag_Para2).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para3" Then
                KpGridV1.Grid.Columns(GrdTag_Para3).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para4" Then
                KpGridV1.Grid.Columns(GrdTag_Para4).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para5" Then
                KpGridV1.Grid.Columns(GrdTag_Para5).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_PriceCategory" Then
                KpGridV1.Grid.Columns(GrdTag_PriceCategory).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount1" Then
                KpGridV1.Grid.Columns(GrdTag_Discount1).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt1" Then
                KpGridV1.Grid.Columns(GrdTag_DisAmt1).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount2" Then
                KpGridV1.Grid.Columns(GrdTag_Discount2).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt2" Then
                KpGridV1.Grid.Columns(GrdTag_DisAmt2).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount3" Then
                KpGridV1.Grid.Columns(GrdTag_Discount3).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt3" Then
                KpGridV1.Grid.Columns(GrdTag_DisAmt3).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount4" Then
                KpGridV1.Grid.Columns(GrdTag_Discount4).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt4" Then
                KpGridV1.Grid.Columns(GrdTag_DisAmt4).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount5" Then
                KpGridV1.Grid.Columns(GrdTag_Discount5).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt5" Then
                KpGridV1.Grid.Columns(GrdTag_DisAmt5).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TotalDis" Then
                KpGridV1.Grid.Columns(GrdTag_TotalDis).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AfterDiscount" Then
                KpGridV1.Grid.Columns(GrdTag_AfterDiscount).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup1" Then
                KpGridV1.Grid.Columns(GrdTag_Markup1).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt1" Then
                KpGridV1.Grid.Columns(GrdTag_MarkAmt1).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup2" Then
                KpGridV1.Grid.Columns(GrdTag_Markup2).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt2" Then
                KpGridV1.Grid.Columns(GrdTag_MarkAmt2).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup3" Then
                KpGridV1.Grid.Columns(GrdTag_Markup3).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt3" Then
                KpGridV1.Grid.Columns(GrdTag_MarkAmt3).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup4" Then
                KpGridV1.Grid.Columns(GrdTag_Markup4).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt4" Then
                KpGridV1.Grid.Columns(GrdTag_MarkAmt4).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup5" Then
                KpGridV1.Grid.Columns(GrdTag_Markup5).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt5" Then
                KpGridV1.Grid.Columns(GrdTag_MarkAmt5).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TotalMrk" Then
                KpGridV1.Grid.Columns(GrdTag_TotalMrk).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceAllUnit" Then
                KpGridV1.Grid.Columns(GrdTag_NetPriceAllUnit).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If

            If DataGridTrans.Rows(i).Tag = "GrdTag_PerUnitSelection" Then
                KpGridV1.Grid.Columns(GrdTag_PerUnitSelection).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceMU" Then
                KpGridV1.Grid.Columns(GrdTag_NetPriceMU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceAU" Then
                KpGridV1.Grid.Columns(GrdTag_NetPriceAU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceSU" Then
                KpGridV1.Grid.Columns(GrdTag_NetPriceSU).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AmtBeforTax" Then
                KpGridV1.Grid.Columns(GrdTag_AmtBeforTax).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_IGSTPer" Then
                KpGridV1.Grid.Columns(GrdTag_IGSTPer).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_IGSTAmt" Then
                KpGridV1.Grid.Columns(GrdTag_IGSTAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TaxPer" Then
                KpGridV1.Grid.Columns(GrdTag_TaxPer).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CessIGSTPer" Then
                KpGridV1.Grid.Columns(GrdTag_CessIGSTPer).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CessIGSTAmt" Then
                KpGridV1.Grid.Columns(GrdTag_CessIGSTAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ACessIGSTPer" Then
                KpGridV1.Grid.Columns(GrdTag_ACessIGSTPer).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ACessIGSTAmt" Then
                KpGridV1.Grid.Columns(GrdTag_ACessIGSTAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CGSTPer" Then
                KpGridV1.Grid.Columns(GrdTag_CGSTPer).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CGSTAmt" Then
                KpGridV1.Grid.Columns(GrdTag_CGSTAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SGSTPer" Then
                KpGridV1.Grid.Columns(GrdTag_SGSTPer).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SGSTAmt" Then
                KpGridV1.Grid.Columns(GrdTag_SGSTAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TaxType" Then
                KpGridV1.Grid.Columns(GrdTag_TaxType).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TaxAmt" Then
                KpGridV1.Grid.Columns(GrdTag_TaxAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetAmt" Then
                KpGridV1.Grid.Columns(GrdTag_NetAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_HSNCode" Then
                KpGridV1.Grid.Columns(GrdTag_HSNCode).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AccountPost" Then
                KpGridV1.Grid.Columns(GrdTag_AccountPost).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NotionalPer" Then
                KpGridV1.Grid.Columns(GrdTag_NotionalPer).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NotionalAmt" Then
                KpGridV1.Grid.Columns(GrdTag_NotionalAmt).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisStructure" Then
                KpGridV1.Grid.Columns(GrdTag_DisStructure).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkStructure" Then
                KpGridV1.Grid.Columns(GrdTag_MarkStructure).Visible = (CBool(DataGridTrans.Rows(i).Cells(0).Value))
            End If

            ' KpGridV2
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItmName" Then
                KpGridV2.Grid.Rows(GrdTag_ItmName).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemGRP" Then
                KpGridV2.Grid.Rows(GrdTag_ItemGRP).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MC" Then
                KpGridV2.Grid.Rows(GrdTag_MC).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemAddFld1" Then
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemAddFld2" Then
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemAddFld3" Then
                KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ItemMRP" Then
                KpGridV2.Grid.Rows(GrdTag_ItemMRP).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Qty" Then
                KpGridV2.Grid.Rows(GrdTag_Qty).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Unit" Then
                KpGridV2.Grid.Rows(GrdTag_Unit).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_FreeMU" Then
                KpGridV2.Grid.Rows(GrdTag_FreeMU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AltQty" Then
                KpGridV2.Grid.Rows(GrdTag_AltQty).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AltUnit" Then
                KpGridV2.Grid.Rows(GrdTag_AltUnit).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_FreeAU" Then
                KpGridV2.Grid.Rows(GrdTag_FreeAU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFAU" Then
                KpGridV2.Grid.Rows(GrdTag_ConFAU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFTypeAU" Then
                KpGridV2.Grid.Rows(GrdTag_ConFTypeAU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SubQty" Then
                KpGridV2.Grid.Rows(GrdTag_SubQty).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SubUnit" Then
                KpGridV2.Grid.Rows(GrdTag_SubUnit).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_FreeSU" Then
                KpGridV2.Grid.Rows(GrdTag_FreeSU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFSU" Then
                KpGridV2.Grid.Rows(GrdTag_ConFSU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ConFTypeSU" Then
                KpGridV2.Grid.Rows(GrdTag_ConFTypeSU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceAllUnit" Then
                KpGridV2.Grid.Rows(GrdTag_ListPriceAllUnit).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_RatePerUnit" Then
                KpGridV2.Grid.Rows(GrdTag_RatePerUnit).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceMU" Then
                KpGridV2.Grid.Rows(GrdTag_ListPriceMU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceAU" Then
                KpGridV2.Grid.Rows(GrdTag_ListPriceAU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ListPriceSU" Then
                KpGridV2.Grid.Rows(GrdTag_ListPriceSU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_BCN" Then
                KpGridV2.Grid.Rows(GrdTag_BCN).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para1" Then
                KpGridV2.Grid.Rows(GrdTag_Para1).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para2" Then
                KpGridV2.Grid.Rows(GrdTag_Para2).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para3" Then
                KpGridV2.Grid.Rows(GrdTag_Para3).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para4" Then
                KpGridV2.Grid.Rows(GrdTag_Para4).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Para5" Then
                KpGridV2.Grid.Rows(GrdTag_Para5).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_PriceCategory" Then
                KpGridV2.Grid.Rows(GrdTag_PriceCategory).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount1" Then
                KpGridV2.Grid.Rows(GrdTag_Discount1).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt1" Then
                KpGridV2.Grid.Rows(GrdTag_DisAmt1).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount2" Then
                KpGridV2.Grid.Rows(GrdTag_Discount2).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt2" Then
                KpGridV2.Grid.Rows(GrdTag_DisAmt2).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount3" Then
                KpGridV2.Grid.Rows(GrdTag_Discount3).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt3" Then
                KpGridV2.Grid.Rows(GrdTag_DisAmt3).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount4" Then
                KpGridV2.Grid.Rows(GrdTag_Discount4).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt4" Then
                KpGridV2.Grid.Rows(GrdTag_DisAmt4).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Discount5" Then
                KpGridV2.Grid.Rows(GrdTag_Discount5).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisAmt5" Then
                KpGridV2.Grid.Rows(GrdTag_DisAmt5).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TotalDis" Then
                KpGridV2.Grid.Rows(GrdTag_TotalDis).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AfterDiscount" Then
                KpGridV2.Grid.Rows(GrdTag_AfterDiscount).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup1" Then
                KpGridV2.Grid.Rows(GrdTag_Markup1).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt1" Then
                KpGridV2.Grid.Rows(GrdTag_MarkAmt1).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup2" Then
                KpGridV2.Grid.Rows(GrdTag_Markup2).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt2" Then
                KpGridV2.Grid.Rows(GrdTag_MarkAmt2).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup3" Then
                KpGridV2.Grid.Rows(GrdTag_Markup3).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt3" Then
                KpGridV2.Grid.Rows(GrdTag_MarkAmt3).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup4" Then
                KpGridV2.Grid.Rows(GrdTag_Markup4).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt4" Then
                KpGridV2.Grid.Rows(GrdTag_MarkAmt4).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_Markup5" Then
                KpGridV2.Grid.Rows(GrdTag_Markup5).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkAmt5" Then
                KpGridV2.Grid.Rows(GrdTag_MarkAmt5).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TotalMrk" Then
                KpGridV2.Grid.Rows(GrdTag_TotalMrk).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceAllUnit" Then
                KpGridV2.Grid.Rows(GrdTag_NetPriceAllUnit).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If


            If DataGridTrans.Rows(i).Tag = "GrdTag_PerUnitSelection" Then
                KpGridV2.Grid.Rows(GrdTag_PerUnitSelection).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceMU" Then
                KpGridV2.Grid.Rows(GrdTag_NetPriceMU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceAU" Then
                KpGridV2.Grid.Rows(GrdTag_NetPriceAU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If

            If DataGridTrans.Rows(i).Tag = "GrdTag_NetPriceSU" Then
                KpGridV2.Grid.Rows(GrdTag_NetPriceSU).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AmtBeforTax" Then
                KpGridV2.Grid.Rows(GrdTag_AmtBeforTax).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_IGSTPer" Then
                KpGridV2.Grid.Rows(GrdTag_IGSTPer).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_IGSTAmt" Then
                KpGridV2.Grid.Rows(GrdTag_IGSTAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TaxPer" Then
                KpGridV2.Grid.Rows(GrdTag_TaxPer).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CessIGSTPer" Then
                KpGridV2.Grid.Rows(GrdTag_CessIGSTPer).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CessIGSTAmt" Then
                KpGridV2.Grid.Rows(GrdTag_CessIGSTAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ACessIGSTPer" Then
                KpGridV2.Grid.Rows(GrdTag_ACessIGSTPer).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_ACessIGSTAmt" Then
                KpGridV2.Grid.Rows(GrdTag_ACessIGSTAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CGSTPer" Then
                KpGridV2.Grid.Rows(GrdTag_CGSTPer).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_CGSTAmt" Then
                KpGridV2.Grid.Rows(GrdTag_CGSTAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SGSTPer" Then
                KpGridV2.Grid.Rows(GrdTag_SGSTPer).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_SGSTAmt" Then
                KpGridV2.Grid.Rows(GrdTag_SGSTAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TaxType" Then
                KpGridV2.Grid.Rows(GrdTag_TaxType).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_TaxAmt" Then
                KpGridV2.Grid.Rows(GrdTag_TaxAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NetAmt" Then
                KpGridV2.Grid.Rows(GrdTag_NetAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_HSNCode" Then
                KpGridV2.Grid.Rows(GrdTag_HSNCode).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_AccountPost" Then
                KpGridV2.Grid.Rows(GrdTag_AccountPost).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NotionalPer" Then
                KpGridV2.Grid.Rows(GrdTag_NotionalPer).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_NotionalAmt" Then
                KpGridV2.Grid.Rows(GrdTag_NotionalAmt).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_DisStructure" Then
                KpGridV2.Grid.Rows(GrdTag_DisStructure).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If
            If DataGridTrans.Rows(i).Tag = "GrdTag_MarkStructure" Then
                KpGridV2.Grid.Rows(GrdTag_MarkStructure).Cells(0).Value = DataGridTrans.Rows(i).HeaderCell.Value
            End If

        Next
        ' Editor captions are copied onto the preview column names. G1 then rebuilds every editor
        ' row from the columns, which also hides the editor row of any column that was just
        ' unticked.
        Dim rowNo As Integer = 0
        For i As Integer = 0 To tmpGrdIndex - 1
            KpGridV1.Grid.Columns(i).Name = KpGridV2.Grid.Rows(rowNo).Cells(0).Value
            rowNo = rowNo + 1
        Next
        G1()
        grdCal()
    End Sub
    Private Sub DataGridTrans_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridTrans.CellContentClick

    End Sub
    ''' <summary>
    ''' Sets the editor grid's width from the typed number. Val reads leading digits, so "300px"
    ''' gives 300, and an empty or non-numeric box gives 0.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        KpGridV2.Width = Val(TextBox1.Text)
    End Sub
    Private Sub ListPriceOn_Load(sender As Object, e As EventArgs) Handles ListPriceOn.Load

    End Sub
    ''' <summary>
    ''' Enter in the picker commits the selected list entry. Its text goes into the picker's text
    ''' box and into the editor's current cell, the picker is hidden, and focus returns to KpGridV2.
    ''' </summary>
    Private Sub ListPriceOn_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListPriceOn.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListPriceOn.TextBox1.Text = ListPriceOn.ListBox1.Text
            ' The value lands in whatever editor cell is current, which is the Field Type cell
            ' when the picker was opened from it.
            KpGridV2.Grid.CurrentCell.Value = ListPriceOn.TextBox1.Text
            ListPriceOn.Visible = False
            KpGridV2.Focus()
            Application.DoEvents()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Hides the current row of the check list and shows the matching editor row, found through the
    ''' row's Tag and the current GrdTag_ positions. The preview column's visibility is not changed
    ''' here, and the next G1 call or move rebuild sets each editor row's visibility from its column
    ''' again. Any error, such as having no current row, is shown in a message box and ends the
    ''' method.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        On Error GoTo Err1
        Dim rw As Integer = DataGridTrans.CurrentRow.Index
        ' The row is hidden, not removed, so it keeps its Tag and is still walked by
        ' DataGridTrans_CellEnter.
        DataGridTrans.Rows(rw).Visible = False
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ItmName" Then
            KpGridV2.Grid.Rows(GrdTag_ItmName).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ItemGRP" Then
            KpGridV2.Grid.Rows(GrdTag_ItemGRP).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_MC" Then
            KpGridV2.Grid.Rows(GrdTag_MC).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ItemAddFld1" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld1).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ItemAddFld2" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld2).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ItemAddFld3" Then
            KpGridV2.Grid.Rows(GrdTag_ItemAddFld3).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ItemMRP" Then
            KpGridV2.Grid.Rows(GrdTag_ItemMRP).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Qty" Then
            KpGridV2.Grid.Rows(GrdTag_Qty).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Unit" Then
            KpGridV2.Grid.Rows(GrdTag_Unit).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_FreeMU" Then
            KpGridV2.Grid.Rows(GrdTag_FreeMU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_AltQty" Then
            KpGridV2.Grid.Rows(GrdTag_AltQty).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_AltUnit" Then
            KpGridV2.Grid.Rows(GrdTag_AltUnit).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_FreeAU" Then
            KpGridV2.Grid.Rows(GrdTag_FreeAU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ConFAU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFAU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ConFTypeAU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFTypeAU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_SubQty" Then
            KpGridV2.Grid.Rows(GrdTag_SubQty).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_SubUnit" Then
            KpGridV2.Grid.Rows(GrdTag_SubUnit).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_FreeSU" Then
            KpGridV2.Grid.Rows(GrdTag_FreeSU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ConFSU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFSU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ConFTypeSU" Then
            KpGridV2.Grid.Rows(GrdTag_ConFTypeSU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ListPriceAllUnit" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceAllUnit).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_RatePerUnit" Then
            KpGridV2.Grid.Rows(GrdTag_RatePerUnit).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ListPriceMU" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceMU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ListPriceAU" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceAU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ListPriceSU" Then
            KpGridV2.Grid.Rows(GrdTag_ListPriceSU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_BCN" Then
            KpGridV2.Grid.Rows(GrdTag_BCN).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Para1" Then
            KpGridV2.Grid.Rows(GrdTag_Para1).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Para2" Then
            KpGridV2.Grid.Rows(GrdTag_Para2).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Para3" Then
            KpGridV2.Grid.Rows(GrdTag_Para3).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Para4" Then
            KpGridV2.Grid.Rows(GrdTag_Para4).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Para5" Then
            KpGridV2.Grid.Rows(GrdTag_Para5).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_PriceCategory" Then
            KpGridV2.Grid.Rows(GrdTag_PriceCategory).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Discount1" Then
            KpGridV2.Grid.Rows(GrdTag_Discount1).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_DisAmt1" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt1).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Discount2" Then
            KpGridV2.Grid.Rows(GrdTag_Discount2).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_DisAmt2" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt2).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Discount3" Then
            KpGridV2.Grid.Rows(GrdTag_Discount3).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_DisAmt3" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt3).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Discount4" Then
            KpGridV2.Grid.Rows(GrdTag_Discount4).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_DisAmt4" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt4).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Discount5" Then
            KpGridV2.Grid.Rows(GrdTag_Discount5).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_DisAmt5" Then
            KpGridV2.Grid.Rows(GrdTag_DisAmt5).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_TotalDis" Then
            KpGridV2.Grid.Rows(GrdTag_TotalDis).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_AfterDiscount" Then
            KpGridV2.Grid.Rows(GrdTag_AfterDiscount).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Markup1" Then
            KpGridV2.Grid.Rows(GrdTag_Markup1).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_MarkAmt1" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt1).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Markup2" Then
            KpGridV2.Grid.Rows(GrdTag_Markup2).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_MarkAmt2" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt2).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Markup3" Then
            KpGridV2.Grid.Rows(GrdTag_Markup3).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_MarkAmt3" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt3).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Markup4" Then
            KpGridV2.Grid.Rows(GrdTag_Markup4).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_MarkAmt4" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt4).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_Markup5" Then
            KpGridV2.Grid.Rows(GrdTag_Markup5).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_MarkAmt5" Then
            KpGridV2.Grid.Rows(GrdTag_MarkAmt5).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_TotalMrk" Then
            KpGridV2.Grid.Rows(GrdTag_TotalMrk).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_NetPriceAllUnit" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceAllUnit).Visible = True
        End If

        If DataGridTrans.Rows(rw).Tag = "GrdTag_PerUnitSelection" Then
            KpGridV2.Grid.Rows(GrdTag_PerUnitSelection).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_NetPriceMU" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceMU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_NetPriceAU" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceAU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_NetPriceSU" Then
            KpGridV2.Grid.Rows(GrdTag_NetPriceSU).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_AmtBeforTax" Then
            KpGridV2.Grid.Rows(GrdTag_AmtBeforTax).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_IGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_IGSTPer).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_IGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_IGSTAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_TaxPer" Then
            KpGridV2.Grid.Rows(GrdTag_TaxPer).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_CessIGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_CessIGSTPer).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_CessIGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_CessIGSTAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ACessIGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_ACessIGSTPer).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_ACessIGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_ACessIGSTAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_CGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_CGSTPer).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_CGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_CGSTAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_SGSTPer" Then
            KpGridV2.Grid.Rows(GrdTag_SGSTPer).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_SGSTAmt" Then
            KpGridV2.Grid.Rows(GrdTag_SGSTAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_TaxType" Then
            KpGridV2.Grid.Rows(GrdTag_TaxType).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_TaxAmt" Then
            KpGridV2.Grid.Rows(GrdTag_TaxAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_NetAmt" Then
            KpGridV2.Grid.Rows(GrdTag_NetAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_HSNCode" Then
            KpGridV2.Grid.Rows(GrdTag_HSNCode).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_AccountPost" Then
            KpGridV2.Grid.Rows(GrdTag_AccountPost).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_NotionalPer" Then
            KpGridV2.Grid.Rows(GrdTag_NotionalPer).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_NotionalAmt" Then
            KpGridV2.Grid.Rows(GrdTag_NotionalAmt).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_DisStructure" Then
            KpGridV2.Grid.Rows(GrdTag_DisStructure).Visible = True
        End If
        If DataGridTrans.Rows(rw).Tag = "GrdTag_MarkStructure" Then
            KpGridV2.Grid.Rows(GrdTag_MarkStructure).Visible = True
        End If

        Exit Sub
Err1:
        ' Shows the message of the error that stopped the method; steps already done before the
        ' error stay done.
        MsgBox(Err.Description)
    End Sub
    ' As frmConfigGridSetting3: the series' GridSetting rows build the preview columns and the editor rows.
    Private Sub frmConfigGridSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The picker list gets the three field-type texts that cmdSave_Click recognises.
        ' ShowGridSetting runs before SetupGrid_Trans, so the preview columns and editor rows
        ' exist before DataGridTrans, whose CellEnter handler indexes both, gets any rows.
        ListPriceOn.ListBox1.Items.Clear()
        ListPriceOn.ListBox1.Items.AddRange(New Object() {"Fixed", "Variable", "Semi-Variable"})
        ShowGridSetting("SrNo")
        SetupGrid_Trans()
    End Sub

    ' Reset Default: every column back to its default place (DefSeq) and width.
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the two grids are reloaded. DataGridTrans keeps its rows, and nothing reaches the
        ' database until cmdSave_Click.
        ShowGridSetting("DefSeq")
    End Sub

    ''' <summary>
    ''' Loads the series' GridSetting rows into both grids in the order named by P_Order and resets
    ''' tmpGrdIndex to the row count. P_Order is placed straight into the ORDER BY. The shown
    ''' callers pass "SrNo" for the saved layout or "DefSeq" for the default one, and "DefSeq" also
    ''' switches widths to Defwidth. With no rows the method returns before touching anything,
    ''' leaving the grids and tmpGrdIndex as they were.
    ''' </summary>
    Private Sub ShowGridSetting(ByVal P_Order As String)
        Dim Rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select * from GridSetting where SeriesCode = " & tmpSeriesCode & " order by " & P_Order, 1)
        If Rs.RecordCount = 0 Then Exit Sub
        tmpGrdIndex = Rs.RecordCount
        ' The current cell is cleared before the column and row counts change, so the grid holds
        ' no current cell while its rows and columns are rebuilt.
        KpGridV2.Grid.CurrentCell = Nothing
        ' The preview gets one column per stored row, and columns beyond that count are removed.
        KpGridV1.Grid.ColumnCount = tmpGrdIndex
        ' Editor columns are 0 Caption, 1 Width, 2 Position, 3 Visible, 4 Field (the tag) and 5
        ' Field Type. Only 0, 1 and 5 are shown to the user. The rest are bookkeeping read by the
        ' move buttons, RowColEnter2 and save.
        KpGridV2.Grid.ColumnCount = 6
        ' The editor gets one row per preview column, so editor row r and preview column r
        ' describe the same field throughout the form.
        KpGridV2.Grid.RowCount = tmpGrdIndex
        Dim Caps() As String = {"Caption", "Width", "Position", "Visible", "Field", "Field Type"}
        For I As Integer = 0 To 5
            KpGridV2.Grid.Columns(I).Name = Caps(I)
            KpGridV2.Grid.Columns(I).Visible = (I = 0 Or I = 1 Or I = 5)
        Next
        ' Field types are collected here because G1, which fills the editor rows below, does not
        ' write Cells(5), and the recordset is read only once.
        Dim FldType(tmpGrdIndex - 1) As String
        For I As Integer = 0 To tmpGrdIndex - 1
            ' Appending "" turns a null field into an empty string before it is used.
            KpGridV1.Grid.Columns(I).Name = Rs.Fields("Caption").Value & ""
            ' Width is floored at 5: "120" gives 120, while a null or non-numeric value gives Val
            ' 0 and so a width of 5.
            KpGridV1.Grid.Columns(I).Width = Math.Max(5, Val(Rs.Fields(If(P_Order = "DefSeq", "Defwidth", "Width")).Value & ""))
            ' The GridID becomes the column Tag that T1 matches against the GrdTag_ names.
            KpGridV1.Grid.Columns(I).Tag = Rs.Fields("GridID").Value & ""
            ' A column is visible when the stored value is a non-zero number or the text True in
            ' any case. -1, 1 and "true" show it; 0, null and "False" hide it.
            KpGridV1.Grid.Columns(I).Visible = Val(Rs.Fields("Visible").Value & "") <> 0 Or UCase(Rs.Fields("Visible").Value & "") = "TRUE"
            ' Field type defaults to Semi-Variable, and only values equal to Grid_FieldType.Fixed
            ' or Grid_FieldType.Variable override it.
            FldType(I) = "Semi-Variable"
            If Val(Rs.Fields("FldType").Value & "") = Grid_FieldType.Fixed Then FldType(I) = "Fixed"
            If Val(Rs.Fields("FldType").Value & "") = Grid_FieldType.Variable Then FldType(I) = "Variable"
            Rs.MoveNext()
        Next
        ' G1 copies the new columns into the editor rows and the saved field types are added. T1
        ' then refreshes the tag positions for the new order, and grdCal shows the total width.
        G1()
        For I As Integer = 0 To tmpGrdIndex - 1
            KpGridV2.Grid.Rows(I).Cells(5).Value = FldType(I)
        Next
        T1()
        grdCal()
    End Sub

    ' One udtudtGridSets entry per column from the editor rows, then UpdateGridConfig for the series.
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing is written unless the save question is answered yes. CompInfo.YesNoClick is
        ' reset to 0 first, so leaving the dialog any other way counts as no.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Grid Setting ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then Exit Sub
        ' ReDim takes an upper bound, so the array gets tmpGrdIndex + 1 entries. Entries the loop
        ' below does not reach keep their default values.
        ReDim udtudtGridSets(tmpGrdIndex)
        ' The bound is the smaller of the preview column count and the editor row count, so every
        ' index exists in both grids. Srno is the editor row number, which makes the saved order
        ' the order the user arranged with the move buttons.
        For i As Integer = 0 To Math.Min(KpGridV1.Grid.ColumnCount, KpGridV2.Grid.RowCount) - 1
            udtudtGridSets(i).Srno = i
            ' Caption comes from the editor row, which DataGridTrans_CellEnter and G1 keep equal
            ' to the preview column name.
            udtudtGridSets(i).Caption = KpGridV2.Grid.Rows(i).Cells(0).Value
            udtudtGridSets(i).SeriesCode = tmpSeriesCode
            ' An empty width cell saves as 0 through Val.
            udtudtGridSets(i).Width = Val(KpGridV2.Grid.Rows(i).Cells(1).Value & "")
            ' Cells(4) is the tag the column was loaded with, so each saved entry keeps its GridID
            ' after reordering.
            udtudtGridSets(i).GrdTagNameID = KpGridV2.Grid.Rows(i).Cells(4).Value & ""
            ' Visibility is taken from the row itself, not from Cells(3). Rows hidden by G1 save
            ' as hidden, and a row shown by Button3_Click saves as visible.
            udtudtGridSets(i).Visible = KpGridV2.Grid.Rows(i).Visible
            ' A field-type text other than the three picker entries leaves FieldType as it was
            ' after the ReDim.
            If KpGridV2.Grid.Rows(i).Cells(5).Value = "Fixed" Then udtudtGridSets(i).FieldType = Grid_FieldType.Fixed
            If KpGridV2.Grid.Rows(i).Cells(5).Value = "Variable" Then udtudtGridSets(i).FieldType = Grid_FieldType.Variable
            If KpGridV2.Grid.Rows(i).Cells(5).Value = "Semi-Variable" Then udtudtGridSets(i).FieldType = Grid_FieldType.SemiVariable
        Next
        ' UpdateGridConfig is called with the series code once the shared udtudtGridSets array is
        ' filled, and the form then closes.
        UpdateGridConfig(tmpSeriesCode)
        Me.Close()
    End Sub
End Class
