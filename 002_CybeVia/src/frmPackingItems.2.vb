' The form edits the bundle item rows for one voucher item line in a grid and saves them to the
' MasterBundle table. On load it builds and names the grid columns, hides most of them according
' to the inventory configuration, and lines the total labels up under their columns. It then calls
' LoadGridModify and RecalculateGrid. Saving deletes the stored rows for the same FormID, item
' serial and grid serial, then inserts one row per filled grid row. Only when that succeeds does
' cmdSave_Click copy the totals into shared variables, set YesNoClick and close; dragging the
' title label moves the window through the shared drag, mousex and mousey values.
Partial Public Class frmPackingItems
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by InsertGridBinChanges; True means the last save attempt hit an error, so cmdSave_Click
    ''' must stop before the totals are handed back and the form closes.
    ''' </summary>
    Private bundleSaveFailed As Boolean




    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown

        drag = True
        ' Stores the cursor's offset from the form's top-left corner so MouseMove keeps the same
        ' grip point; e.g. cursor X 500 with form Left 420 gives mousex 80.
        mousex = Cursor.Position.X - Left
        mousey = Cursor.Position.Y - Top

    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove

        ' The form follows the cursor only between MouseDown and MouseUp; continuing the example,
        ' moving the cursor to X 600 sets Left to 520.
        If drag Then
            Top = Cursor.Position.Y - mousey
            Left = Cursor.Position.X - mousex
        End If

    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Writes the grid to the database first, so the totals below are handed back only for a
        ' save that raised no error.
        Call InsertGridBinChanges(MCSrno) 'Saving data present on Grid for Modify Case
        If bundleSaveFailed Then Exit Sub

        ' tmpBundleQty and tmpBundleAmount carry the totals back to the calling code; they are
        ' read from the labels, so RecalculateGrid must have kept those labels current.
        tmpBundleQty = lblMainQty.Text


        tmpBundleAmount = lblAmount.Text

        ' Marks that the form closed through the save path; Escape closes without setting it here.
        YesNoClick = 1
        Me.Close()

    End Sub

    ''' <summary>
    ''' The key values written come from form-level fields such as FormID, ItemGridSrno, MCSrno and
    ''' the voucher fields, not from any grid cell.
    ''' </summary>
    Private Sub InsertGridBinChanges(ByVal GridRowIndex As Int32)
        ' Any error ends the routine with a message and sets bundleSaveFailed. Statements already
        ' run stay in effect, and the caller keeps the form open so the save can be repeated.
        bundleSaveFailed = False
        On Error GoTo ErrFillGridRow
        Dim tmpRs As ADODB.Recordset

        tmpRs = New ADODB.Recordset
        Dim tmpSQL As String
        ' Deleting first makes each save a full replace: rows removed from the grid since the last
        ' save disappear, and saving twice does not duplicate rows.
        tmpSQL = "Delete from  MasterBundle  where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSrno = " & ItemGridSrno & " and GridSN = " & MCSrno
        tmpRs = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Dim i As Integer
        For i = CInt(0) To KpGridW1.Grid.Rows.Count - 1
            ' The loop stops at the first row with no item name, so rows after a blank row are not
            ' saved; with items in rows 1 to 3 of the 100, three inserts run.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value = Nothing Then
                Exit Sub
            End If
            ' No column list is given, so the value order must match the MasterBundle column order
            ' exactly. Text values get single quotes doubled, the date goes between # delimiters
            ' as dd-MMM-yyyy, and (i + 1) stores the 1-based grid position.
            tmpSQL = "Insert into  MasterBundle VALUES ('" & Replace(FormID, "'", "''") & "' ," & tmpVchCode & "," & VchType & ",'" & Replace(VchNo, "'", "''") & "'," & ItemGridSrno & "," & MCSrno & " ,#" & Format(Dated, "dd-MMM-yyyy") & "# ," & ItemCode & "," & MCCode & "," & BINCode & "," & (i + 1) & ","
            ' Names shown in the grid are turned back into master codes through MasterName2Code.
            ' Numeric cells pass through CDbl, so an empty (Nothing) cell becomes 0, while
            ' non-numeric text raises an error and jumps to the handler.
            tmpSQL = tmpSQL & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Name).Value, MasterType.Item, Nothing) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value) & ","
            tmpSQL = tmpSQL & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value, MasterType.ItemUnit, Nothing) & ","
            tmpSQL = tmpSQL & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value, MasterType.ItemUnit, Nothing) & ","
            tmpSQL = tmpSQL & C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value, MasterType.ItemUnit, Nothing) & ","
            ' The main price cell fills all three price slots after the unit codes, followed by
            ' the two conversion factors and two literal zeros.
            tmpSQL = tmpSQL & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MainPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value) & ",0,0,"
            ' LotUID is a form-level value, so every row gets the same one; the narration is
            ' quote-escaped like the other text, and the last two text values are empty strings.
            tmpSQL = tmpSQL & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup).Value) & ",'" & Replace(LotUID, "'", "''") & "'," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdPrice).Value) & "," & CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_GrdAmount).Value) & ",0,0,0,'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_Narration).Value), "'", "''") & "','',''"
            tmpSQL = tmpSQL & ") "
            tmpRs = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Next
        Exit Sub
