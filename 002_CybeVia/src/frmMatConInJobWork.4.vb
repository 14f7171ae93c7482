' Handles keys in the job-work material consumption grid and fills that grid either from saved job
' details or from the form's own item. KpGridW1_RowColEnter refreshes a parameter-name label for
' the current row, then acts on the key pressed. Some keys open dialogs or popups positioned over
' the current cell. Other keys move to the next visible cell or trigger a recalculation. The
' dialogs report back through the shared fields Master_F3 and Master_AltM, and the popup branches
' set EnterKey_NotValid. LoadGridBinModify writes grid rows by index and then calls
' RecalculateGrid, the same routine the key handler calls for ordinary keys.
Partial Public Class frmMatConInJobWork
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Runs on every key that reaches the grid. The label is refreshed first, and then exactly one
    ''' key branch is chosen, tested in order: Alt+B on the item column, then Enter on an empty job
    ''' ID, then the F3, modify, popup and navigation checks.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' Each of the five parameter cells is turned into a name by MasterParameterCode2Name, and
        ' the names are joined with two-space separators, so the label always shows the current
        ' row's parameters.
        lblParDetails.Text = "  " & C_MS.MasterParameterCode2Name(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par1).Value) _
        & "  " & C_MS.MasterParameterCode2Name(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par2).Value) _
        & "  " & C_MS.MasterParameterCode2Name(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par3).Value) _
        & "  " & C_MS.MasterParameterCode2Name(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par4).Value) _
        & "  " & C_MS.MasterParameterCode2Name(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Par5).Value)

        Dim tmpCol As Integer
        Dim tmpCol2 As Integer
        Dim LastVisibleCol As Integer
        Dim centerlength As Double

        ' Alt+B on the item-name column opens the list dialog with F4Id 30 and the current
        ' MainQty. The quantity typed in its BOM box is read before the dialog is disposed.
        If e.KeyCode = Keys.B And e.Alt = True And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then
            frmF4List.F4Id = 30
            frmF4List.MainQty = MainQty
            frmF4List.ShowDialog(Me)
            ' The text is converted implicitly to Double, so non-numeric text fails here rather
            ' than inside F4BomSetting.
            centerlength = frmF4List.txtBomQty.TextBox1.Text
            frmF4List.Dispose()
            ' An empty Master_AltM after the dialog closes means nothing was chosen, so no BOM
            ' rows are applied to the grid.
            If Master_AltM = "" Then
                Exit Sub
            End If
            F4BomSetting(Master_AltM, KpGridW1.Grid.CurrentRow.Index, centerlength)
            KpGridW1.Focus()
        ElseIf e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobID).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_JobID Then
            ' The item name in the row is converted back to its code, using 6 and 0 as the lookup
            ' arguments, before the references are loaded.
            LoadMIRECRef2(RefList, C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0))
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            ' Cell display rectangles are relative to the grid, so the grid's own Left and Top are
            ' added to place the box on the form.
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            RefList.Left = KpGridW1.Left
            ' The list sits 5 pixels below the search box and spans the full grid width.
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
            ' Focus moves to the list and its first item is selected only when the list has
            ' entries. Otherwise focus stays in the search box.
            If RefList.Items.Count > 0 And RefList.Visible = True Then
                RefList.TopItem.Selected = True
                RefList.Focus()
            End If
        Else
            ' The F3 check is a separate If, not an ElseIf. After a successful add, the later
            ' checks still run for the same key.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName And e.KeyCode = Keys.F3 Then
                If ConfUserControl.MasterDetails.Item_Add = False Then Exit Sub
                frmItem.Master_F3New = True
                ' Master_F3 is cleared before the dialog opens. A non-empty value afterwards
                ' therefore means the dialog supplied a new item name.
                Master_F3 = ""
                frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"

                frmItem.ShowDialog(Me)
                frmItem.Dispose()
                If Master_F3 = "" Then Exit Sub
                ListMaster.ListBox1.Items.Clear()
                ListMaster.ListBox1.Items.Add(Master_F3)
                ListMaster.ListBox1.SelectedIndex = 0
                ' The new name is written to column 0 of the current row and placed as the only
                ' ListMaster entry. Both shared fields are then cleared so later keys do not reuse
                ' them.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Master_F3
                Master_F3 = ""
                Master_AltM = ""
                EnterKey_GridList = True
            End If

            ' Alt+M or Ctrl+M on the item column opens the item form for the item in column 0.
            ' This happens only when the user has modify rights.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                If ConfUserControl.MasterDetails.Item_Modify = False Then Exit Sub
                frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
                frmItem.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value, 6, 0)
                frmItem.ShowDialog(Me)
                frmItem.Dispose()
                ' Master_AltM stays empty when the modify dialog is cancelled, so the grid is left
                ' unchanged.
                If Master_AltM = "" Then Exit Sub
                ListMaster.ListBox1.Items.Clear()
                ListMaster.ListBox1.Items.Add(Master_AltM)
                ListMaster.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Master_AltM
                Dim rsmitm As GALRAZO.NewMasterService.udtMasterItem = C_NMS.LoadItemMaster(C_MS.MasterName2Code(Master_AltM, 6, 0), "", False, 0, 9, Date.MinValue, 0)
                Master_AltM = ""
            End If

            ' Enter on an empty item cell opens the ListMaster popup. The popup is placed exactly
            ' over the cell and given the cell's width.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = "" Then
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                ListMaster.Visible = True
                ListMaster.Focus()
                ListMaster.TextBox1.Text = ""
                ListMaster.TextBox1.SelectionStart = 1
                ' A space and then a backspace are sent to the focused popup. Its text box
                ' receives an edit but ends empty. This happens only when the list already holds
                ' entries.
                If ListMaster.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If
                ' DoEvents lets the queued keystrokes and the focus change be processed before
                ' EnterKey_NotValid is set.
                Application.DoEvents()
                EnterKey_NotValid = True
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Unit And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value) = 0 Then
                txtUnit.TextBox1.Text = ""
                txtUnit.TextBox1.SelectionStart = 1
                txtUnit.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtUnit.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtUnit.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtUnit.Visible = True
                txtUnit.Focus()
                txtUnit.TextBox1.Text = ""
                txtUnit.TextBox1.SelectionStart = 1
                ' Unlike the item branch, the unit popup always gets the space and backspace
                ' keystrokes, whatever its list holds.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                EnterKey_NotValid = True

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ConsumedQty And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(
                KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConsumedQty).Value = "" Then
                ' Enter on an empty consumed-quantity cell opens the quantity editor over the
                ' cell, using the same layout and keystrokes as the unit popup.
                txtGrid1Qty.TextBox1.Text = ""
                txtGrid1Qty.TextBox1.SelectionStart = 1
                txtGrid1Qty.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtGrid1Qty.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtGrid1Qty.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtGrid1Qty.Visible = True
                txtGrid1Qty.Focus()
                txtGrid1Qty.TextBox1.Text = ""
                txtGrid1Qty.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                EnterKey_NotValid = True


            Else
                ' The scan looks for the first visible column to the right. If none is found,
                ' tmpCol keeps the current column.
                tmpCol = KpGridW1.Grid.CurrentCell.ColumnIndex
                tmpCol2 = tmpCol
                ' After the loop, LastVisibleCol holds the found column. When no visible column
                ' follows, it holds ColumnCount, one past the last index.
                For LastVisibleCol = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(LastVisibleCol).Visible = True Then
                        tmpCol = LastVisibleCol
                        Exit For
                    End If
                Next

                If e.KeyCode = Keys.Enter Then
                    ' And binds tighter than Or, so this reads as (current is not tmpCol and not
                    ' 75) or tmpCol above 75. Example: in column 3 with column 5 the next visible
                    ' one, tmpCol is 5 and the cursor moves to column 5.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or tmpCol > 75 Then
                        ' Landing on the pending-quantity column moves one column further. That
                        ' next column is not checked for visibility.
                        If LastVisibleCol = GrdTag_PendingQty Then LastVisibleCol = LastVisibleCol + 1
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(LastVisibleCol)
                    Else
                        ' With no further visible column, Enter wraps to column 0 of the next row.
                        ' On the last row the cursor stays where it is.
                        If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    End If
                Else
                    ' Any other key recalculates the grid's totals through RecalculateGrid.
                    RecalculateGrid()
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Fills the grid from saved VchJobDetails rows for this form, voucher and item serial. With no
    ''' saved rows, it writes one default row for the form's item. In both cases it finishes with a
    ''' recalculation.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim I As Integer
        Dim rsI As New ADODB.Recordset
        Dim SqlStr As String

        ' Only method 2 rows are read. FormID has its single quotes doubled, while VchCode and
        ' ItemGridSrno are inserted as plain numbers.
        SqlStr = "SELECT *  FROM VchJobDetails" _
        & "  where  FormID = '" & Replace(FormID, "'", "''") & "'" _
        & " and  method = 2 and  VchCode = " & Vchcode _
        & " and ItemSrNo = " & ItemGridSrno


        I = 0
        rsI = C_EQ.RunTmpSqlQueryReturn(SqlStr, 1)
        If rsI.RecordCount > 0 Then


            ' Records are written to rows 0, 1, 2 and so on by index, without adding rows. The
            ' grid must already contain at least as many rows as the recordset.
            While rsI.EOF = False

                KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value = C_MS.MasterCode2Name(rsI("Mastercode1").Value)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_JobID).Value = rsI("JobID").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ProcessID).Value = rsI("ProcessID").Value
                ' Quantities are stored negative, so v1 is negated. Pending equals consumed plus
                ' wastage: v1 = -10 and v17 = 0.5 give pending 10.50 and consumed 10.00.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_PendingQty).Value = KPCurrencyFormat(rsI("v1").Value * (-1) + rsI("v17").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ConsumedQty).Value = KPCurrencyFormat(rsI("v1").Value * (-1), 2)


                ' Unit fields hold master codes and are shown as names via MasterCode2Name.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(rsI("v2").Value)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(rsI("v3").Value * (-1), 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(rsI("v4").Value)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(rsI("v6").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(rsI("v8").Value * (-1), 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(rsI("v9").Value)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(rsI("v11").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(rsI("v13").Value * (-1), 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(rsI("v14").Value)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Refcode).Value = rsI("Refcode").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TotalAmt).Value = KPCurrencyFormat(rsI("v15").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_WastagePer).Value = KPCurrencyFormat(rsI("v16").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_WastageQty).Value = KPCurrencyFormat(rsI("v17").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_WastageAmt).Value = KPCurrencyFormat(rsI("v18").Value, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Remarks).Value = rsI("Remarks").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Rectype).Value = rsI("RecType").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par1).Value = rsI("Para1").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par2).Value = rsI("Para2").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par3).Value = rsI("Para3").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par4).Value = rsI("Para4").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par5).Value = rsI("Para5").Value
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingId).Value = rsI("TrackingId").Value

                I = I + 1
                rsI.MoveNext()

            End While

        Else



            ' With no saved rows, the item's code is converted to a name and back under lookup 15.
            ' Row 0 is filled only when that lookup returns 0.
            If MasterName2Code(MasterCode2Name(ItemCode), 15) = 0 Then

                KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value = MasterCode2Name(ItemCode)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_JobID).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ProcessID).Value = ""
                ' The default row uses the form's MainQty as pending, consumed and main quantity.
                ' All amounts and wastage fields are set to 0.00, and references and parameters
                ' are left blank.
                KpGridW1.Grid.Rows(I).Cells(GrdTag_PendingQty).Value = KPCurrencyFormat(MainQty, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ConsumedQty).Value = KPCurrencyFormat(MainQty, 2)

                KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = MainUnit
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MainQty, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value = MainUnit
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFAU).Value = tmpConFAU
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value = AltQty
                KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value = AltUnit
                KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFSU).Value = tmpConFSU
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value = SubQty
                KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value = SubUnit
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Refcode).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TotalAmt).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_WastagePer).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_WastageQty).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_WastageAmt).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Remarks).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Rectype).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par1).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par2).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par3).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par4).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_Par5).Value = ""
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingId).Value = ""

            End If

        End If
        ' The recordset is closed on both paths. RecalculateGrid then derives totals from whatever
        ' the grid now holds.
        rsI.Close()
        rsI = Nothing
        RecalculateGrid()
    End Sub

End Class
