' Handles keystrokes in the parameter grid of the bundle purchase form. F9 shows the current row's
' item image, when barcode images are enabled, and then recalculates the grid. Enter does several
' jobs: it fills blank date cells, opens pick lists beside empty supplier or predefined parameter
' cells, rejects blank parameters, and moves to the next visible cell or row. F3, Alt+C, Alt+M and
' Ctrl+M open modal master dialogs. Those dialogs hand their chosen text back through the shared
' strings GlobalConstant.Master_F3 and Master_AltM, which the handler copies into the current cell
' and then clears.
Option Strict Off
Option Explicit On

Imports Accounts.CompInfo
Imports System.Drawing.Printing

Imports GALRAZO


Partial Public Class frmBundlePurcParameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The grid raises this with a KeyEventArgs. Every branch reads the current row and cell, so
    ''' the grid must have a current cell when a key arrives.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        ' The image lookup runs only for F9, and only when the inventory barcode settings turn
        ' image keeping on.
        If e.KeyCode = Keys.F9 Then

            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then


                ' When the generated barcode column is visible, its value names the image.
                ' Otherwise the manually entered barcode column is used.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then


                    ' Under Option Strict Off this is a late-bound comparison, so a cell holding
                    ' Nothing also counts as equal to the empty string and gets the default
                    ' picture.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then

                        ItemImage.Image = My.Resources.Itm_Image

                    Else


                        Try

                            ' The file name is built as folder, backslash, barcode and ".jpg". For
                            ' example, folder D:\Img and barcode 1001 give D:\Img\1001.jpg.
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                        Catch ex As Exception

                            ' Any failure to load the file, such as a missing file or unreadable
                            ' data, falls back to the built-in item picture.
                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If

                Else


                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then

                        ItemImage.Image = My.Resources.Itm_Image

                    Else

                        Try

                            ' The same folder-plus-barcode-plus-.jpg rule applies, using the
                            ' manual barcode value instead.
                            ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                        Catch ex As Exception

                            ItemImage.Image = My.Resources.Itm_Image
                        End Try
                    End If
                End If
            End If
        End If


        ' F9 recalculates whether or not an image was shown. Every other key goes down the Else
        ' branch, which ends by marking the key handled.
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid()
        Else

            If e.KeyCode = Keys.Escape Then
                ' Escape is marked handled at once, but it still falls through the rest of the
                ' branch, where no key test matches it.
                e.Handled = True
            End If

            ' Pressing Enter on an empty manufacturing date fills it with the company's books-from
            ' date, written as day-month-year with dashes.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ManufDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ManufDate).Value = Nothing Then
                KpGridW1.Grid.CurrentCell.Value = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If

            ' The expiry date gets the same books-from default, not a date derived from the
            ' manufacturing date.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ExpDate And e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ExpDate).Value = Nothing Then
                KpGridW1.Grid.CurrentCell.Value = Format(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName Then

                ' And binds tighter than Or here, so this matches F3 alone or Alt together with C.
                ' It is skipped while EnterKey_GridList is True.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) And EnterKey_GridList = False Then


                    ' Without the add right the handler returns early, before the key is marked
                    ' handled.
                    If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then

                        Exit Sub
                    End If

                    ' Master_F3 is cleared before the dialog opens so that a stale value cannot be
                    ' taken as this dialog's result. An empty value after the dialog closes means
                    ' nothing was chosen.
                    frmAccount.Master_F3New = True
                    GlobalConstant.Master_F3 = ""
                    frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                    frmAccount.ShowDialog(Me)
                    frmAccount.Dispose()

                    If GlobalConstant.Master_F3 = "" Then

                        Exit Sub
                    Else

                        ' The name returned by the account dialog replaces the supplier cell. The
                        ' shared string is then reset so later dialogs start from empty.
                        Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_SupplierName).Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If

                ' Alt+M or Ctrl+M opens the account master in modify mode for the supplier already
                ' in the cell.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And ((e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M)) Then

                    If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then


                        Exit Sub
                    End If


                    frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
                    ' The supplier name shown in the cell is turned back into its master code,
                    ' which the modify dialog loads.
                    frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_SupplierName).Value, 2)

                    frmAccount.ShowDialog(Me)

                    frmAccount.Dispose()

                    ' The modify dialog reports its result through Master_AltM rather than
                    ' Master_F3. An empty value leaves the cell unchanged.
                    If GlobalConstant.Master_AltM = "" Then

                        Exit Sub
                    Else

                        Me.KpGridW1.Grid.Rows.Item(Me.KpGridW1.Grid.CurrentRow.Index).Cells.Item(GrdTag_SupplierName).Value = GlobalConstant.Master_AltM
                        GlobalConstant.Master_AltM = ""
                    End If
                End If

                ' Len of an empty or Nothing cell is 0, so the supplier list opens only when no
                ' supplier has been entered yet.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SupplierName And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SupplierName).Value) = 0 Then

                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1
                    ' GetCellDisplayRectangle is relative to the grid, so the grid's own Left and
                    ' Top are added to place the list over the cell on the form. For example, a
                    ' cell at x 120 in a grid at x 10 puts the list at x 130.
                    ListSupplier.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListSupplier.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListSupplier.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListSupplier.Visible = True
                    ListSupplier.Focus()
                    ListSupplier.TextBox1.Text = ""
                    ListSupplier.TextBox1.SelectionStart = 1

                    ' When the list already has items, a space followed by a backspace is sent to
                    ' the focused list. This leaves its text empty while still feeding it
                    ' keystrokes.
                    If ListSupplier.ListBox1.Items.Count > 0 Then

                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If

                    Application.DoEvents()
                    ' Returning here skips the later Enter navigation and the final Handled flag,
                    ' so focus stays in the pick list.
                    Exit Sub
                End If

            End If

            ' Entries in tmpParaSetting are indexed by the column's offset from the Param1 column,
            ' so the parameter columns must lie in the same order as the settings. Each entry must
            ' contain the separator, or SPT(1) is out of range.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then

                Dim SPT() As String
                ' An entry such as "20@@@@@1" splits into SPT(0) = "20", which the F3 path passes
                ' on as the maximum width, and SPT(1) = "1", which means the parameter has a
                ' predefined list.
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(SPT(1)) = 1 Then


                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ' The list is emptied, and ListLoadType then tells it which parameter's values
                    ' to load. The short sleep and DoEvents let that load run before the list is
                    ' shown and focused.
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1

                    ' Only this Param1 block checks for loaded items before sending the space and
                    ' backspace. The Param2 to Param5 blocks below send them unconditionally.
                    If txtParaPredifine.ListBox1.Items.Count > 0 Then

                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                    End If

                    Application.DoEvents()
                    Exit Sub
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then

                Dim SPT() As String
                ' For Param2 the offset from Param1 selects the second settings entry. The rest
                ' repeats the Param1 steps with ListLoadType.Parameter2.
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(SPT(1)) = 1 Then


                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then

                Dim SPT() As String
                ' This is the third settings entry. The list loads with Parameter3 and then exits
                ' early in the same way.
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(SPT(1)) = 1 Then


                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1

                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then

                Dim SPT() As String
                ' This is the fourth settings entry. The list loads with Parameter4.
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(SPT(1)) = 1 Then


                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1

                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then

                Dim SPT() As String
                ' This is the fifth settings entry. The list loads with Parameter5.
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(SPT(1)) = 1 Then


                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1

                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If


            ' F3 or Alt+C on a parameter column with a predefined list opens the
            ' predefined-parameter dialog. Columns without such a list ignore the key.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

                Dim SPT() As String
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(SPT(1)) = 1 Then


                    GlobalConstant.Master_F3 = ""

                    ' The dialog receives the item group, the parameter's serial number (1 here)
                    ' and the width from SPT(0), and it returns its choice through Master_F3.
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 1
                    SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = SPT(0)

                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()

                    If GlobalConstant.Master_F3 = "" Then

                        Exit Sub
                    Else

                        ' On success the flow does not exit. It continues to the end of the
                        ' handler, where the key is marked handled.
                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

                Dim SPT() As String
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(SPT(1)) = 1 Then


                    GlobalConstant.Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    ' This is the same dialog flow as Param1, with serial number 2 and the second
                    ' settings entry.
                    frmParameterPreDefine.ParameterSrno = 2
                    SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = SPT(0)

                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()

                    If GlobalConstant.Master_F3 = "" Then

                        Exit Sub
                    Else

                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

                Dim SPT() As String
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(SPT(1)) = 1 Then


                    GlobalConstant.Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    ' Serial number 3 uses the third settings entry.
                    frmParameterPreDefine.ParameterSrno = 3
                    SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = SPT(0)
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()

                    If GlobalConstant.Master_F3 = "" Then

                        Exit Sub
                    Else

                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

                Dim SPT() As String
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")

                If Val(SPT(1)) = 1 Then


                    GlobalConstant.Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    ' Serial number 4 uses the fourth settings entry.
                    frmParameterPreDefine.ParameterSrno = 4
                    SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = SPT(0)

                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()

                    If GlobalConstant.Master_F3 = "" Then

                        Exit Sub
                    Else

                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

                Dim SPT() As String
                SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(SPT(1)) = 1 Then


                    GlobalConstant.Master_F3 = ""

                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    ' Serial number 5 uses the fifth settings entry.
                    frmParameterPreDefine.ParameterSrno = 5
                    SPT = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = SPT(0)

                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()

                    If GlobalConstant.Master_F3 = "" Then

                        Exit Sub
                    Else

                        KpGridW1.Grid.CurrentCell.Value = GlobalConstant.Master_F3
                        GlobalConstant.Master_F3 = ""
                    End If
                End If
            End If


            ' This searches right for the next visible cell in the current row. For example, from
            ' column 3 with column 4 hidden and column 5 visible, the result is 5. If nothing to
            ' the right is visible, the result stays at the current column and i ends at
            ' ColumnCount.
            Dim wrkBlankColIndx As Integer
            Dim i As Integer
            wrkBlankColIndx = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then

                    wrkBlankColIndx = i
                    Exit For
                End If
            Next i


            If e.KeyCode = Keys.Enter Then


                ' A blank parameter cell whose column has a predefined list was already sent to
                ' its pick list above. So this message is reached for blank columns without a
                ' predefined list, and for any non-Nothing value still equal to the empty string.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then

                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    ' Focus goes back to the grid and the handler exits, so the cursor stays on
                    ' the blank cell until it is filled.
                    KpGridW1.Focus()

                    Exit Sub
                End If

                ' Param2 goes through the same blank check and message.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then

                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    KpGridW1.Focus()

                    Exit Sub
                End If

                ' Param3 goes through the same blank check.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then

                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    KpGridW1.Focus()

                    Exit Sub
                End If

                ' Param4 goes through the same blank check.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then

                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    KpGridW1.Focus()

                    Exit Sub
                End If

                ' Param5 goes through the same blank check.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then

                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."

                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()

                    KpGridW1.Focus()

                    Exit Sub
                End If

                ' This reads as current column <> next visible column And (current column <> 75 Or
                ' next visible column > 75). Enter on column 75 therefore drops to the next-row
                ' branch, unless a visible column lies beyond 75, and so does Enter on the last
                ' visible column.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> wrkBlankColIndx) And (KpGridW1.Grid.CurrentCell.ColumnIndex = 75 = False Or wrkBlankColIndx > 75) Then
                    ' This moves to column i, which equals wrkBlankColIndx because the search above
                    ' exited early on it.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                Else
                    ' On the last row there is no next row to move to, so Enter hands focus to the
                    ' Save button instead.
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then cmdSave.Focus() : Exit Sub

                    ' The next row's starting cell depends on which columns are visible, checked
                    ' in this order: manual barcode (which starts at column 0), batch,
                    ' manufacturing date, expiry date, and otherwise Param1.
                    If KpGridW1.Grid.Columns(GrdTag_BCN_Manual).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    ElseIf KpGridW1.Grid.Columns(GrdTag_Batch).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Batch)
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ManufDate).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ManufDate)
                    ElseIf KpGridW1.Grid.Columns(GrdTag_ExpDate).Visible = True Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_ExpDate)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    End If


                    ' After the move, focus jumps to Save when the new row's first cell is empty
                    ' and all three quantity labels match their MainQty, AltQty and SubQty values.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty And lblAltQty.Text = AltQty And lblSubQty.Text = SubQty Then

                        cmdSave.Focus()
                    End If
                End If
            End If

            ' Keys that reach this point are marked handled, so the grid does not also apply its
            ' own movement for them. The early exits above skip this line.
            e.Handled = True
        End If
    End Sub
End Class