ErrFillGridRow:
        bundleSaveFailed = True
        ' Err.Description comes from whichever statement failed, whether a database call or a CDbl
        ' conversion.
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Exit Sub

    End Sub

    Private Sub frmConfigBundle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes whether or not saving is allowed; the check after it makes the save
        ' shortcuts do nothing while cmdSave is disabled.
        If e.KeyCode = Keys.Escape Then Me.Close()
        If Not cmdSave.Enabled Then Exit Sub

        ' Ctrl+S, Alt+S and F2 all go through cmdSave_Click, so they get the same error check and
        ' close behaviour as the button.
        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
            Exit Sub
        End If

    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' Restores the white selection colour set on load whenever a cell loses focus.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    Private Sub frmConfigBundle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ConfInv = LoadConfigInventry(1)
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Application.DoEvents()

        ' The GrdTag_ values are used as column indexes below, so each must be less than
        ' GrdTag_Index or the Columns lookup fails.
        KpGridW1.Grid.ColumnCount = GrdTag_Index

        '(0) Insert Column Name
        KpGridW1.Grid.Columns(GrdTag_Name).Name = "Item Name"

        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"

        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "Alt Price"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "Sub Price"

        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Name = "ListPrice"
        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Name = "GrdTag_ListPriceAU"
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Name = "GrdTag_ListPriceSU"
        KpGridW1.Grid.Columns(GrdTag_Discount).Name = "Disc."
        KpGridW1.Grid.Columns(GrdTag_Markup).Name = "Mark."
        ' This column and the MainPrice column are both named "Price", and GrdTag_Amount below
        ' shares "Amount" with GrdAmount; this code reaches columns by index, so the shared names
        ' do not affect it.
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_GrdAmount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_Narration).Name = "Narration"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"

        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "AltUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "SubUnit"
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Name = "GrdTag_ConFAU"
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Name = "GrdTag_ConFSU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Name = "GrdTag_ConFTypeAU"
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Name = "GrdTag_ConFTypeSU"

        KpGridW1.Grid.Columns(GrdTag_NotionalPer).Name = "Notional"
        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Name = "NotionalAmt"

        KpGridW1.Grid.Columns(GrdTag_BundleID).Name = "BundleID"

        KpGridW1.Grid.Columns(GrdTag_Name).Width = 300
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 80
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 80
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 80
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Width = 80
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Width = 80
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 80

        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 80
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Discount).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Markup).Width = 100

        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Width = 100
        KpGridW1.Grid.Columns(GrdTag_NotionalPer).Width = 100

        KpGridW1.Grid.Columns(GrdTag_Name).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MainUnit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Discount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Markup).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_GrdAmount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_GrdPrice).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_NotionalPer).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The grid always has 100 rows, with row headers numbered from 1.
        KpGridW1.Grid.RowCount = 100
        For Each cRow As DataGridViewRow In KpGridW1.Grid.Rows
            cRow.HeaderCell.Value = String.Format("{0}", cRow.Index + 1)
        Next

        ' Hidden columns keep their values, and InsertGridBinChanges still writes several of them,
        ' such as the conversion factors and the list prices.
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Visible = False


        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFSU).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ConFTypeAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ConFTypeSU).Visible = False

        KpGridW1.Grid.Columns(GrdTag_ListPriceAU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ListPriceSU).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BundleID).Visible = False

        KpGridW1.Grid.Columns(GrdTag_NotionalPer).Visible = False
        KpGridW1.Grid.Columns(GrdTag_NotionalAmt).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Narration).Visible = False

        Dim UdtConfMisc2 As udtConfigMisc2 = LoadConfigMiscInfo2(6)
        Dim UdtConfMisc3 As udtConfigMisc3 = LoadConfigMiscInfo3(7)


        ' ListPriceMU is hidden first and shown again if either discount or markup is enabled,
        ' each of which also needs MaintainUID; e.g. MaintainUID with only BundleMaintainMark
        ' shows Markup and ListPrice and hides Discount.
        KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainDiscount Then
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Discount).Visible = False
        End If



        If GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainMark Then
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = True
            KpGridW1.Grid.Columns(GrdTag_ListPriceMU).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_Markup).Visible = False
        End If

        ' Each label's position is the cell rectangle in the current row plus the grid control's
        ' Left offset. This runs after the visibility changes, so positions reflect the final
        ' column layout.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblGrdAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblGrdAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_GrdAmount, KpGridW1.Grid.CurrentRow.Index, False).Width

        lblAmount.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAmount.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_Amount, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Existing rows load before the totals are recalculated, so lblMainQty and lblAmount hold
        ' the values that cmdSave_Click later copies.
        LoadGridModify(MCSrno)

        RecalculateGrid()

        ' Focus goes to the grid so typing can start without a click.
        KpGridW1.Focus()
    End Sub

End Class
