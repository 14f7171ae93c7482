' Drives item entry in KpGridW1's item-name column and the move to the next cell. The cell-enter
' path and the ListMasters key path both copy the chosen list entry into ListMasters.TextBox1 and
' reject blocked or empty items with a dialog. They then set WaitAsyncEnterResponse and await
' LoadNewItemSetting_Task_ixdatixAsync, storing its result back in that flag. While the flag is
' True both paths return at once; KpGridW1_NextCell_Task_Async clears it after moving the cell,
' and the cell-enter Catch clears it on error. After the load each path moves to a later column,
' or to Net Amount for an "N.A." unit, hides the list and reloads the item list when the row's
' item differs from SideWay_Itemcode.
Imports System.IO
Imports System.Drawing.Printing
Imports CybeVia.CheckPermissions
Imports System.Data.SqlClient

Partial Public Class frmInventryVch

    Private Async Function KpGridW1_CellEnter_Task_IxdatixAsync(sender As Object, e As DataGridViewCellEventArgs) As Task

        Try

            ' Re-entry guard: this flag is raised before the Await below, and while it is True
            ' every new entry returns here without doing any work.
            If WaitAsyncEnterResponse = True Then
                Exit Function
            End If

            If e.ColumnIndex <> GrdTag_ItmName Then

                Exit Function

            End If

            ineedtoknow_coulmn = KpGridW1.Grid.CurrentCell.ColumnIndex

            Dim tmpGridcur As Integer

            ' The Select re-reads the current cell, which can differ from e.ColumnIndex; in that
            ' case no case matches and nothing runs.
            Select Case ineedtoknow_coulmn
                Case GrdTag_ItmName

                    NonGridTotal = 0

                    ' Clearing GridAddNewItem_ChkItemName makes CvsetLoadDataFromInsertGrid return
                    ' early until it is set again.
                    GridAddNewItem_ChkItemName = ""

                    tmpGridNewCellColumn = 0

                    CurrColValue = CurrColValue + 1

                    tmpGridcur = 0

                    ' Finds the first visible NumericData column to the right of the item name.
                    ' The field tmpGridNewCellColumn is the loop counter, so it ends at that
                    ' column, or at ColumnCount (26 with 26 columns) when none qualifies, and
                    ' ineedtoknow_coulmn then keeps the item-name index.
                    tmpGridcur = KpGridW1.Grid.CurrentCell.ColumnIndex + 1

                    tmpGridNewCellNumber = KpGridW1.Grid.ColumnCount - 1

                    For tmpGridNewCellColumn = tmpGridcur To tmpGridNewCellNumber

                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpGridNewCellColumn).Visible = True And grdTypes(tmpGridNewCellColumn) = TextBoxType.NumericData Then

                            ineedtoknow_coulmn = tmpGridNewCellColumn
                            Exit For

                        End If


                    Next

                    EnterkeyForDllProcess = True

                    EnterKey_GridList = True

                    ListMasters.TextBox1.Text = ListMasters.LBI.ListBox1.Text

                    ' A blocked item shows its block remark, clears the text and returns focus to
                    ' the list before the guard flag is raised, so the next Enter is handled
                    ' normally.
                    If MasterStuctures.BlockMasterYesNo(C_MS.MasterName2Code(ListMasters.TextBox1.Text), InventryVchtype) = True Then

                        YesNoClick = 0

                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Block Master"
                        frmMsgOk.lblMsg.Text = Trim(ListMasters.TextBox1.Text) & " Master is blocked .( " & MasterStuctures.BlockMasterRemark(C_MS.MasterName2Code(ListMasters.TextBox1.Text), InventryVchtype) & " )"
                        frmMsgOk.ShowDialog()
                        frmMsgOk.Dispose()

                        ListMasters.TextBox1.Text = ""
                        ListMasters.StopValidListAfterEnter = True
                        ListMasters.Focus()
                        Exit Function

                    End If


                    ' An empty selection reports "No Item Found", and the separate test below then
                    ' ends the method.
                    If ListMasters.TextBox1.Text = "" Then

                        YesNoClick = 0

                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo

                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "No Item Found"
                        frmMsgOk.ShowDialog(Me)

                        frmMsgOk.Dispose()

                    End If

                    If ListMasters.TextBox1.Text = "" Then
                        Exit Function
                    End If

                    tmpR1 = KpGridW1.Grid.CurrentRow.Index
                    tmpC1 = GrdTag_ItmName

                    tmpEnterFromListMasters = True

                    ' The flag is raised before the Await and then takes the awaited result, so a
                    ' True result keeps later entries blocked until KpGridW1_NextCell_Task_Async
                    ' or a Catch clears it.
                    WaitAsyncEnterResponse = True


                    ' Any TestingQuery.txt in the application folder is deleted before the timed
                    ' load; start_Watch and the status_Watch labels mark points in that load.
                    If File.Exists(My.Application.Info.DirectoryPath & "\" & "TestingQuery.txt") Then
                        Kill(My.Application.Info.DirectoryPath & "\" & "TestingQuery.txt")
                    End If

                    start_Watch()
                    status_Watch("LoadNewItemSetting_Task_ixdatixAsync 1")

                    WaitAsyncEnterResponse = Await LoadNewItemSetting_Task_ixdatixAsync()

                    status_Watch("LoadNewItemSetting_Task_ixdatixAsync 2")

                    NewItemSkip_Function = False

                    tmptestEnter_ProcessComplete = True

                    ' This path moves to GridCurrColumn_LookUpData, not to the numeric column
                    ' found above.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GridCurrColumn_LookUpData)

                    ' A unit of "N.A." sends the cursor straight to Net Amount, skipping the
                    ' quantity and rate columns.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then

                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)

                    End If

                    tmpEnterFromListMasters = False

                    ' DoEvents runs queued messages here, so other handlers can run partway
                    ' through; only a True WaitAsyncEnterResponse stops them from starting a
                    ' second load.
                    Application.DoEvents()

                    KpGridW1.Focus()

                    Me.ListMasters.Visible = False

                    status_Watch("LoadNewItemSetting_Task_ixdatixAsync 33")

                    Me.ListMasters.TextBox1.Text = ""
                    Me.ListMasters.LBI.ListBox1.Items.Clear()
                    status_Watch("LoadNewItemSetting_Task_ixdatixAsync 3")

                    Application.DoEvents()

                    ' The item list is reloaded only when the row's item differs from
                    ' SideWay_Itemcode, and GridInfo must hold an entry for the current row index.
                    If vchData.SideWay_Itemcode <> vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode Then
                        Me.ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
                    End If

                    status_Watch("LoadNewItemSetting_Task_ixdatixAsync 4")

                    Application.DoEvents()

            End Select


        Catch ex As Exception
            ' Clearing the flag on error keeps the item column from staying locked.
            WaitAsyncEnterResponse = False
            CustomMsg(ex.Message, Me)
        End Try

    End Function

    ''' <summary>
    ''' F3 or Alt+C adds an item master, and Alt+M or Ctrl+M modifies the one typed; both then carry
    ''' on as if Return had been pressed with that item selected. Any other key except Return ends
    ''' the method. It has no Try, so its errors reach whoever awaits it.
    ''' </summary>
    Private Async Function ListMasters_KeyDown_Task_Async(sender As Object, e As KeyEventArgs) As Task

        If WaitAsyncEnterResponse = True Then
            Exit Function
        End If

        ' And binds tighter than Or, so this means F3 alone, or C with Alt.
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then

            ' Without the item-add right the key does nothing; the modify branch checks
            ' Item_Modify in the same way.
            If Not ConfUserControl.MasterDetails.Item_Add Then
                Exit Function
            End If

            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' Master_F3 is cleared before the dialog, so if it is still empty afterwards there is
            ' no item to select. Otherwise the new name becomes the list's only entry and is
            ' selected.
            If Master_F3 = "" Then
                Exit Function
            End If

            ListMasters.LBI.ListBox1.Items.Clear()
            ListMasters.LBI.ListBox1.Items.Add(Master_F3)
            ListMasters.LBI.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True

        ElseIf e.Alt And e.KeyCode = Keys.M Or e.Control And e.KeyCode = Keys.M Then

            If Not ConfUserControl.MasterDetails.Item_Modify Then
                Exit Function
            End If

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            If Master_AltM = "" Then
                Exit Function
            End If

            ListMasters.LBI.ListBox1.Items.Clear()
            ListMasters.LBI.ListBox1.Items.Add(Master_AltM)
            ListMasters.LBI.ListBox1.SelectedIndex = 0
            ListMasters.TextBox1.Text = Master_AltM
            Master_AltM = ""

        ElseIf e.KeyCode <> Keys.Return Then
            Exit Function
        End If

        ' The "<-- End of List -->" entry moves focus to KpGridW2 instead of selecting an item.
        If ListMasters.LBI.ListBox1.Text = "<-- End of List -->" Then
            KpGridW2.Focus()
            Exit Function
        End If

        ' NextColumn starts at the current column and becomes the first visible NumericData column
        ' to its right; unlike the cell-enter path, this path moves to that column after the load.
        Dim NextColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex

        For i As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True And grdTypes(i) = TextBoxType.NumericData Then

                NextColumn = i
                Exit For

            End If

        Next

        EnterkeyForDllProcess = True

        EnterKey_GridList = True

        ListMasters.TextBox1.Text = ListMasters.LBI.ListBox1.Text

        ' From here the steps follow the cell-enter path, but the name-to-code lookups pass 6 and
        ' 0.
        If MasterStuctures.BlockMasterYesNo(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), InventryVchtype) = True Then

            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Block Master"
            frmMsgOk.lblMsg.Text = Trim(ListMasters.TextBox1.Text) & " Master is blocked .( " & MasterStuctures.BlockMasterRemark(C_MS.MasterName2Code(ListMasters.TextBox1.Text, 6, 0), InventryVchtype) & " )"
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()

            ListMasters.TextBox1.Text = ""
            ListMasters.StopValidListAfterEnter = True
            ListMasters.Focus()
            Exit Function

        End If

        If ListMasters.TextBox1.Text = "" Then

            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo

            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Item Found"
            frmMsgOk.ShowDialog(Me)

            frmMsgOk.Dispose()

        End If

        If ListMasters.TextBox1.Text = "" Then
            Exit Function
        End If

        tmpR1 = KpGridW1.Grid.CurrentRow.Index
        tmpC1 = GrdTag_ItmName

        tmpEnterFromListMasters = True

        WaitAsyncEnterResponse = True

        If File.Exists(My.Application.Info.DirectoryPath & "\" & "TestingQuery.txt") Then
            Kill(My.Application.Info.DirectoryPath & "\" & "TestingQuery.txt")
        End If

        start_Watch()
        status_Watch("LoadNewItemSetting_Task_ixdatixAsync 1")

        WaitAsyncEnterResponse = Await LoadNewItemSetting_Task_ixdatixAsync()

        status_Watch("LoadNewItemSetting_Task_ixdatixAsync 2")

        NewItemSkip_Function = False

        tmptestEnter_ProcessComplete = True

        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextColumn)

        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value = "N.A." Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt)
        End If

        tmpEnterFromListMasters = False

        Application.DoEvents()

        KpGridW1.Focus()

        Me.ListMasters.Visible = False

        status_Watch("LoadNewItemSetting_Task_ixdatixAsync 33")

        Me.ListMasters.TextBox1.Text = ""
        Me.ListMasters.LBI.ListBox1.Items.Clear()
        status_Watch("LoadNewItemSetting_Task_ixdatixAsync 3")

        Application.DoEvents()

        If vchData.SideWay_Itemcode <> vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode Then
            Me.ItemLst(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode)
        End If

        status_Watch("LoadNewItemSetting_Task_ixdatixAsync 4")

        Application.DoEvents()

    End Function

    ''' <summary>
    ''' Moves the current cell after an entry: to the next visible NumericData column, to Net Amount
    ''' for an "N.A." unit, or to the first cell of the next row. It then clears
    ''' WaitAsyncEnterResponse, releasing the item-load guard. Its Boolean result is never set, so
    ''' it returns False.
    ''' </summary>
    Private Async Function KpGridW1_NextCell_Task_Async() As Task(Of Boolean)

        Dim RowIndex As Integer = KpGridW1.Grid.CurrentCell.RowIndex

        EnterkeyForDllProcess = True

        Dim NextColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim StartColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim i As Integer

        ' i ends at the column found, or at ColumnCount when the loop finishes without one, which
        ' is why the test below checks i < ColumnCount.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

            If KpGridW1.Grid.Rows(RowIndex).Cells(i).Visible = True And grdTypes(i) = TextBoxType.NumericData Then

                NextColumn = i
                Exit For

            End If

        Next

        ' For an "N.A." unit the cell moves to Net Amount at once and i is pointed there too, so
        ' the move below either lands on Net Amount again or goes to the next row.
        If KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Unit).Value = "N.A." Then

            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_NetAmt)
            i = GrdTag_NetAmt

        End If

        ' And binds before Or. Normally this moves to column i. When the cell was already on or
        ' after Net Amount and no later numeric column exists, it goes to column 0 of the next
        ' row, which must exist.
        If StartColumn <> NextColumn And StartColumn <> GrdTag_NetAmt Or NextColumn > GrdTag_NetAmt And i < KpGridW1.Grid.ColumnCount Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(i)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex + 1).Cells(0)
        End If

        WaitAsyncEnterResponse = False

    End Function

    Private Sub KpGridW1_ItemName()

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' True only from the choice of an item to the cell move after the load, in either item path.
    ''' </summary>
    Dim tmpEnterFromListMasters As Boolean = False

    Private Sub KpGridW1_ItemNameLoad(CurrentRowIndex As Integer)

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Loop counter and last column index for the cell-enter path's numeric-column scan.
    ''' </summary>
    Dim tmpGridNewCellColumn As Integer
    Dim tmpGridNewCellNumber As Integer


    Private Sub KpGridW1_Row_RepeatRow(rowIndex As Object) Handles KpGridW1.Row_RepeatRow

        Try


        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub KpGridW1_Row_ClearAllRow(rowIndex As Object)

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' These wrappers contain no Await, so each runs its row handler synchronously and completes
    ''' with False.
    ''' </summary>
    Private Async Function KpGridW1_Row_DeleteRow_Task_Async(rowIndex As Object) As Task(Of Boolean)

        KpGridW1_Row_DeleteRow(rowIndex)

    End Function

    Private Async Function KpGridW1_Row_RepeatRow_Task_Async(rowIndex As Object) As Task(Of Boolean)

        KpGridW1_Row_RepeatRow(rowIndex)

    End Function

    Private Async Function KpGridConsumed_Row_RepeatRow_Task_Async(rowIndex As Object) As Task(Of Boolean)

        KpGridConsumed_Row_RepeatRow(rowIndex)

    End Function

    Private Sub KpGridW1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles KpGridW1.CellValueChanged

        Try

            ' Cell edits are ignored while MasterStuctures reports a running query.
            If MasterStuctures.Any_Query_is_Running = True Then
                Exit Sub
            End If

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub KpGridW1_TotalValueChanged(sender As Object, e As KpGridTotalEventArgs)

    End Sub

    Private Sub KpGridW1_TotalToJournalValueChanged(sender As Object, e As KpGridTotalEventArgs)

        Try


        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

End Class
