' Handles key presses in a parameter grid and turns Enter and F9 into pickers, blank-value checks,
' list lookups, navigation and recalculation. The caption of cmdDropDown selects the mode. With
' "Enable Dropdown", Enter on an empty parameter cell either opens the txtParaPredifine picker
' over the cell or is rejected with a message. With "Disable Dropdown", an empty barcode, batch or
' first-parameter cell makes the code gather every filled row's values into quoted,
' comma-separated text lists, which a MasterStuctures loader uses to fill a reference list shown
' under the grid. Otherwise Enter moves to the next visible cell or the next row, F9 shows the
' row's barcode picture and recalculates, and the two helpers at the end format the values placed
' in those lists.
Imports GALRAZO

Partial Public Class frmBundleSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each key press in the grid's current cell. Sections are tested top to bottom and
    ''' most end with Exit Sub, so one key normally triggers one action. The picker and blank checks
    ''' apply only when cmdDropDown reads "Enable Dropdown", and the F9 sections run in any mode.
    ''' The closing If/ElseIf chain picks at most one of the three list lookups or the Enter
    ''' navigation.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        If cmdDropDown.Text = "Enable Dropdown" Then
            ' Enter on an empty Param1 cell. The setting is read from tmpParaSetting at
            ' ColumnIndex minus GrdTag_Param1, so each parameter column's offset from the Param1
            ' column decides which entry it uses.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
                Dim T() As String
                ' Each setting is text with fields joined by "@@@@@", and the second field, T(1),
                ' decides whether this parameter gets the picker.
                T = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                ' When the second field is 1, the picker is laid over the cell and the key is
                ' consumed. Any other value falls through to the blank-value check further down,
                ' which rejects the Enter with a message.
                If Val(T(1)) = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    ' GetCellDisplayRectangle is relative to the grid, so adding KpGridW1's own
                    ' Left and Top moves the picker into the grid's container coordinates, exactly
                    ' over the cell, with the column's width.
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                    ' The old items are cleared and ListLoadType tells the picker which parameter
                    ' it serves: Parameter1 here, and Parameter2 to Parameter5 in the matching
                    ' blocks below.
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    ' The short sleep and DoEvents let pending window messages run before the
                    ' picker is made visible and given focus.
                    Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    ' Sending a space and then a backspace leaves the picker text empty while
                    ' still delivering key input to the focused text box, as if the user had
                    ' typed. This block sends the keys only when the list already has items; the
                    ' Param2 to Param5 blocks send them every time.
                    If txtParaPredifine.ListBox1.Items.Count > 0 Then
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If

                    Application.DoEvents()
                    ' Exit Sub means the Enter goes to the picker, so none of the validation,
                    ' lookup or navigation below runs for it.
                    Exit Sub
                End If
            End If

            ' Same picker flow for Param2. The setting entry again comes from the column's offset
            ' from GrdTag_Param1.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
                Dim T() As String
                T = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(T(1)) = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                    Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' Same picker flow for Param3, with ListLoadType.Parameter3.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
                Dim T() As String
                T = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(T(1)) = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                    Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' Same picker flow for Param4, with ListLoadType.Parameter4.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
                Dim T() As String
                T = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(T(1)) = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                    Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' Same picker flow for Param5, with ListLoadType.Parameter5.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
                Dim T() As String
                T = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(T(1)) = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                    Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
        End If
        ' Reached when Enter lands on a blank parameter cell whose setting did not open the
        ' picker. Comparing a cell Value to "" is also true when Value is Nothing, because Visual
        ' Basic treats Nothing as an empty string in string comparison, so unfilled cells are
        ' rejected as well.
        If e.KeyCode = Keys.Enter And cmdDropDown.Text = "Enable Dropdown" Then

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1) Then
                ' YesNoClick is cleared before the message form is shown modally. The form is
                ' disposed once ShowDialog returns, and focus goes back to the grid so the missing
                ' value can be typed.
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
            ' The Param2 to Param5 checks repeat this. Each fires only when the current column is
            ' that parameter, so at most one message appears per key.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2) Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3) Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4) Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5) Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' When the barcode-image setting is on, F9 first refreshes the item picture. This block
        ' has no Exit Sub, so the recalculation block below also runs for the same key.
        If e.KeyCode = Keys.F9 Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
                ' The barcode comes from GrdTag_BCN when that column is visible in the row,
                ' otherwise from GrdTag_BCN_Manual.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            ' The file name is BarcodeImagePath, a backslash, the barcode and
                            ' ".jpg", so barcode B100 under folder Img loads Img\B100.jpg. A
                            ' missing or unreadable file raises an exception that is caught, and
                            ' the built-in Itm_Image picture is shown instead, as it is for an
                            ' empty barcode.
                            Me.ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If

                Else
                    ' Same picture lookup, using the manually entered barcode column.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                        ItemImage.Image = My.Resources.Itm_Image
                    Else
                        Try
                            Me.ItemImage.Image = System.Drawing.Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        Catch ex As Exception
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
        End If

        If e.KeyCode = Keys.F9 Then
            ' RecalculateGrid runs on every F9 whatever the image setting. The Exit Sub keeps F9
            ' from reaching the lookups and Enter navigation below.
            Call RecalculateGrid()
            Exit Sub
        End If

        ' Barcode lookup in "Disable Dropdown" mode. This branch does not test the key, so any key
        ' other than F9 that reaches it while the current cell is an empty GrdTag_BCN_Manual cell
        ' opens the barcode list.
        If cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_BCN_Manual And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN_Manual).Value) = 0 Then
            ' Every list starts with two fixed entries, so each row can append ",'value'" and the
            ' result is always a well-formed comma-separated list, even when no row adds anything.
            ' Rate holds unquoted numbers in the same shape.
            Dim Para1 As String = "'-99999','-99999'"
            Dim Para2 As String = "'-99999','-99999'"
            Dim Para3 As String = "'-99999','-99999'"
            Dim Para4 As String = "'-99999','-99999'"
            Dim Para5 As String = "'-99999','-99999'"
            Dim ICode As String = "'-99999','-99999'"
            Dim Rate As String = "-99999,-99999"
            ' ConfigParam is reloaded from the item group for each lookup. Its SrNo limits how
            ' many parameter lists receive values, and its Predefine flags choose how each value
            ' is written.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            ' Rows are read in grid order, and the scan stops at the first row where both barcode
            ' columns are Nothing, so rows after that gap are not collected.
            For Each dg As DataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_BCN_Manual).Value = Nothing And KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_BCN).Value = Nothing Then
                    Exit For
                End If
                ' For a row with manual barcode B100 and MRP 12.50, this appends ",'B100'" to
                ' ICode and ",12.5" to Rate. A barcode containing a quote has it doubled by
                ' SqlQuote.
                ICode += ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_BCN_Manual).Value) & "'"
                Rate += "," & SqlNumber(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_MRP).Value) & ""
                ' Only the first SrNo parameters are collected: with SrNo = 3, Para4 and Para5
                ' keep only their two starting entries. A parameter flagged Predefine is written
                ' as the fixed "@#@#@#" prefix plus what C_MS.MasterParaName2Code returns for the
                ' cell text, the parameter number and the item group. Otherwise the quoted cell
                ' text is used, so Param1 "Red" turns Para1 into "'-99999','-99999','Red'".
                For m As Integer = 0 To ConfigParam.SrNo - 1
                    If m = 0 And ConfigParam.Predefine1 = 1 Then
                        Para1 = Para1 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode) & "'"
                    ElseIf m = 1 And ConfigParam.Predefine2 = 1 Then
                        Para2 = Para2 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode) & "'"
                    ElseIf m = 2 And ConfigParam.Predefine3 = 1 Then
                        Para3 = Para3 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode) & "'"
                    ElseIf m = 3 And ConfigParam.Predefine4 = 1 Then
                        Para4 = Para4 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode) & "'"
                    ElseIf m = 4 And ConfigParam.Predefine5 = 1 Then
                        Para5 = Para5 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode) & "'"
                    ElseIf m = 0 Then
                        Para1 = Para1 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value) & "'"
                    ElseIf m = 1 Then
                        Para2 = Para2 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value) & "'"
                    ElseIf m = 2 Then
                        Para3 = Para3 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value) & "'"
                    ElseIf m = 3 Then
                        Para4 = Para4 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value) & "'"
                    ElseIf m = 4 Then
                        Para5 = Para5 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value) & "'"
                    End If
                Next
            Next
            ' LoadAdjustBCN receives the lists as text, together with the item, unit, voucher,
            ' date and the remaining form values, and fills RefListBCN. The quoting and the
            ' leading fixed entries are therefore part of what that routine receives.
            MasterStuctures.LoadAdjustBCN(RefListBCN, ItemCode, 3, tmpVchCode, MainUnit, ICode, Para1, Para2, Para3, Para4, Para5, Rate, Dated, False, VchSalePriceOption, MCCode, BinCode)
            ' The search box is emptied, given the current cell's size and position, and focused,
            ' so typing goes to it rather than to the grid.
            txtRefListBCN.Text = ""
            txtRefListBCN.SelectionStart = 1
            txtRefListBCN.Visible = True
            txtRefListBCN.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefListBCN.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefListBCN.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefListBCN.Focus()

            ' The result list opens 5 pixels below the search box, lined up with the grid's left
            ' edge and as wide as the grid.
            RefListBCN.Left = KpGridW1.Left
            RefListBCN.Top = txtRefListBCN.Top + txtRefListBCN.Height + 5
            RefListBCN.Visible = True
            RefListBCN.Width = KpGridW1.Width
        ElseIf cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Batch And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Batch).Value) = 0 Then
            Dim Para1 As String = "'-99999','-99999'"
            Dim Para2 As String = "'-99999','-99999'"
            Dim Para3 As String = "'-99999','-99999'"
            Dim Para4 As String = "'-99999','-99999'"
            Dim Para5 As String = "'-99999','-99999'"
            Dim Batch As String = "'-99999','-99999'"
            Dim Rate As String = "-99999,-99999"

            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For Each dg As DataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Batch).Value = Nothing And KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Batch).Value = Nothing Then
                    Exit For
                End If
                ' A row with batch B7 and MRP 40 appends ",'B7'" to Batch and ",40" to Rate.
                Batch += ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Batch).Value) & "'"
                Rate += "," & SqlNumber(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_MRP).Value) & ""
                For m As Integer = 0 To ConfigParam.SrNo - 1
                    If m = 0 And ConfigParam.Predefine1 = 1 Then
                        Para1 = Para1 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode) & "'"
                    ElseIf m = 1 And ConfigParam.Predefine2 = 1 Then
                        Para2 = Para2 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode) & "'"
                    ElseIf m = 2 And ConfigParam.Predefine3 = 1 Then
                        Para3 = Para3 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode) & "'"
                    ElseIf m = 3 And ConfigParam.Predefine4 = 1 Then
                        Para4 = Para4 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode) & "'"
                    ElseIf m = 4 And ConfigParam.Predefine5 = 1 Then
                        Para5 = Para5 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode) & "'"
                    ElseIf m = 0 Then
                        Para1 = Para1 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value) & "'"
                    ElseIf m = 1 Then
                        Para2 = Para2 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value) & "'"
                    ElseIf m = 2 Then
                        Para3 = Para3 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value) & "'"
                    ElseIf m = 3 Then
                        Para4 = Para4 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value) & "'"
                    ElseIf m = 4 Then
                        Para5 = Para5 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value) & "'"
                    End If
                Next
            Next
            ' The argument order matches the barcode lookup, with the batch list in the slot that
            ' ICode used there.
            MasterStuctures.LoadAdjustParaBatch(RefListBatch, ItemCode, 3, tmpVchCode, MainUnit, Batch, Para1, Para2, Para3, Para4, Para5, Rate, Dated, False, VchSalePriceOption, MCCode, BinCode)
            ' The search box and list are placed the same way as in the barcode lookup, over the
            ' cell and just below it.
            txtRefListBatch.Text = ""
            txtRefListBatch.SelectionStart = 1
            txtRefListBatch.Visible = True
            txtRefListBatch.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefListBatch.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefListBatch.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefListBatch.Focus()

            RefListBatch.Left = KpGridW1.Left
            RefListBatch.Top = txtRefListBatch.Top + txtRefListBatch.Height + 5
            RefListBatch.Visible = True
            RefListBatch.Width = KpGridW1.Width

        ElseIf cmdDropDown.Text = "Disable Dropdown" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Param1).Value) = 0 And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN_Manual).Visible And Not KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_BCN).Visible Then
            Dim Para1 As String = "'-99999','-99999'"
            Dim Para2 As String = "'-99999','-99999'"
            Dim Para3 As String = "'-99999','-99999'"
            Dim Para4 As String = "'-99999','-99999'"
            Dim Para5 As String = "'-99999','-99999'"
            ' The starting condition holds for any record whose five parameters are not all among
            ' the fixed starting entries. Each row then adds " And" followed by its own clause.
            Dim Para1Str As String = "(Para1 not in ('-99999','-99999')"
            Dim Para2Str As String = " or Para2 not in ('-99999','-99999')"
            Dim Para3Str As String = " or Para3 not in ('-99999','-99999')"
            Dim Para4Str As String = " or Para4 not in ('-99999','-99999')"
            Dim Para5Str As String = " or Para5 not in ('-99999','-99999'))"
            Dim ConditionStr As String = Para1Str & Para2Str & Para3Str & Para4Str & Para5Str


            ' The scan stops at the first row whose Param1 is Nothing.
            For Each dg As DataGridViewRow In KpGridW1.Grid.Rows
                If KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value = Nothing Then
                    Exit For
                End If
                ' Each row's five fragments are reset to "not in (''" and overwritten only for the
                ' first SrNo parameters. A parameter beyond SrNo therefore contributes "Para4 not
                ' in ('','')".
                Para1Str = "(Para1 not in (''"
                Para2Str = " or Para2 not in (''"
                Para3Str = " or Para3 not in (''"
                Para4Str = " or Para4 not in (''"
                Para5Str = " or Para5 not in (''"

                ' Unlike the barcode and batch branches, ConfigParam is reloaded for every row
                ' here.
                ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                For m As Integer = 0 To ConfigParam.SrNo - 1
                    If m = 0 And ConfigParam.Predefine1 = 1 Then
                        Para1 = Para1 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode) & "'"
                        ' The fragment gets the same coded or quoted value as the list, but only
                        ' for the current row, not the accumulated values.
                        Para1Str = "(Para1 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode) & "'"
                    ElseIf m = 1 And ConfigParam.Predefine2 = 1 Then
                        Para2 = Para2 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode) & "'"
                        Para2Str = " or Para2 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode) & "'"
                    ElseIf m = 2 And ConfigParam.Predefine3 = 1 Then
                        Para3 = Para3 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode) & "'"
                        Para3Str = " or Para3 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode) & "'"
                    ElseIf m = 3 And ConfigParam.Predefine4 = 1 Then
                        Para4 = Para4 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode) & "'"
                        Para4Str = " or Para4 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode) & "'"
                    ElseIf m = 4 And ConfigParam.Predefine5 = 1 Then
                        Para5 = Para5 & ",'" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode) & "'"
                        Para5Str = " or Para5 not in ('" & "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode) & "'"
                    ElseIf m = 0 Then
                        Para1 = Para1 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value) & "'"
                        Para1Str = "(Para1 not in ('" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value) & "'"
                    ElseIf m = 1 Then
                        Para2 = Para2 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value) & "'"
                        Para2Str = " or Para2 not in ('" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value) & "'"
                    ElseIf m = 2 Then
                        Para3 = Para3 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value) & "'"
                        Para3Str = " or Para3 not in ('" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value) & "'"
                    ElseIf m = 3 Then
                        Para4 = Para4 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value) & "'"
                        Para4Str = " or Para4 not in ('" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value) & "'"
                    ElseIf m = 4 Then
                        Para5 = Para5 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value) & "'"
                        Para5Str = " or Para5 not in ('" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value) & "'"
                    End If
                Next
                ' After the inner loop, the raw cell text of all five parameters is appended, each
                ' followed by an extra empty entry. A predefined parameter thus appears in its
                ' list both coded and as typed; for Param2 "L" this adds ",'L',''".
                Para1 = Para1 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param1).Value) & "',''"
                Para2 = Para2 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param2).Value) & "',''"
                Para3 = Para3 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param3).Value) & "',''"
                Para4 = Para4 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param4).Value) & "',''"
                Para5 = Para5 & ",'" & SqlQuote(KpGridW1.Grid.Rows(dg.Index).Cells(GrdTag_Param5).Value) & "',''"

                ' Example with SrNo = 1 and Param1 "Red" not predefined. The row adds " And (Para1
                ' not in ('Red','') or Para2 not in ('','') or Para3 not in ('','') or Para4 not
                ' in ('','') or Para5 not in ('',''))". This is false only for records whose Para1
                ' is Red or empty and whose other four parameters are empty.
                ConditionStr = ConditionStr & " And " & Para1Str & ",'')" & Para2Str & ",'')" & Para3Str & ",'')" & Para4Str & ",'')" & Para5Str & ",''))"
            Next
            ' The outer parentheses group the starting condition and every row's And clause as one
            ' expression.
            ConditionStr = "( " & ConditionStr & " )"

            ' ConditionStr goes in the position where the other loaders take their first list,
            ' followed by the Para2 to Para5 lists and ItemGridSrno, and RefList receives the
            ' results.
            MasterStuctures.LoadAdjustParameter(RefList, ItemCode, 3, tmpVchCode, MainUnit, ConditionStr, Para2, Para3, Para4, Para5, Dated, False, MCCode, BinCode, ItemGridSrno)

            ' The search box and RefList are placed over and below the current cell the same way
            ' as in the other lookups.
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width


        ElseIf e.KeyCode = Keys.Enter Then
            ' Plain Enter navigation, used when no lookup branch matched. The loop looks to the
            ' right of the current cell for the first visible column in this row.
            Dim col As Integer
            Dim cmd As Integer
            cmd = KpGridW1.Grid.CurrentCell.ColumnIndex
            col = cmd
            ' Example: in column 3, with column 4 hidden and column 5 visible, cmd becomes 5 and
            ' the cell moves to column 5. If no visible column is found, cmd stays at the current
            ' column and the code moves on to the next row.
            For col = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col).Visible = True Then

                    cmd = col
                    Exit For
                End If
            Next col

            ' The cell moves right only when a visible column was found and the current column is
            ' not the last one; otherwise the row counts as finished.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> cmd And KpGridW1.Grid.CurrentCell.ColumnIndex <> KpGridW1.Grid.ColumnCount - 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(col)
            Else

                ' On moving to the next row, the new current cell is that row's manual barcode
                ' column when it is visible, otherwise Param1, where the lookups above expect
                ' entry to begin.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual).Visible = False Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_BCN_Manual)
                End If

                ' After the move, focus goes to Save if the new row's first cell is empty and
                ' lblMainQty, lblAltQty and lblSubQty equal MainQty, AltQty and SubQty. Those
                ' labels must hold text that CDbl can convert.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And CDbl(lblMainQty.Text) = MainQty And CDbl(lblAltQty.Text) = AltQty And CDbl(lblSubQty.Text) = SubQty Then
                    cmdSave.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares a value for placing between single quotes in the text lists. Nothing or DBNull
    ''' becomes an empty string, and each quote is doubled, so it's becomes it''s.
    ''' </summary>
    Private Function SqlQuote(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function

    ''' <summary>
    ''' Turns a cell value into number text for the Rate list. Nothing, DBNull or text that does not
    ''' parse gives "0". Parsing uses the current culture, while output uses the invariant culture
    ''' with the round-trip format, so "12.50" gives "12.5". Under a culture with a comma decimal
    ''' separator, "12,5" also gives "12.5", which keeps commas out of the comma-separated list.
    ''' </summary>
    Private Function SqlNumber(ByVal value As Object) As String
        Dim d As Double
        If value Is Nothing OrElse IsDBNull(value) Then Return "0"
        If Not Double.TryParse(System.Convert.ToString(value), d) Then Return "0"
        Return d.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
