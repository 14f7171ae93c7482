' Handles keys pressed in the item parameter grid, doing four things in order: checks that
' required cells are filled, opens lookups, fills in defaults for a new row, and moves the cursor
' on Enter. Lookups either open a modal form or show a popup list placed over the current cell.
' Modal forms return their choice through GlobalConstant.Master_F3 or Master_AltM. The code clears
' that value before opening the form and again after reading it, so an empty value afterwards
' means nothing was picked. The handler leans on members of the form that are declared elsewhere,
' such as the GrdTag_ column indexes, ConfigParam, tmpMasterSalePrice, tmpMasterMrp, SupplierCode,
' Opnqty and AutugenrateBCN.
Imports GALRAZO
Imports System.Drawing.Imaging

Partial Public Class frmItemParamColmner
    ''' <summary>
    ''' Runs for each key the grid reports. Each block tests the current column together with the
    ''' key, and most of them end with Exit Sub. Their order therefore decides which action wins
    ''' when more than one condition holds. Only keys that reach the end are marked handled.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If (e.KeyCode = Keys.F9) Then
        End If

        ' F9 recalculates the grid and stops, so no validation, lookup or navigation runs for that
        ' key.
        If (e.KeyCode = Keys.F9) Then
            RecalculateGrid()
            Exit Sub
        End If
        ' Enter on an empty manufacturing date cell fills in the company's BooksFrom date. Format
        ' with "dd-MM-yyyy" gives a two-digit day, a two-digit month and a four-digit year, joined
        ' by hyphens. VB treats Nothing as an empty string when it compares with a string, so a
        ' cell holding "" counts as empty here too.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then
            KpGridW1.Grid.CurrentCell.Value = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        End If

        ' Works the same way as the manufacturing date above, but for the expiry date column. Both
        ' default to BooksFrom.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
            KpGridW1.Grid.CurrentCell.Value = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        End If


        ' Blocks Enter from leaving a required text cell that is blank. A column is checked only
        ' while it is visible, so hidden columns never stop entry.
        If e.KeyCode = Keys.Enter Then

            ' Len of an empty or Nothing cell value is 0, so both cases are rejected.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                ' Resets the shared YesNoClick flag before the message form is shown.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                ' Lets pending window messages run before the message form's labels are set and it
                ' is shown modally.
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Batch is not Allowed."
                frmMsgOk.ShowDialog(Me)
                ' frmMsgOk is a default form instance. Disposing it after ShowDialog makes the
                ' next use of the name build a fresh form with fresh labels and image.
                frmMsgOk.Dispose()
                ' Puts the cursor back on the blank cell and returns focus to the grid, so the
                ' user stays on that cell until it has a value.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch)
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Makes the same blank check for the BCN column, with its own message.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank BCN is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN)
                KpGridW1.Focus()
                Exit Sub
            End If
            ' Makes the same blank check for the manual BCN column. It shows the same message text
            ' as the BCN column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value) = 0 And KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                System.Windows.Forms.Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank BCN is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual)
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' Supplier column: F3 or Alt+C adds an account, Alt+M or Ctrl+M edits the account named in
        ' the cell, and Enter on an empty cell opens the supplier popup list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then
            ' This is skipped while CompInfo.EnterKey_GridList is True.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And CompInfo.EnterKey_GridList = False Then
                ' Without the Account_Add right in the user's master permissions, the key does
                ' nothing.
                If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

                ' Master_F3 is cleared first. A non-empty value after the dialog closes can then
                ' only come from the account form.
                frmAccount.Master_F3New = True
                GlobalConstant.Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                ' The form is modal, so the lines below run only after it closes. Disposing it
                ' gives the next open a new default instance.
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()

                ' An empty result means no account was saved, so the cell is left unchanged.
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.Master_F3
                ' Both return values are cleared after use, so a stale name cannot be picked up by
                ' a later lookup.
                GlobalConstant.Master_F3 = ""
                GlobalConstant.Master_AltM = ""
            End If

            ' Alt+M and Ctrl+M both open the account form in modify mode for the supplier
            ' currently in the cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) Then
                frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                ' Turns the supplier name in the cell into a master code through
                ' C_MS.MasterName2Code before the form opens.
                frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value, 2, 0)
                frmAccount.ShowDialog(Me)
                frmAccount.Dispose()

                ' The modify path reads Master_AltM, not Master_F3. The cell changes only if that
                ' value is non-empty.
                If GlobalConstant.Master_AltM = "" Then Exit Sub
                Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.Master_AltM
                GlobalConstant.Master_AltM = ""
            End If

            ' Enter on the supplier column opens the popup list only when the cell is empty. A
            ' filled cell falls through to navigation below.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter Then
                ' Len returns an Integer, and Integer Nothing is 0. This test is therefore the
                ' same as Len = 0.
                If Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = Nothing Then
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1

                    ' Places the popup directly over the current cell. The cell's display
                    ' rectangle is relative to the grid, so the grid's Left and Top are added to
                    ' turn it into a position on the form.
                    ListSupplier.Left = KpGridW1.Left + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                    ListSupplier.Top = KpGridW1.Top + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                    ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                    ' The popup is shown and focused before keys are sent, because SendKeys types
                    ' into whichever control has focus.
                    ListSupplier.Visible = True
                    ListSupplier.Focus()
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    ' Typing a space and then a backspace leaves the text empty, but it raises the
                    ' popup's typing events. This is done only when the list has items.
                    If ListSupplier.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If
            End If

        End If

        ' F3 or Alt+C on parameter column 1 opens the predefined value picker, but only if
        ' parameter 1 is set up as predefined (Predefine1 = 1).
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            ' The next four blocks repeat this one for parameters 2 to 5. They differ only in the
            ' Predefine flag, the serial number and the ParaMaxChr limit they pass.
            If ConfigParam.Predefine1 = 1 Then
                ' Clears the return channel so that an empty value after the dialog means no value
                ' was picked.
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                ' Passes the item group code, the parameter serial number and the maximum
                ' character width to the picker, then opens it as a modal dialog.
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                ' If nothing was picked, the handler stops here and neither the cell nor any
                ' default is touched.
                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""

                ' An empty main quantity marks the row as new. Only new rows get the defaults
                ' below, so an existing row keeps its prices and supplier.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    ' Generates a BCN only when the BCN cell is both empty and visible.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    End If

                    ' All three sale prices start from the same master sale price.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                    ' The supplier defaults to the name stored for SupplierCode, and the lot and
                    ' tracking numbers default to "Opn.".
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                    ' Lot number and tracking number both get the same literal "Opn.".
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

                    ' From the second row on, the MRP and supplier are copied from the row above,
                    ' which overwrites the master values just set. For example, the row at index 2
                    ' takes them from the row at index 1, while the row at index 0 keeps the
                    ' master values.
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                End If
                ' Recalculates as if the quantity cell had been edited, then recalculates the
                ' whole grid, so totals reflect the row that was just filled in.
                GridCellEditCalculate(GrdTag_MainQty)
                RecalculateGrid()
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' Runs for any key that reaches this point, not only F3. Any current row with an empty,
        ' visible BCN gets one generated.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
            AutugenrateBCN(tmpPrefix, tmpLength)
        End If

        ' Uses the same picker flow as parameter 1, with serial number 2 and the parameter 2
        ' settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If ConfigParam.Predefine2 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                ' The serial number tells the picker which of the five parameters its values are
                ' for.
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""

                ' Uses the same new-row defaults as parameter 1, including copying MRP and
                ' supplier from the row above.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    End If

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                End If
                GridCellEditCalculate(GrdTag_MainQty)
                RecalculateGrid()
                System.Windows.Forms.Application.DoEvents()
            End If

        End If

        ' Uses the same picker flow, with serial number 3 and the parameter 3 settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If ConfigParam.Predefine3 = 1 Then

                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""

                ' Applies the new-row defaults and the row-above copy for parameter 3.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    End If

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                End If
                GridCellEditCalculate(GrdTag_MainQty)
                RecalculateGrid()
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        ' Uses the same picker flow, with serial number 4 and the parameter 4 settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then

            If ConfigParam.Predefine4 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""

                ' Applies the new-row defaults and the row-above copy for parameter 4.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    End If

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                End If
                GridCellEditCalculate(GrdTag_MainQty)
                RecalculateGrid()
                System.Windows.Forms.Application.DoEvents()
            End If

        End If

        ' Uses the same picker flow, with serial number 5 and the parameter 5 settings.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) Then
            If ConfigParam.Predefine5 = 1 Then
                GlobalConstant.Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If GlobalConstant.Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                GlobalConstant.Master_F3 = ""

                ' Applies the new-row defaults and the row-above copy for parameter 5.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                        AutugenrateBCN(tmpPrefix, tmpLength)
                    End If

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(tmpMasterSalePrice, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KPCurrencyFormat(tmpMasterMrp, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = GlobalConstant.C_MS.MasterCode2Name(SupplierCode)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value = "Opn."
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_TrackingNo).Value = "Opn."

                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MRP).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_MRP).Value
                    If KpGridW1.Grid.CurrentRow.Index > 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_SupplierName).Value

                End If
                GridCellEditCalculate(GrdTag_MainQty)
                RecalculateGrid()
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' Enter on an empty predefined parameter cell opens the in-place popup list instead of the
        ' modal picker.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            If ConfigParam.Predefine1 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1

                ' Lines up the popup with the current cell in the same way as the supplier list
                ' does.
                txtParaPredifine.Left = KpGridW1.Left + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                txtParaPredifine.Top = KpGridW1.Top + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width


                ' The old items are cleared, and ListLoadType picks which parameter's values the
                ' popup works with.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' A short pause and DoEvents let pending messages run before the popup is shown
                ' and focused.
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1

                ' For parameter 1, the space-and-backspace is sent only when the list already has
                ' items. The blocks for parameters 2 to 5 send it every time.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                End If

                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
        End If

        ' Does the same popup opening for parameter 2, with ListLoadType Parameter2.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
            If ConfigParam.Predefine2 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1

                txtParaPredifine.Left = KpGridW1.Left + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                txtParaPredifine.Top = KpGridW1.Top + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' Sends the keystrokes without checking whether the list has items.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Does the same popup opening for parameter 3, with ListLoadType Parameter3.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
            If ConfigParam.Predefine3 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1

                txtParaPredifine.Left = KpGridW1.Left + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                txtParaPredifine.Top = KpGridW1.Top + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Does the same popup opening for parameter 4, with ListLoadType Parameter4.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
            If ConfigParam.Predefine4 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1

                txtParaPredifine.Left = KpGridW1.Left + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                txtParaPredifine.Top = KpGridW1.Top + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width


                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If
        ' Does the same popup opening for parameter 5, with ListLoadType Parameter5.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
            If ConfigParam.Predefine5 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1


                txtParaPredifine.Left = KpGridW1.Left + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left
                txtParaPredifine.Top = KpGridW1.Top + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width


                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                System.Threading.Thread.Sleep(2)
                System.Windows.Forms.Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                ' Each popup path exits here, so navigation below never runs while a popup is
                ' open.
                Exit Sub
            End If
        End If

        ' Navigation: ColIndx starts at the current column and becomes the next visible column to
        ' its right, if there is one.
        Dim i, ColIndx, MainColIndx As Integer
        MainColIndx = KpGridW1.Grid.CurrentCell.ColumnIndex

        ColIndx = MainColIndx
        ' Exit For leaves i equal to ColIndx when a visible column is found. For example, with the
        ' current column at 3, column 4 hidden and column 5 visible, both end up as 5. If no
        ' visible column is found, i ends at ColumnCount and ColIndx stays on the current column.
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ColIndx = i
                Exit For
            End If
        Next

        ' Only Enter moves the cursor. Other keys that reach this point just get marked handled.
        If e.KeyCode = Keys.Enter Then
            ' And binds tighter than Or, so this reads as (column differs from ColIndx and column
            ' is not 99) or ColIndx > 99. In the first case, a visible column was found and i
            ' points to it.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndx And KpGridW1.Grid.CurrentCell.ColumnIndex <> 99 Or ColIndx > 99 Then
                ' Moves right within the same row to the column found by the loop.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
            Else
                ' On the last visible column, the user is sent to Save when the entered quantity
                ' equals the opening quantity. Both sides pass through KPCurrencyFormat with 2
                ' before they are compared.
                If KPCurrencyFormat(lblMainQty.Text, 2) = KPCurrencyFormat(Opnqty, 2) Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' Otherwise the cursor moves to the next row, landing on the first visible column
                ' among manual BCN, batch, manufacturing date, expiry date and Param1_1, and
                ' falling back to Param1. A row must exist below the current one.
                If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                ElseIf KpGridW1.Grid.Columns(GrdTag_Param1_1).Visible = True Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1_1)
                Else
                    ' Param1 is used when none of the earlier columns is visible. Its own
                    ' visibility is not checked.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If
                ' CurrentRow now refers to the row just entered. If its Param1 is empty and the
                ' quantities match, focus goes to Save.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And (KPCurrencyFormat(lblMainQty.Text, 2) = KPCurrencyFormat(Opnqty, 2)) Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                ' Makes the same check using Param1_1 on the new row.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1_1).Value = Nothing And (KPCurrencyFormat(lblMainQty.Text, 2) = KPCurrencyFormat(Opnqty, 2)) Then
                    cmdSave.Focus()
                    Exit Sub
                End If

            End If
        End If
        ' Reached only by keys that did not leave through an earlier Exit Sub. Those earlier paths
        ' leave Handled unchanged.
        e.Handled = True


    End Sub

End Class
