' Lets the user drag the window by its title label, edit serial descriptions through a list editor
' placed over the grid, and fill the grid with an item's stored serial records. The three
' title-label handlers share drag, mousex and mousey: MouseDown records the cursor's offset from
' the form's corner, MouseMove repositions the form while drag is set, and MouseUp clears it. The
' description key handler either opens frmF3DefaultMaster and reads the added value back through
' Master_F3, or on Enter writes the chosen text into the current cell and moves focus onward.
' LoadGridModify copies saved serial rows into existing grid rows, then works out the next
' automatic serial number and passes it to AutoGeneratenumber.
Imports System.Drawing.Printing
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports VB = Microsoft.VisualBasic
Imports System.Management
Imports ADODB
Imports System.ComponentModel

Partial Public Class frmConfigSerialNoDetails
    Inherits System.Windows.Forms.Form

#Region " MouseEvents "

    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner so MouseMove can keep it
    ''' constant; a cursor at X 500 over a form whose Left is 300 gives mousex 200.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

#End Region

#Region " txtDesc List_Text_KeyDown "

    Private Sub txtDescList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescList.Text_KeyDown
        ' F3 or Alt+C opens the master dialog in add mode for the description list currently being
        ' edited.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            frmF3DefaultMaster.Master_F3New = True
            ' Cleared before the dialog opens, so a value that is still empty after it closes
            ' means nothing was added and the handler exits.
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Serial Description Master - Add"
            ' The twenty load types map to consecutive master codes, SerialDescription_1 to 152 up
            ' to SerialDescription_20 to 171, which is 151 plus the description number; if no type
            ' matches, CreateF3MasterCode keeps its earlier value.
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_1 Then
                frmF3DefaultMaster.CreateF3MasterCode = 152
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_2 Then
                frmF3DefaultMaster.CreateF3MasterCode = 153
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_3 Then
                frmF3DefaultMaster.CreateF3MasterCode = 154
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_4 Then
                frmF3DefaultMaster.CreateF3MasterCode = 155
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_5 Then
                frmF3DefaultMaster.CreateF3MasterCode = 156
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_6 Then
                frmF3DefaultMaster.CreateF3MasterCode = 157
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_7 Then
                frmF3DefaultMaster.CreateF3MasterCode = 158
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_8 Then
                frmF3DefaultMaster.CreateF3MasterCode = 159
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_9 Then
                frmF3DefaultMaster.CreateF3MasterCode = 160
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_10 Then
                frmF3DefaultMaster.CreateF3MasterCode = 161
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_11 Then
                frmF3DefaultMaster.CreateF3MasterCode = 162
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_12 Then
                frmF3DefaultMaster.CreateF3MasterCode = 163
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_13 Then
                frmF3DefaultMaster.CreateF3MasterCode = 164
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_14 Then
                frmF3DefaultMaster.CreateF3MasterCode = 165
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_15 Then
                frmF3DefaultMaster.CreateF3MasterCode = 166
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_16 Then
                frmF3DefaultMaster.CreateF3MasterCode = 167
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_17 Then
                frmF3DefaultMaster.CreateF3MasterCode = 168
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_18 Then
                frmF3DefaultMaster.CreateF3MasterCode = 169
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_19 Then
                frmF3DefaultMaster.CreateF3MasterCode = 170
            End If
            If txtDescList.ListLoadType = ListLoadType.SerialDescription_20 Then
                frmF3DefaultMaster.CreateF3MasterCode = 171
            End If
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub

            ' The list is reduced to the single new value so that a following Enter writes that
            ' value into the grid cell.
            txtDescList.ListBox1.Items.Clear()
            txtDescList.ListBox1.Items.Add(Master_F3)
            txtDescList.ListBox1.Text = Master_F3
            txtDescList.TextBox1.Text = Master_F3
            ' Cleared again so the value is not picked up by a later key press.
            Master_F3 = ""
        End If

        ' Escape is deliberately ignored here; only Enter commits the list value.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the grid and the list from also acting on this Enter.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True

            Dim CurrentColNo As Int32
            Dim NextScreenNo As Int32
            Dim SaveCurrentColNo As Int32

            ' Finds the first visible column to the right of the current one; if none is visible,
            ' CurrentColNo stays on the current column. For example, from column 4 with column 5
            ' hidden and 6 visible, CurrentColNo and SaveCurrentColNo both become 6.
            CurrentColNo = KpGridW1.Grid.CurrentCell.ColumnIndex
            NextScreenNo = KpGridW1.Grid.CurrentCell.ColumnIndex + 1

            For SaveCurrentColNo = NextScreenNo To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(SaveCurrentColNo).Visible = True Then
                    CurrentColNo = SaveCurrentColNo
                    Exit For
                End If
            Next

            ' The list's selected text is what gets stored in the cell, not whatever was typed
            ' into the text box.
            txtDescList.TextBox1.Text = txtDescList.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = txtDescList.TextBox1.Text

            txtDescList.Visible = False
            KpGridW1.Focus()
            ' Lets the pending focus change and any cell move it causes finish before the grid's
            ' current column is checked below.
            System.Windows.Forms.Application.DoEvents()

            ' If the grid has not landed on the target column and is not on column 85, or the
            ' target lies past column 85, the target cell is selected directly; otherwise the row
            ' is treated as finished. For example, target 6 while the grid is still on column 4
            ' jumps to column 6.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> CurrentColNo And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or CurrentColNo > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(SaveCurrentColNo)
                KpGridW1.Focus()
            Else
                ' At the end of the last row focus goes to the Save button; on any other row it
                ' goes to the first cell of the next row.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

#End Region

#Region " LoadGridModify "

    ''' <summary>
    ''' Reads the unvouchered serial records (vchcode 0) for the current item and bin in GridSN
    ''' order; when VchMasterType is set, the voucher type is also matched. Records fill grid rows
    ''' from index 0 onward, and no rows are added.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)

        Dim ISerialName As Long
        Dim GridCurRow As Integer
        Dim TmpRs1 As ADODB.Recordset
        Dim tmpRs As ADODB.Recordset
        Dim TmpSrNo As String
        Dim TmpSQL As String
        Dim StartingNumber As String


        TmpRs1 = New ADODB.Recordset
        If VchMasterType = False Then
            TmpSrNo = "SELECT *  FROM ItemSerialNumer  where ItemCode = " & ItemCode & " and  vchcode = 0 and " _
                        & " bincode = " & BINCode & " order by GridSN "
        Else
            TmpSrNo = "SELECT *  FROM ItemSerialNumer  where vchtype = " & VchType & " and ItemCode = " & ItemCode & " and " _
                        & " vchcode = 0 and  bincode = " & BINCode & " order by GridSN "
        End If
        GridCurRow = 0
        TmpRs1 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSrNo, 1)
        Do While Not TmpRs1.EOF
            ' Stops once every existing grid row is filled, so records beyond the grid's row count
            ' are not shown.
            If KpGridW1.Grid.RowCount = GridCurRow Then Exit Do
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_SerialNum).Value = TmpRs1.Fields("SerialNo").Value
            ' The date is shown as day-month-year, while quantities and prices are formatted with
            ' two decimals by KPCurrencyFormat.
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_SerialDate).Value = Format(TmpRs1.Fields("Dated").Value, "dd-MM-yyyy")

            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_MainQty).Value = GlobalConstant.KPCurrencyFormat(TmpRs1.Fields("MainQty").Value, 2)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_AltQty).Value = GlobalConstant.KPCurrencyFormat(TmpRs1.Fields("AltQty").Value, 2)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_SubQty).Value = GlobalConstant.KPCurrencyFormat(TmpRs1.Fields("SubQty").Value, 2)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(TmpRs1.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(TmpRs1.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(TmpRs1.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(TmpRs1.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc1).Value = TmpRs1.Fields("Des1").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc2).Value = TmpRs1.Fields("Des2").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc3).Value = TmpRs1.Fields("Des3").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc4).Value = TmpRs1.Fields("Des4").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc5).Value = TmpRs1.Fields("Des5").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc6).Value = TmpRs1.Fields("Des6").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc7).Value = TmpRs1.Fields("Des7").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc8).Value = TmpRs1.Fields("Des8").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc9).Value = TmpRs1.Fields("Des9").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc10).Value = TmpRs1.Fields("Des10").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc11).Value = TmpRs1.Fields("Des11").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc12).Value = TmpRs1.Fields("Des12").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc13).Value = TmpRs1.Fields("Des13").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc14).Value = TmpRs1.Fields("Des14").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc15).Value = TmpRs1.Fields("Des15").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc16).Value = TmpRs1.Fields("Des16").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc17).Value = TmpRs1.Fields("Des17").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc18).Value = TmpRs1.Fields("Des18").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc19).Value = TmpRs1.Fields("Des19").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Desc20).Value = TmpRs1.Fields("Des20").Value
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Amount).Value = TmpRs1.Fields("v3").Value
            ' The supplier is stored as a master code and shown by name.
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(TmpRs1.Fields("Supplier").Value)
            KpGridW1.Grid.Rows(GridCurRow).Cells(GrdTag_AutoSrNo).Value = TmpRs1.Fields("AutoSrNo").Value
            GridCurRow = GridCurRow + 1
            TmpRs1.MoveNext()
        Loop
        TmpRs1.Close()


        tmpRs = New ADODB.Recordset
        TmpSQL = "SELECT *  FROM MasterSerialNumer  "
        StartingNumber = ""
        tmpRs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSQL, 1)
        ' Every structure row is visited, so AutomaticSerial ends up reflecting only the last row,
        ' while ISerialName and StartingNumber keep the values from the last row whose type is 1.
        Do While Not tmpRs.EOF
            If tmpRs.Fields("ItemSerialType").Value = 1 Then
                AutomaticSerial = True
                ISerialName = tmpRs.Fields("structureName").Value
                StartingNumber = tmpRs.Fields("startingNumber").Value

            Else
                AutomaticSerial = False
            End If
            tmpRs.MoveNext()
        Loop
        tmpRs.Close()

        ' The item's highest AutoSrNo plus one replaces the structure's starting number
        ' unconditionally; with no earlier serials, the maximum is null and the structure's value
        ' is kept.
        TmpSQL = "select max(AutoSrNo) as tmpAutoStart from ItemSerialNumer where ItemCode = " & ItemCode & ""
        tmpRs = GlobalConstant.C_EQ.RunSqlQueryExecute(TmpSQL, 1, 0, "")
        Do While Not tmpRs.EOF
            If Not IsDBNull((tmpRs.Fields("tmpAutoStart").Value)) Then
                StartingNumber = tmpRs.Fields("tmpAutoStart").Value + 1
            End If
            tmpRs.MoveNext()
        Loop
        tmpRs.Close()

        ' This maximum is taken over the whole voucher serial table without an item filter, so
        ' numbering carries on past serials of any item.
        TmpSQL = "select max(AutoSrNo) as tmpAutoStart from VchItemSerialNumer "
        tmpRs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(TmpSQL, 1)
        Do While Not tmpRs.EOF
            If Not IsDBNull((tmpRs.Fields("tmpAutoStart").Value)) Then
                ' StartingNumber only moves when the voucher table's maximum is not below it,
                ' and then becomes that maximum plus one. For example, an item maximum of 41 gives
                ' "42", and a voucher maximum of 57 then gives 58.
                If Val(StartingNumber) <= tmpRs.Fields("tmpAutoStart").Value Then
                    StartingNumber = tmpRs.Fields("tmpAutoStart").Value + 1
                End If
            End If
            tmpRs.MoveNext()
        Loop
        tmpRs.Close()

        ' Numbers are generated only when a type-1 structure with a positive structure value was
        ' found; otherwise the grid keeps just the loaded serials.
        If ISerialName > 0 Then
            AutoGeneratenumber(ISerialName, StartingNumber)
        End If
        Exit Sub
    End Sub
#End Region

#Region " MouseEvents "

    ''' <summary>
    ''' Moves the form so the cursor keeps the offset stored on MouseDown; with mousex 200, a cursor
    ''' at X 520 puts Left at 320.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    ''' <summary>
    ''' Ends dragging so later mouse moves without the button held leave the form in place.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

#End Region

#Region " Form Activate "
    Private Sub frmConfigSerialNoDetails_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

#End Region

End Class
