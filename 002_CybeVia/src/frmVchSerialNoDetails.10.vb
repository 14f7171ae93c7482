' Handles serial-number entry in a voucher grid. When Enter is pressed in the serial-number
' editor, the typed text goes into the grid's current cell. A row whose quantity is still empty
' then gets quantity 1, prices, a date, a supplier and descriptions, either from the item master
' values or copied from the row above. AlreadySerialInfo then overwrites these with values saved
' earlier in vchItemSerialNumer for the same FormID and serial. Two check functions decide whether
' the user must first confirm the serial in a yes/no dialog. Afterwards the grid is recalculated,
' and the cursor moves to the next visible column, the next row or the save button, depending on a
' configuration flag.
Imports ADODB

Partial Public Class frmVchSerialNoDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the first vchItemSerialNumer row with this form's FormID, the given serial and a
    ''' positive mainqty. When one exists, it fills the grid's current row with quantity 1 and the
    ''' stored prices, MRP, date and twenty descriptions. Values always go to the current row, so
    ''' callers pass the current row index. When nothing matches, the row keeps whatever the caller
    ''' put there.
    ''' </summary>
    Private Sub AlreadySerialInfo(ByRef rowIndex As Integer, ByRef TmpSSrNo As String)
        Dim RS As New ADODB.Recordset
        ' Single quotes in FormID and the serial are doubled so that the text stays inside the SQL
        ' string literals.
        RS = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("select  top 1 * FROM vchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and  SerialNo = '" & Replace(TmpSSrNo, "'", "''") & "' and mainqty > 0", 1)
        If RS.RecordCount > 0 Then
            ' Quantity is set to 1 before GridCellEditCalculate runs on the quantity column, so
            ' the calculation works from that value.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 1
            GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
            ' Prices use KPCurrencyFormat with 2 decimals and the date is formatted dd-MM-yyyy,
            ' the same formats the Enter handler uses for a fresh row.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("SalePrice3").Value, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(RS.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SerialDate).Value = Format(RS.Fields("Dated").Value, "dd-MM-yyyy")
            ' The supplier starts as the name for this form's SupplierCode. Row 0 also runs
            ' getNewEntryDescSetting, while any later row takes the supplier from the row above,
            ' so a supplier chains down the grid.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = GlobalConstant.C_MS.MasterCode2Name(Me.SupplierCode)
            If KpGridW1.Grid.CurrentRow.Index = 0 Then getNewEntryDescSetting()
            If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Supplier).Value
            ' The twenty description columns are replaced by Des1 to Des20 from the record,
            ' overriding anything the caller copied from the previous row.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc1).Value = RS.Fields("Des1").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc2).Value = RS.Fields("Des2").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc3).Value = RS.Fields("Des3").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc4).Value = RS.Fields("Des4").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc5).Value = RS.Fields("Des5").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc6).Value = RS.Fields("Des6").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc7).Value = RS.Fields("Des7").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc8).Value = RS.Fields("Des8").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc9).Value = RS.Fields("Des9").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc10).Value = RS.Fields("Des10").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc11).Value = RS.Fields("Des11").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc12).Value = RS.Fields("Des12").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc13).Value = RS.Fields("Des13").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc14).Value = RS.Fields("Des14").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc15).Value = RS.Fields("Des15").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc16).Value = RS.Fields("Des16").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc17).Value = RS.Fields("Des17").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc18).Value = RS.Fields("Des18").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc19).Value = RS.Fields("Des19").Value
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc20).Value = RS.Fields("Des20").Value
        End If
    End Sub


    ''' <summary>
    ''' Escape and every key other than Enter leave the grid untouched. On Enter the handler stores
    ''' the serial, fills defaults, recalculates and then moves the cursor.
    ''' </summary>
    Private Sub txtSrNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSrNo.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Return Then
            ' Enter is swallowed so that the editor does not also act on it. EnterKey_NotValid is
            ' a shared flag set here for other code to read.
            e.SuppressKeyPress = True
            e.Handled = True
            CompInfo.EnterKey_NotValid = True
            Dim tmpColumnCursor As Integer
            Dim tmpColumn As Integer
            ' Finds the first visible column to the right of the current one in this row, or keeps
            ' the current column if there is none. Example: current column 3, column 4 hidden and
            ' column 5 visible gives 5; on the last visible column the result stays 3.
            tmpColumnCursor = KpGridW1.Grid.CurrentCell.ColumnIndex
            For tmpColumn = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumn).Visible = True Then
                    tmpColumnCursor = tmpColumn
                    Exit For
                End If
            Next
            ' Confirmation is required only when both checks return True. The query then fetches
            ' the name of the item linked to this serial in ItemSerialNumer for the message. If
            ' either check returns False, the Else branch accepts the serial directly.
            If InsertCheckGridChanges(KpGridW1.Grid.CurrentRow.Index, txtSrNo.TextBox1.Text) = True AndAlso InsertCheckGridChanges_SoldSRNo(KpGridW1.Grid.CurrentRow.Index, txtSrNo.TextBox1.Text) = True Then
                Dim RSTMP As New ADODB.Recordset
                RSTMP = GlobalConstant.C_EQ.RunSqlQueryReturn("select Name from Master1 where code = (select top 1 ItemCode FROM ItemSerialNumer where SerialNo = '" & Replace(txtSrNo.TextBox1.Text, "'", "''") & "')", 1)
                ' YesNoClick is cleared first so that a value left by an earlier dialog is not
                ' read as this answer.
                CompInfo.YesNoClick = Nothing
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.lblTitle.Text = "Invalid Data !"
                frmMsgYesNo.lblMsg.Text = "This serial number is already exists with Item : " & RSTMP.Fields("Name").Value & ". Do you want add this Serial Number ?"
                ' ShowDialog is modal, so execution waits here for the answer. The form is
                ' disposed straight after it is read.
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                ' A result of 0 or 27 rejects the serial: the cell is left unchanged, focus
                ' returns to column 0 of the row, and the handler exits before recalculation and
                ' cursor movement. Any other result stores the serial and loads its saved details.
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then
                    KpGridW1.Focus()
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell.Value = txtSrNo.TextBox1.Text
                    Me.AlreadySerialInfo(KpGridW1.Grid.CurrentRow.Index, txtSrNo.TextBox1.Text)
                End If
            Else
                ' This is the path without a prompt. The serial is stored, and the row is filled
                ' only if its quantity cell is still empty, so entering a serial again on a filled
                ' row keeps its other values.
                KpGridW1.Grid.CurrentCell.Value = txtSrNo.TextBox1.Text

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = 1
                    GridCellEditCalculate(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index)
                    ' For a fresh row, all three sale prices take tmpMasterSalePrice and MRP takes
                    ' tmpMasterMrp, each to 2 decimals. The date is the form's Dated value.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = GlobalConstant.KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = GlobalConstant.KPCurrencyFormat(tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SerialDate).Value = Format(Dated, "dd-MM-yyyy")
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = GlobalConstant.C_MS.MasterCode2Name(Me.SupplierCode)

                    If KpGridW1.Grid.CurrentRow.Index = 0 Then getNewEntryDescSetting()

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Supplier).Value

                    ' From the second row on, descriptions, prices, MRP, date and supplier are
                    ' copied from the row above, replacing the master defaults just set. On row 0
                    ' those defaults and getNewEntryDescSetting stand.
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc1).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc2).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc3).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc4).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc4).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc5).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc5).Value

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc6).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc6).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc7).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc7).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc8).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc8).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc9).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc9).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc10).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc10).Value

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc11).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc11).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc12).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc12).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc13).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc13).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc14).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc14).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc15).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc15).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc16).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc16).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc17).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc17).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc18).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc18).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc19).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc19).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Desc20).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Desc20).Value

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice1).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice2).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SalePrice3).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SerialDate).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SerialDate).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Supplier).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Supplier).Value
                    ' Last of all, a saved record for this FormID and serial overwrites both the
                    ' defaults and the copied values.
                    Me.AlreadySerialInfo(KpGridW1.Grid.CurrentRow.Index, txtSrNo.TextBox1.Text)
                End If
            End If
            ' Every path that stores a serial reaches this recalculation; the rejected path has
            ' already returned.
            RecalculateGrid()
            ' When the flag is 1, the cursor follows columns. Otherwise Enter goes to column 0 of
            ' the next row, or to the save button on the last row.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.PurchaseRowColumnCursor = 1 Then
                ' And binds tighter than Or, so the test reads (current column differs from the
                ' target and is not 85) or target above 85. Example: current column 0 with target
                ' 1 moves to column 1. With no visible column to the right, the target equals the
                ' current column, so the test fails and the ElseIf handles column 0.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColumnCursor And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColumnCursor > 85 Then
                    ' Move on to the visible column found by the search above, or stay on the
                    ' starting column when none was found.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColumnCursor)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            Else
                ' In row mode, Enter on the last row moves focus to the save button instead of to
                ' a row that does not exist.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub
End Class
