' Lets the user type item parameter details straight into a grid by overlaying small editor
' controls on the current cell. A key press in the grid picks an editor by column, places it over
' the cell and seeds it with the typed character. Pressing Enter in an editor writes its text back
' to the cell, may fill the rest of the row with defaults or with values from the latest matching
' lot record, and then moves to the next visible cell, the next row or the Save button. Losing
' focus hides the editor. The handlers share the form-level flags EnterKey_NotValid and
' YesNoClick, and the quantity totals MainQty, AltQty and SubQty with their labels.
Imports ADODB

Partial Public Class FrmFGParameterDetails2
    Inherits System.Windows.Forms.Form

    'New grid

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' The five parameter columns come first: each column's ConfigParam.PredefineN setting
        ' decides between a free-text editor (0) and a predefined-list editor (1). The remaining
        ' columns are matched afterwards, and only the parameter branches leave early.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or _
            KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            Dim ParaControlType As Integer
            ' Starts at Predefine1 and is then overwritten by whichever column matches. The
            ' enclosing condition guarantees exactly one of the five checks below is true.
            ParaControlType = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                ParaControlType = ConfigParam.Predefine1
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                ParaControlType = ConfigParam.Predefine2
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                ParaControlType = ConfigParam.Predefine3
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                ParaControlType = ConfigParam.Predefine4
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                ParaControlType = ConfigParam.Predefine5
            End If

            ' If the setting is neither 0 nor 1, neither branch runs and control falls through to
            ' the column checks below. No parameter column matches those, so the numeric editor in
            ' the final Else is opened.
            If ParaControlType = 0 Then    'TEXT BOX OPEN
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    ' Each parameter column has its own length limit, read from the ParaMaxChrN
                    ' setting with the same number.
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                End If
                txtParaOpen.TextBox1.SelectionStart = 1
                ' The cell rectangle is relative to the grid, so the grid's own Left and Top are
                ' added to place the editor over the cell in the grid's container. The editor also
                ' takes the cell's width.
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                ' The typed key becomes the editor's first character. Setting SelectionStart to 1
                ' afterwards puts the caret after it, so further keys append instead of landing
                ' before it.
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
                ' Leaving here stops the column checks below from also opening the numeric editor
                ' for the same key press.
                Exit Sub
            ElseIf ParaControlType = 1 Then     'PREDEFINED LIST BOX
                ' Clears any text left from an earlier edit before the list editor is shown.
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    ' Tells the list editor which parameter's predefined values to use, matching
                    ' the column number to ParameterN.
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                End If
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1

                ' Sends a space and then a backspace to the now-focused list editor. The text ends
                ' unchanged, but the control receives real key input after being seeded.
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' The price columns (MRP and the three sale prices) all use the shared numeric editor, set
        ' up exactly like the fallback at the end.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' Set in every non-parameter editor branch, but not in the two parameter branches
            ' above.
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingID Then
            txtLotNarration.TextBox1.SelectionStart = 1
            txtLotNarration.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtLotNarration.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtLotNarration.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNarration.Visible = True
            txtLotNarration.Focus()
            txtLotNarration.TextBox1.Text = e.KeyChar
            txtLotNarration.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
        Else
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        End If

    End Sub

    ''' <summary>
    ''' Commits the free-text parameter editor on Enter, fills an untouched row with default
    ''' quantities and prices, recalculates, and moves the current cell forward.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        ' Escape is caught but does nothing, so the editor stays open until it loses focus.
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Stops Enter from reaching the text box itself, so it is treated only as a commit.
            e.SuppressKeyPress = True
            e.Handled = True
            Dim ox, nx, idx As Integer
            EnterKey_NotValid = True
            ox = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Finds the next visible column to the right. For example, from column 3 with column 4
            ' hidden and 5 visible, nx and ox both become 5. If no later column is visible, ox
            ' keeps the current index and nx ends one past the last column.
            For nx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nx).Visible = True Then
                    ox = nx
                    Exit For
                End If
            Next
            ' The text is written before the defaults below, so the defaults never overwrite the
            ' entered parameter.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            ' An empty main quantity marks a row not yet filled in. Only then are quantities and
            ' prices defaulted.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = vbNullString Then
                ' Each quantity defaults to the total minus the amount shown in its label. For
                ' example, MainQty 100 with lblMainQty showing 60 gives 40, formatted with the
                ' configured quantity decimals.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(AltQty - CDbl(lblAltQty.Text), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(SubQty - CDbl(lblSubQty.Text), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(0, 2)
                ' On any row after the first, MRP is copied from the row above and replaces the
                ' zero just written. The first row keeps 0.00.
                If KpGridW1.Grid.CurrentRow.Index > 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                End If
                ' Runs the grid's edit calculation for the main quantity column so the defaulted
                ' quantity is processed like a typed one.
                GridCellEditCalculate(GrdTag_MainQty)
            End If

            RecalculateGrid()
            ' And binds tighter than Or, so this reads as (a later visible column was found and
            ' the current column is not 85) or ox is past 85. In that case nx equals ox and the
            ' cursor moves there.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ox And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ox > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nx)
                KpGridW1.Focus()
            Else
                ' On the last row there is nowhere further to go, so focus passes to Save.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    ' Finds the first visible column, checked on the current row, and moves to
                    ' that column on the next row.
                    For idx = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(idx).Visible = True Then
                            ox = idx
                            Exit For
                        End If
                    Next

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ox)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The editor is only an overlay, so it is hidden whenever focus leaves it, whether after Enter
    ''' or a click elsewhere.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    ''' <summary>
    ''' Asks for confirmation before closing. YesNoClick is cleared first so a stale answer from an
    ''' earlier prompt cannot close the form, and it is read again after the modal dialog returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = enumYesNo.None
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' The dialog is disposed right after use, so the next prompt starts from a fresh instance.
        frmMsgYesNo.Dispose()
        If YesNoClick = enumYesNo.Yes Then
            YesNoClick = enumYesNo.None
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes at once without asking, resetting YesNoClick first like the Quit path.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        YesNoClick = enumYesNo.None
        Me.Close()
    End Sub

    ''' <summary>
    ''' Commits the lot number or tracking ID editor on Enter. For a lot number it fills the row's
    ''' parameters and prices from the newest stock record with that lot, then moves on like the
    ''' parameter editor.
    ''' </summary>
    Private Sub txtLotNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNarration.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim ox, nx, idx As Integer
            ox = KpGridW1.Grid.CurrentCell.ColumnIndex
            For nx = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nx).Visible = True Then
                    ox = nx
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtLotNarration.TextBox1.Text
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Then
                Dim strSql As String
                ' Picks the single newest record (highest vchcode) with stock above zero for this
                ' lot. Single quotes are doubled, so a lot typed as A'1 is sent as A''1 and stays
                ' inside the string literal.
                strSql = "select top 1  para1,para2,para3,para4,para5,mrp,saleprice1,saleprice2,saleprice3 from itemparameterdetails where mainqty>0 and lotno = '" & Replace(txtLotNarration.TextBox1.Text, "'", "''") & "' order by vchcode desc "
                Dim RsLot As ADODB.Recordset
                RsLot = New ADODB.Recordset
                RsLot = C_EQ.RunSqlQueryReturn(strSql, 1)
                ' Because of TOP 1 the loop body runs at most once. If no row matches, the cells
                ' keep whatever they already held.
                If RsLot.RecordCount > 0 Then
                    While Not (RsLot.EOF)
                        ' Parameters are stored as codes and turned back into display names before
                        ' being shown.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsLot.Fields("Para1").Value)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsLot.Fields("Para2").Value)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsLot.Fields("Para3").Value)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsLot.Fields("Para4").Value)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsLot.Fields("Para5").Value)
                        ' Prices are shown with two decimals, the same format used for the zero
                        ' defaults in the parameter editor.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(RsLot.Fields("MRP").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(RsLot.Fields("SalePrice1").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(RsLot.Fields("SalePrice2").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(RsLot.Fields("SalePrice3").Value, 2)
                        RsLot.MoveNext()
                    End While
                End If
                ' The recordset is closed whether or not a row was found.
                RsLot.Close()
            End If
            ' Same navigation rule as the parameter editor, but using the fixed column index 88
            ' instead of 85.
            If ((KpGridW1.Grid.CurrentCell.ColumnIndex <> ox) And (KpGridW1.Grid.CurrentCell.ColumnIndex <> 88)) Or ox > 88 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(nx)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For idx = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(idx).Visible = True Then
                            ox = idx
                            Exit For
                        End If
                    Next

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ox)
                    KpGridW1.Focus()
                    ' After moving to a new row, if that row's cell is empty and the main quantity
                    ' label already equals MainQty, focus jumps to Save instead of waiting for
                    ' more input.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = vbNullString And CDbl(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the overlay as soon as it loses focus, just like the parameter editor.
    ''' </summary>
    Private Sub txtLotNarration_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNarration.Text_LostFocus
        txtLotNarration.Visible = False
    End Sub

    Private Sub frmItemPurchaseParameter_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form in the primary screen's working area. For example, a 1920-pixel-wide
        ' area and an 800-pixel-wide form give a left edge of 960 − 400 = 560.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2, Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
    End Sub
End Class
